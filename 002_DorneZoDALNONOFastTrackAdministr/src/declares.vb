Imports System.Data.OleDb
Imports System.Resources
Imports DorneZo.General

''' <summary>
''' Module-wide state shared by the administration forms.
''' </summary>
Module declares
#Region " Public prameters "
    Public UserProfile As dalnonoUserSettings
    Public DalnonoLib As dalnonoLibrary
    ''' <summary>
    ''' Supplies the standing tables the workflow dialog reads.
    ''' </summary>
    Public DalnonoProjects As DALNONOProject
    Public ResTxt As ResourceManager
    Public IsoName As String
    Public dalnonoConn As New OleDbConnection
    Public DefaultLanguage As InputLanguage
    Public SplashForm As frmSplash
    Public MainForm As frmAdministration
    Public DaWorkflow As OleDbDataAdapter
#End Region

    ''' <summary>
    ''' A name as written into a LIKE filter: the quote doubled and [, * and % bracketed, so it
    ''' matches itself alone.
    ''' </summary>
    Public Function LikeValue(ByVal name As String) As String
        Return name.Replace("'", "''").Replace("[", "[[]").Replace("*", "[*]").Replace("%", "[%]")
    End Function

End Module
