' Module-level public fields hold state shared across the application: a help provider, a database
' connection, settings, library, project, resources and form references.
Imports DorneZo.General

Module declares
    Public dalnono_help As New System.Windows.Forms.HelpProvider
    ''' <summary>
    ''' Created without a connection string, so it must be configured before opening.
    ''' </summary>
    Public dalnonoConn As New System.Data.OleDb.OleDbConnection

    ''' <summary>
    ''' These start as Nothing until assigned elsewhere.
    ''' </summary>
    Public DalnonoRequests As MaintainRequest
    Public UserProfile As dalnonoUserSettings
    Public DalnonoLib As dalnonoLibrary
    Public DalnonoProject As DALNONOProject
    Public ResTxt As System.Resources.ResourceManager

    Public IsoName As String
    Public SplashForm As frmSplash
    Public MainForm As frmcmw

End Module
