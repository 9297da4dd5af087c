''' <summary>
''' Lets the user point the application at an Access file or a SQL Server catalog, checks that
''' choice step by step, and stores it in the registry. The constructor loads Server, Database and
''' Provider from the registry through a dalnonoUserSettings object. The menu handlers set those
''' three fields and then call Verifying. Verifying opens the connection, compares the stored
''' version, creates the attachment folder, writes the registry keys and calls SaveLegacy. The six
''' checkboxes record how far the checks got, and each entry point clears them first. Closing saves
''' the window position, and Load restores it.
''' </summary>
Public Class frmConnection
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' UserProfile must exist before the registry reads below and before UpdateStatusBar(),
        ' which reads its Connection, Server and Database properties.
        UserProfile = New dalnonoUserSettings(Application.ProductVersion)
        isConnected = False
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.AppStarting
        ' localize assigns ResTxt, so it has to run before any resource string is read.
        localize()
        ' Each read names a section, a key and a fallback. With the fallbacks shown, an empty
        ' registry gives an Access database named dalnono through Jet 4.0.
        Call UserProfile.RegistryRead(Database, "DALNONO", "Database", "dalnono")
        Call UserProfile.RegistryRead(Server, "DALNONO", "Server", "Access")
        Call UserProfile.RegistryRead(Provider, "DALNONO", "Provider", "Microsoft.Jet.OLEDB.4.0")
        ' The overload without arguments reads UserProfile's own properties, not the three fields
        ' just filled.
        UpdateStatusBar()
        ' do_verify and Verifying rebuild this string, so this value only lasts until the first
        ' check.
        gsconnection = UserProfile.BuildConnection(Provider, Server, Database)
        Cursor.Current = Cursors.Default
    End Sub

#End Region

    Private gsconnection As String = String.Empty
    Private Database As String = String.Empty
    ''' <summary>
    ''' The value "Access" selects the Jet branch in SaveLegacy and UpdateStatusBar. Any other value
    ''' is taken as a SQL Server name.
    ''' </summary>
    Private Server As String = String.Empty
    Private Provider As String = String.Empty
    Private UserProfile As dalnonoUserSettings
    Private isConnected As Boolean = False

    Private Sub localize()

        Dim X As System.Globalization.CultureInfo
        Dim lgid As System.Windows.Forms.InputLanguage
        lgid = System.Windows.Forms.InputLanguage.DefaultInputLanguage
        ' The culture comes from the default keyboard input language, not the Windows display
        ' language.
        X = New System.Globalization.CultureInfo(lgid.Culture.Name)
        System.Threading.Thread.CurrentThread.CurrentUICulture = X
        ' Strings come from dalnono resource files in the Resources folder under the startup path.
        ' GetString returns Nothing for a key it cannot find.
        ResTxt = System.Resources.ResourceManager.CreateFileBasedResourceManager("dalnono", Application.StartupPath & "\Resources", Nothing)
        Me.Text = ResTxt.GetString("0001")
        chk0.Text = ResTxt.GetString("0002")
        chk1.Text = ResTxt.GetString("0003")
        chk2.Text = ResTxt.GetString("0004")
        chk3.Text = ResTxt.GetString("0005")
        chk4.Text = ResTxt.GetString("0006")
        chk5.Text = ResTxt.GetString("0007")
        Me.MenuExit.Text = ResTxt.GetString("0015")
        Me.MenuAccess.Text = ResTxt.GetString("0284")
        Me.MenuSQL.Text = ResTxt.GetString("0285")

    End Sub
#Region "routines"

    ''' <summary>
    ''' Builds help\&lt;two-letter language&gt;\cms.chm under the startup path. For example, a
    ''' German keyboard gives help\de\cms.chm. If that file does not exist, the English copy is
    ''' used.
    ''' </summary>
    Private Sub SelectHelpNamespace()
        'determine language
        hpDALNONO.HelpNamespace = Application.StartupPath & "\help\" & System.Windows.Forms.InputLanguage.DefaultInputLanguage.Culture.TwoLetterISOLanguageName & "\cms.chm"
        Dim helpfile As New System.IO.FileInfo(hpDALNONO.HelpNamespace)
        If Not helpfile.Exists Then hpDALNONO.HelpNamespace = Application.StartupPath & "\help\" & "en" & "\cms.chm"
        helpfile = Nothing
    End Sub

    ''' <summary>
    ''' Clears every tick so a new run starts from nothing, then rebuilds the connection from the
    ''' current fields before Verifying builds it again.
    ''' </summary>
    Private Sub do_verify()
        'reset control checkbox
        chk0.Checked = False
        chk1.Checked = False
        chk2.Checked = False
        chk3.Checked = False
        chk4.Checked = False
        chk5.Checked = False
        gsconnection = UserProfile.BuildConnection(Provider, Server, Database)
        Cursor.Current = Cursors.WaitCursor
        Verifying(Provider)
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs the checks in the order of the checkboxes on the form and ticks each one as it passes.
    ''' The first failure stops the rest, and earlier ticks stay set to show how far it got. The
    ''' parameter hides the Provider field, so the connection and the Provider value written to the
    ''' registry use whatever the caller passed.
    ''' </summary>
    Private Sub Verifying(ByRef Provider As String)

        ' *********************************************************************------------------*
        ' Get the identifier of the upgrade 
        ' *********************************************************************------------------*

        Dim sqlcn As New OleDb.OleDbConnection
        Dim strVerify As String
        Dim version(5) As String
        strVerify = String.Empty
        gsconnection = UserProfile.BuildConnection(Provider, Server, Database)
        sqlcn.ConnectionString = gsconnection
        chk0.Checked = True
        version = Application.ProductVersion.Split(Convert.ToChar("."))

        Try
            Try
                ' Each inner Try wraps its failure in a localized message followed by the original
                ' text. The outer Catch then shows that message once.
                sqlcn.Open()
            Catch ex As Exception
                Throw New System.Exception(ResTxt.GetString("ERR1000") & vbCrLf & ex.Message)
            End Try

            chk1.Checked = True
            Me.Refresh()

            'read db version from database
            Dim sqlcmd As New OleDb.OleDbCommand("select verify from tbl_verify", sqlcn)
            sqlcmd.CommandType = CommandType.Text
            Dim sqldr As OleDb.OleDbDataReader
            Try
                sqldr = sqlcmd.ExecuteReader
            Catch ex As Exception
                Throw New System.Exception(ResTxt.GetString("ERR1002") & vbCrLf & ex.Message)
            End Try
            With sqldr
                ' If tbl_verify has several rows, the last one is kept. With no rows, strVerify
                ' stays empty and the version check below fails.
                Do While .Read
                    strVerify = .GetString(0)
                Loop
                .Close()
            End With

            'Verify DB Version
            version = Application.ProductVersion.Split(Convert.ToChar("."))
            If version(0) = strVerify Then
                chk2.Checked = True
                Me.Refresh()
            Else
                Throw New System.Exception(ResTxt.GetString("ERR1001"))
            End If

            'verify attachment path
            chk3.Checked = True
            Dim sqlAttachment As New OleDb.OleDbCommand("select attributevalue from tbl_globals where attributename = 'Attachment'", sqlcn)
            sqlAttachment.CommandType = CommandType.Text
            Try
                sqldr = sqlAttachment.ExecuteReader
            Catch ex As Exception
                Throw New System.Exception(ResTxt.GetString("ERR1005") & vbCrLf & ex.Message)
            End Try
            Dim attachment As String = "c:\temp"
            Try
                With sqldr
                    ' With several 'Attachment' rows, the last one wins. With no row the fixed
                    ' fallback path is used; if reading fails, it is used and the user is warned.
                    Do While .Read
                        attachment = .GetString(0)
                    Loop
                End With
            Catch
                attachment = "c:\temp"
                MessageBox.Show(ResTxt.GetString("msg_temporary_attachment"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
            ' FileInfo.Name keeps the text after the last path separator. An Access path gives the
            ' file name, and a plain catalog name comes back unchanged.
            Dim file As New IO.FileInfo(Database)
            Dim dbFile As String = String.Empty
            dbFile = file.Name
            Dim attachpath As String = String.Empty
            ' Example: attachment "D:\dalnono" and Database "C:\data\repo.mdb" give
            ' "D:\dalnono\attach\repo.mdb\". For SQL Server, the catalog name takes the file-name
            ' part.
            attachpath = attachment & "\attach\" & dbFile & "\"
            Try
                ' CreateDirectory also creates missing parent folders and does not fail if the
                ' folder already exists. A failure here usually means the path or its permissions
                ' are bad.
                IO.Directory.CreateDirectory(attachpath)
                chk4.Checked = True
                Me.Refresh()
            Catch ex As Exception
                Throw New System.Exception(ResTxt.GetString("ERR1004") & vbCrLf & ex.Message)
            End Try

            'Write server name in registry
            chk5.Checked = True
            'write application registry keys for legacy purposes
            UserProfile.RegistryWrite(Server, "DALNONO", "Server")
            UserProfile.RegistryWrite(Database, "DALNONO", "Database")
            UserProfile.RegistryWrite(Provider, "DALNONO", "Provider")

            ' gsconnection is cleared once the keys are written. Nothing after this point in the
            ' method reads it.
            gsconnection = String.Empty
            Dim tmp As String
            ' Reads the server back from the registry, falling back to "local", to confirm the
            ' write took effect. Only a matching value leads on to the legacy keys.
            Call UserProfile.RegistryRead(tmp, "DALNONO", "Server", "local")
            If Server = tmp Then

                ' SaveLegacy writes the same target again as full connection strings, through
                ' RegistryWriteLegacy.
                Call SaveLegacy()

                chk5.Checked = True
                Me.Refresh()
            Else
                chk5.Checked = False
                Throw New System.Exception(ResTxt.GetString("ERR1006"))
            End If
            MessageBox.Show(ResTxt.GetString("MSG0001"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            ' Every step ends up here on failure. The ticks set so far stay visible, and the
            ' success message is skipped.
            MessageBox.Show("Verifying: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on success and failure alike, so the connection is never left open after a
            ' check.
            If Not sqlcn.State = ConnectionState.Closed Then
                sqlcn.Close()
            End If
            sqlcn = Nothing
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Top and Left are stored under a separate section from the connection keys.
    ''' frmConnection_Load reads them back.
    ''' </summary>
    Private Sub frmConnection_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'write window position to registry
        UserProfile.RegistryWrite(Me.Top, "DALNONO Connection Manager", "Top")
        UserProfile.RegistryWrite(Me.Left, "DALNONO Connection Manager", "Left")
    End Sub

    Private Sub cmdVerify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        do_verify()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears the ticks when the server text is validated, so results from an earlier target are
    ''' not left showing.
    ''' </summary>
    Private Sub txtServer_validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        'reset control checkbox
        chk0.Checked = False
        chk1.Checked = False
        chk2.Checked = False
        chk3.Checked = False
        chk4.Checked = False
        chk5.Checked = False
    End Sub

    ''' <summary>
    ''' Clears the ticks when the database text is validated, for the same reason as the server
    ''' field.
    ''' </summary>
    Private Sub txtDatabase_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        'reset control checkbox
        chk0.Checked = False
        chk1.Checked = False
        chk2.Checked = False
        chk3.Checked = False
        chk4.Checked = False
        chk5.Checked = False
    End Sub

    Private Sub MenuVerify_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        do_verify()
    End Sub

    ''' <summary>
    ''' Writes two strings for each backend. One is a plain OLE DB string; the other uses
    ''' MSDataShape with the real provider moved into "Data Provider". The Access branch stores the
    ''' path under "Database", and the SQL branch stores the catalog under "DSN".
    ''' </summary>
    Private Sub SaveLegacy()
        ' strConnection is used to retrieve data
        'gsConnection2 (datashape connection) used to compact database as
        'jet compactdatabase only accepts 'data provider' connection syntax
        Dim strConnection As String
        Dim gsConnection2 As String
        ' Only the exact text "Access" chooses the Jet strings. Anything else is used as a server
        ' name with Windows integrated security.
        If Server = "Access" Then
            strConnection = "Persist Security Info=False;"
            strConnection &= "Data Source=" & Database & ";"
            strConnection &= "Provider=MICROSOFT.JET.OLEDB.4.0"

            gsConnection2 = "Provider=MSDataShape.1;"
            gsConnection2 &= "Persist Security Info=False;"
            gsConnection2 &= "Data Source=" & Database & ";"
            gsConnection2 &= "Data Provider=MICROSOFT.JET.OLEDB.4.0"
            RegistryWriteLegacy(strConnection, "DALNONO", "Connection")
            RegistryWriteLegacy(gsConnection2, "DALNONO", "Shape Connection")
            RegistryWriteLegacy(Database, "DALNONO", "Database")
        Else
            ' The SQL strings take Server as the data source and Database as the initial catalog.
            gsConnection2 = "Provider=MSDataShape.1;"
            gsConnection2 &= "Persist Security Info=False;"
            gsConnection2 &= "Data Source=" & Server & ";"
            gsConnection2 &= "Integrated Security=SSPI;"
            gsConnection2 &= "Initial Catalog=" & Database & ";"
            gsConnection2 &= "Data Provider = SQLOLEDB.1;"
            gsConnection2 &= "User ID = dalnono"

            strConnection = "Persist Security Info=False;"
            strConnection &= "Data Source=" & Server & ";"
            strConnection &= "Integrated Security=SSPI;"
            strConnection &= "Initial Catalog=" & Database & ";"
            strConnection &= "Provider = SQLOLEDB.1;"
            strConnection &= "User ID = dalnono"
            RegistryWriteLegacy(strConnection, "DALNONO", "Connection")
            RegistryWriteLegacy(gsConnection2, "DALNONO", "Shape Connection")
            RegistryWriteLegacy(Database, "DALNONO", "DSN")
        End If
    End Sub

    ''' <summary>
    ''' Picks an .mdb file and sets all three fields to the Jet provider before checking. The status
    ''' bar is updated first, so it shows the new target even if the checks fail.
    ''' </summary>
    Private Sub MenuAccess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAccess.Click
        Dim ctlfilename As String
        Dim objdialog As New OpenFileDialog
        chk0.Checked = False
        chk1.Checked = False
        chk2.Checked = False
        chk3.Checked = False
        chk4.Checked = False
        chk5.Checked = False
        objdialog.Title = ResTxt.GetString("0284")
        objdialog.Filter = "Access Database | *.mdb"
        objdialog.ShowDialog()
        ctlfilename = objdialog.FileName
        ' A cancelled dialog leaves FileName empty, so the connection stays as it was and no
        ' verification runs.
        If ctlfilename.Trim <> String.Empty Then
            Server = "Access"
            Database = ctlfilename
            Provider = "Microsoft.Jet.OLEDB.4.0"
            ' The two-argument overload shows the chosen values rather than what UserProfile
            ' holds.
            UpdateStatusBar(Server, Database)
            Verifying(Provider)
        End If

    End Sub

    ''' <summary>
    ''' Takes the server and catalog from the sqlLogon dialog and sets the provider to SQLOLEDB.1.
    ''' </summary>
    Private Sub MenuSQL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSQL.Click
        Dim dlglogin As New sqlLogon
        chk0.Checked = False
        chk1.Checked = False
        chk2.Checked = False
        chk3.Checked = False
        chk4.Checked = False
        chk5.Checked = False
        ' A cancelled logon leaves the connection as it was, whatever was typed.
        If Not dlglogin.ShowDialog() = DialogResult.OK Then Exit Sub
        Server = dlglogin.Server
        Database = dlglogin.Database
        Provider = "SQLOLEDB.1"
        dlglogin = Nothing
        ' Both names are required.
        If Not Database.Trim = String.Empty And Not Server.Trim = String.Empty Then
            UpdateStatusBar(Server, Database)
            Verifying(Provider)
        End If
    End Sub

    ''' <summary>
    ''' For Access, only the file name is shown, so "C:\data\repo.mdb" gives "Access:repo.mdb". A
    ''' SQL target shows "server:catalog".
    ''' </summary>
    Private Sub UpdateStatusBar(ByVal server As String, ByVal database As String)
        If server = "Access" Then
            Dim ctlfile As New IO.FileInfo(database)
            stbConnection.Text = server & ":" & ctlfile.Name
            ctlfile = Nothing
        Else
            stbConnection.Text = server & ":" & database
        End If
    End Sub
    Private Sub UpdateStatusBar()
        ' A connection string containing "Jet" is treated as Access. Any other string is shown as
        ' server and catalog.
        If UserProfile.Connection.IndexOf("Jet") >= 0 Then
            Dim ctlfile2 As New IO.FileInfo(UserProfile.Database)
            stbConnection.Text = UserProfile.Server & ":" & ctlfile2.Name
            ctlfile2 = Nothing
        Else
            stbConnection.Text = UserProfile.Server & ":" & UserProfile.Database
        End If
    End Sub

    ''' <summary>
    ''' Repeats the culture and resource setup from localize. The help file is set through
    ''' HelpNameSpace with the keyboard's two-letter language code.
    ''' </summary>
    Private Sub frmConnection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim oldLGID As System.Windows.Forms.InputLanguage = System.Windows.Forms.InputLanguage.DefaultInputLanguage
        Dim newCulture As New System.Globalization.CultureInfo(oldLGID.Culture.Name)
        System.Threading.Thread.CurrentThread.CurrentUICulture = newCulture
        ResTxt = System.Resources.ResourceManager.CreateFileBasedResourceManager("dalnono", Application.StartupPath & "\Resources", Nothing)
        Dim strLanguage As String = oldLGID.Culture.TwoLetterISOLanguageName
        'set help file
        HelpNameSpace("cms.chm", cmwhelp, Application.StartupPath, strLanguage)

        ' Restores the position saved on closing. The fallback of 0 puts the form at the top-left
        ' corner the first time it opens.
        Call UserProfile.RegistryRead(Me.Top, "DALNONO Connection Manager", "Top", 0)
        Call UserProfile.RegistryRead(Me.Left, "DALNONO Connection Manager", "Left", 0)

        Me.Show()
    End Sub

    Private Sub MenuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuExit.Click
        Me.Close()
    End Sub

End Class
