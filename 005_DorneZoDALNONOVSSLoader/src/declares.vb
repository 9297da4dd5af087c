' Holds shared state for the whole assembly in one module: the library data, main form, three
' in-memory tables, text resources, OLE DB provider names and user settings.
Imports System.Data.OleDb
Imports System.Windows.Forms

Friend Module declares
    Public LibData As LibraryData
    Public MainForm As frmvssLoader
    Public IndexTable As New DataTable
    Public LogTable As New DataTable
    Public LockTable As New DataTable
    Public ResTxt As System.Resources.ResourceManager
    Public DefaultLanguage As InputLanguage
    ''' <summary>
    ''' These are fields rather than constants, so any code can change a provider name at run time.
    ''' </summary>
    Public SQLProvider As String = "SQLOLEDB.1"
    Public JETProvider As String = "MICROSOFT.JET.OLEDB.4.0"
    Public IsoName As String
    Public UserProfile As DorneZo.General.dalnonoUserSettings
    Public DalnonoLib As DorneZo.General.dalnonoLibrary
    Public hpDALNONO As New System.Windows.Forms.HelpProvider
End Module
