' Public module fields share one database connection, user settings, project, resource manager and
' state across the program without passing them around.
Option Strict Off
Option Explicit On 
Imports DorneZo.General
Imports System.Resources
Imports DorneZo.General.DALNONOProject

Module declares
	Public DalnonoRequests As DorneZo.General.MaintainRequest
	Public UserProfile As dalnonoUserSettings
	Public DalnonoLib As dalnonoLibrary
	''' <summary>
	''' The only field created here; the others keep their default value until assigned.
	''' </summary>
	Public dalnonoConn As New System.Data.OleDb.OleDbConnection
	Public DalnonoProject As DALNONOProject
	Public ResTxt As ResourceManager 
	Public IsoName As String
	Public StateStruct as DALNONOProject.c_state
End Module
