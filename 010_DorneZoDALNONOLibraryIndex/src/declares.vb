' Keeps application-wide state as public module fields that any project code can reach without
' qualification: the library data and its index view, OLE DB provider names, user settings,
' resources and the splash and main forms.
Imports System.XML
Imports System.Reflection
Imports System.Data.SqlClient
Imports System.Windows.Forms.DialogResult
Imports DorneZo.General
Imports CommandType = System.Data.CommandType
Imports Connection = System.Data.IDbConnection
Imports Command = System.Data.IDbCommand
Imports Transaction = System.Data.IDbTransaction

Module declares
    Public dsLibrary As LibraryData
    Public dvIndex As System.Data.DataView
    ''' <summary>
    ''' These are OLE DB provider names for SQL Server and Jet, declared as fields rather than
    ''' constants, so any code may change them.
    ''' </summary>
    Public SQLProvider As String = "SQLOLEDB.1"
    Public JETProvider As String = "MICROSOFT.JET.OLEDB.4.0"

    Public UserProfile As dalnonoUserSettings
    Public DalnonoLib As dalnonoLibrary
    Public cmwproject As DALNONOProject

    Public gsAppData As String
    Public ResTxt As System.Resources.ResourceManager

    Public DefaultLanguage As System.Windows.Forms.InputLanguage
    Public IsoName As String
    Public SplashForm As frmSplash
    Public MainForm As frmMain
End Module
