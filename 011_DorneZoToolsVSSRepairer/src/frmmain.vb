' Runs the SourceSafe analyze tool against a chosen VSS data folder, either unattended at startup
' or when the user presses Accept. Each run stamps a timestamp, renames any old backup folder,
' runs analyze.exe, renames the new backup folder to carry the stamp, and reads its analyze.log.
' ParseLog sets the OkStatus and DBLocked flags from that log. Those flags drive a second run, the
' Notify event-log entry and optional email, and the Accept/Report button label. Folder, email and
' SMTP settings go to the registry through cmwlib, which main_Load must create before anything
' reads or writes settings.
Imports System.Globalization
Imports System.Threading
Imports System.IO
Imports System.Web.Mail
Imports DorneZo.General

Public Class frmMain

    ''' <summary>
    ''' Root of every path built here: backup, backup.sav.&lt;stamp&gt;, backup.&lt;stamp&gt; and
    ''' backup.&lt;stamp&gt;\analyze.log.
    ''' </summary>
    Public datafolder As String
    ''' <summary>
    ''' Loaded from the registry to fill txtSMTP; Notify reads the text box, not this field.
    ''' </summary>
    Public smtp As String
    Public email As String
    Private filepath As String
    ''' <summary>
    ''' Set at the start of each AnalyzeVSS and shared by backup, AnalyzeDB, ParseLog, Notify and
    ''' the report, so all of them name the same folder; the report always opens the latest run's
    ''' log.
    ''' </summary>
    Private timestamp As String
    ''' <summary>
    ''' Both flags are reset and then set by ParseLog; both False means no log was found or neither
    ''' phrase matched, which counts as unresolved errors.
    ''' </summary>
    Private OkStatus As Boolean
    Private DBLocked As Boolean
    Private vsspath As String
    ''' <summary>
    ''' From GetCommandLineArgs, so index 0 is the program path and real arguments start at index 1.
    ''' </summary>
    Private arguments() As String

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        Try
            InitializeComponent()
        Catch ex As Exception
            ' A designer failure is shown instead of propagating, so the form may still be
            ' constructed in a partial state.
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click

        Dim dialog As FolderBrowserDialog
        dialog = New FolderBrowserDialog
        dialog.Description = "Select VSS Data folder"
        dialog.ShowDialog()
        ' Only a non-blank path changes anything; the dialog's result is not checked.
        If dialog.SelectedPath.Trim <> String.Empty Then
            txtDataFolder.Text = dialog.SelectedPath
            datafolder = txtDataFolder.Text
            ' Saved at once, not only on close, so an unattended start next time reads this
            ' folder.
            cmwlib.RegistryWrite(datafolder, Application.ProductName, "DataFolder")
            '*** Data folder exist so activate and enable button
            cmdAccept.Enabled = True
            ' Clears the "select data folder" error that StartAnalyzer puts on the button when the
            ' folder box is blank.
            ErrorProvider1.SetError(cmdAccept, String.Empty)
        End If
        dialog = Nothing
    End Sub

    Private Sub cmdStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAccept.Click
        ' The button label doubles as the mode: "Accept" runs the analysis, any other label shows
        ' the last log.
        If cmdAccept.Text = "Accept" Then
            ' Enter presses this button without leaving the data folder box, whose Validated
            ' would take a typed folder, so it is taken here.
            txtDataFolder_Validated(txtDataFolder, EventArgs.Empty)
            AnalyzeVSS()
            ' A run whose log lacks the success phrase is repeated once; the second run gets a
            ' fresh timestamp and folders, and its result alone decides the outcome.
            If OkStatus = False Then
                AnalyzeVSS()
            End If
            Notify()

            ' A locked database leaves the button as "Accept" so the user can retry; otherwise the
            ' next click opens the report.
            If DBLocked = False Then
                cmdAccept.Text = "Report"
            Else
                cmdAccept.Text = "Accept"
            End If
        Else
            '*** Show report
            Dim log As FileInfo
            Dim myprocess As Process
            Dim logpath As String
            myprocess = New Process
            ' Uses the timestamp of the most recent AnalyzeVSS call, which after a retry is the
            ' second run.
            logpath = datafolder & "\backup." & timestamp & "\analyze.log"
            log = New FileInfo(logpath)
            If log.Exists Then
                myprocess.StartInfo.FileName = "notepad"
                ' Quoted like the data folder in AnalyzeDB, so the path reaches the editor whole.
                myprocess.StartInfo.Arguments = """" & logpath & """"
                myprocess.Start()
                ' Blocks the form until the editor is closed.
                myprocess.WaitForExit()
            Else
                MessageBox.Show("Cannot find " & logpath, Application.ProductName, MessageBoxButtons.OK)
            End If

        End If
    End Sub
    Private Sub AnalyzeVSS()
        ' Month, day, 24-hour hour, minute, second; for example 5 March at 14:07:09 gives
        ' "0305140709".
        timestamp = Format(Now(), "MMddHHmmss")
        backup()
        AnalyzeDB()
        ' Order matters: backup must clear the old backup name before analyze runs, and AnalyzeDB
        ' must rename the new one before ParseLog looks inside it.
        ParseLog()
    End Sub
    Private Sub backup()

        Dim backupfolder As DirectoryInfo
        Dim sourcefolder As String
        Dim destinationfolder As String
        sourcefolder = datafolder & "\backup"
        backupfolder = New DirectoryInfo(sourcefolder)
        ' With datafolder C:\VSS\data and stamp 0305140709, an existing backup becomes
        ' C:\VSS\data\backup.sav.0305140709. MoveTo throws if that name exists, and nothing here
        ' catches it.
        destinationfolder = sourcefolder & ".sav." & timestamp
        If backupfolder.Exists Then
            backupfolder.MoveTo(destinationfolder)
        End If

    End Sub
    Private Sub ParseLog()
        Dim sr As StreamReader
        Dim row As String
        Dim log As FileInfo
        OkStatus = False
        DBLocked = False
        ' Same path AnalyzeDB produced by renaming the backup folder; kept in filepath.
        filepath = datafolder & "\backup." & timestamp & "\analyze.log"
        log = New FileInfo(filepath)
        If log.Exists Then
            Try
                sr = New StreamReader(filepath)
                Do
                    row = sr.ReadLine()
                    ' At end of file row is Nothing, InStr returns 0, and the loop ends by its
                    ' condition. The first matching phrase wins, so the two flags are never both
                    ' True.
                    If InStr(row, "No errors or inconsistencies found.") > 0 Then
                        OkStatus = True
                        Exit Do
                    ElseIf InStr(row, "Cannot rebuild the database while Visual SourceSafe is being run") > 0 Then
                        DBLocked = True
                        Exit Do
                    End If
                Loop While Not row Is Nothing
                ' Not reached if reading throws, so the reader stays open in that case.
                sr.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK)
            End Try
        End If
    End Sub
    Private Sub Notify()
        Dim message As String
        Dim subject As String
        subject = String.Empty
        ' Only the OK case keeps this text; it becomes that email's body, while the event log gets
        ' the subject.
        message = "Analyze for " & datafolder & ControlChars.CrLf
        If DBLocked = True Then
            subject = "Analyze did not run for date: " & Now
            message = "Unable to analyze VSS database " & datafolder & " because it is in use."
            ' Event id 1 in every entry; the severity (warning, information, error) carries the
            ' outcome.
            WriteLog("VSS Repairer", 1, EventLogEntryType.Warning, message)
        Else
            If OkStatus = True Then
                subject = "Analyze of " & datafolder & " OK on date: " & Now
                WriteLog("VSS Repairer", 1, EventLogEntryType.Information, subject)
            Else
                subject = "Analyze of " & datafolder & " has unresolved errors on date: " & Now
                message = "Analyze detected errors which could not be resolved."
                message = message & ControlChars.CrLf
                message = message & "Log file: " & datafolder & "\backup." & timestamp & "\analyze.log"
                message = message & ControlChars.CrLf
                message = message & "This database should be recovered manually."
                WriteLog("VSS Repairer", 1, EventLogEntryType.Error, message)
            End If
        End If
        '*** No email
        If txtEmail.Text.Trim = String.Empty Then Exit Sub
        '*** Send Email 
        Try
            If txtSMTP.Text.Trim <> String.Empty Then

                ' A blank SMTP box leaves SmtpMail's server setting as it was.
                SmtpMail.SmtpServer = txtSMTP.Text
            End If
            ' The same address is both sender and recipient.
            SmtpMail.Send(txtEmail.Text, txtEmail.Text, subject, message)
        Catch ex As Exception
            ' Mail failures are logged under the product name as source, apart from the "VSS
            ' Repairer" result entries.
            WriteLog(Application.ProductName, 1, EventLogEntryType.Warning, ex.Message)
        End Try

    End Sub

    Private Sub AnalyzeDB()
        Dim argument As String
        Dim backupfolder As DirectoryInfo
        Dim myprocess As Process
        argument = String.Empty
        myprocess = New Process
        ' The data folder is quoted so a path with spaces reaches analyze as one argument.
        argument = "-f -c -d -i- -v4  """ & datafolder & """"
        Try
            ' analyzecommand is filled by StartAnalyzer, from the SourceSafe folder or the file
            ' dialog.
            myprocess.StartInfo.FileName = analyzecommand
            myprocess.StartInfo.Arguments = argument
            myprocess.StartInfo.CreateNoWindow = True
            myprocess.Start()
            ' Waiting for analyze to exit makes sure its output exists before the rename below and
            ' before ParseLog.
            myprocess.WaitForExit()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK)
        End Try
        backupfolder = New DirectoryInfo(datafolder & "\backup")
        If backupfolder.Exists Then
            Try
                ' Rename failures are swallowed; ParseLog then finds no log in backup.<stamp>, and
                ' the run counts as failed.
                backupfolder.MoveTo(datafolder & "\backup." & timestamp)
            Catch

            End Try
        End If
    End Sub

    Private Sub txtEmail_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmail.Validated
        Try
            ' Registry write errors are ignored so leaving the box never raises an error.
            cmwlib.RegistryWrite(txtEmail.Text, Application.ProductName, "Email")
        Catch
        End Try
    End Sub

    Private Sub txtSMTP_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSMTP.Validated
        Try
            cmwlib.RegistryWrite(txtSMTP.Text, Application.ProductName, "SMTP")
        Catch
        End Try
    End Sub

    Private Sub txtDataFolder_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFolder.Validated
        datafolder = txtDataFolder.Text
        ' Saved even when blank; the Accept state then follows only whether the text is blank.
        cmwlib.RegistryWrite(datafolder, Application.ProductName, "DataFolder")
        If txtDataFolder.Text.Trim <> String.Empty Then
            cmdAccept.Enabled = True
        Else
            cmdAccept.Enabled = False
        End If
    End Sub

    Private Sub main_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Closing is also raised by the unattended Me.Close in StartAnalyzer, so window settings
        ' are saved on both paths.
        SaveRegistrySettings()
    End Sub

    Private Sub main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ImageResources = Resources.ResourceManager.CreateFileBasedResourceManager("images", Application.StartupPath & "\Resources", Nothing)
            SplashForm = New DorneZo.Tools.VSS_Repairer.frmSplash
            SplashForm.Show()
            DefaultLanguage = InputLanguage.DefaultInputLanguage
            ' The UI culture follows the default input language, so the ResTxt resources load in
            ' that language.
            Thread.CurrentThread.CurrentUICulture = New CultureInfo(InputLanguage.DefaultInputLanguage.Culture.Name)
            ResTxt = Resources.ResourceManager.CreateFileBasedResourceManager("dalnono", Application.StartupPath & "\Resources", Nothing)
            IsoName = DefaultLanguage.Culture.TwoLetterISOLanguageName
            ' Must exist before ReadRegistrySettings, which does nothing while cmwlib is Nothing.
            cmwlib = New dalnonoLibrary
            cmwlib.SelectHelpNameSpace("cms.chm", dalnonoHelp, Application.StartupPath, IsoName)
            DBLocked = False
            ReadRegistrySettings()
            ' Folder, email, SMTP and Auto Start come from the registry, with blank or 0 as
            ' defaults.
            cmwlib.RegistryRead(datafolder, Application.ProductName, "DataFolder", String.Empty)
            cmwlib.RegistryRead(email, Application.ProductName, "Email", String.Empty)
            cmwlib.RegistryRead(smtp, Application.ProductName, "SMTP", String.Empty)
            cmwlib.RegistryRead(Autostart, Application.ProductName, "Auto Start", 0)
            arguments = System.Environment.GetCommandLineArgs
            SplashForm.Close()
            Me.Text = Application.ProductName
            txtDataFolder.Text = datafolder
            ToolTip1.SetToolTip(txtDataFolder, datafolder)
            txtEmail.Text = email
            txtSMTP.Text = smtp
            '***  Check if trial edition
            Dim userset As New dalnonoUserSettings(Application.ProductVersion)
            If userset.DALNONO_Trial Then
                MessageBox.Show("Trial version of VSS Repairer is not available. Please purchase a commercial license and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Application.Exit()
                Exit Sub
            End If
            StartAnalyzer()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' The rest of Load, behind the trial check: finds analyze.exe and, unattended, runs it.
    Private Sub StartAnalyzer()
        Try
            ' An empty result means no SourceSafe folder, and the user is asked to pick
            ' analyze.exe by hand.
            vsspath = cmwlib.GetSourceSafe()
            If vsspath.Trim = String.Empty Then
                MessageBox.Show("Could not determine the SourceSafe installation folder.  Please manually select the Analyze.exe path.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                OpenFileDialog1.Title = "Select analyze.exe file"
                OpenFileDialog1.CheckPathExists = True
                OpenFileDialog1.FileName = "analyze.exe"
                OpenFileDialog1.Filter = "(*.exe)|*.exe"
                If OpenFileDialog1.ShowDialog = DialogResult.OK Then
                    ' The match ignores case, so a name such as "ANALYZE.EXE" is accepted. A
                    ' result of 0 is rejected; a full path always has a drive prefix, so a
                    ' match there is above 0.
                    If OpenFileDialog1.FileName.ToLower.IndexOf("analyze.exe") > 0 Then
                        analyzecommand = OpenFileDialog1.FileName
                    Else
                        MessageBox.Show("Invalid file selected. Please install SourceSafe and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ErrorProvider1.SetError(cmdAccept, "Cannot find analyze.exe.  Please install SourceSafe administrator tools to enable this command.")
                        ErrorProvider1.SetIconAlignment(cmdAccept, ErrorIconAlignment.MiddleLeft)
                        cmdAccept.Enabled = False
                    End If
                Else
                    ErrorProvider1.SetError(cmdAccept, "Cannot find analyze.exe.  Please install SourceSafe administrator tools to enable this command.")
                    ErrorProvider1.SetIconAlignment(cmdAccept, ErrorIconAlignment.MiddleLeft)
                    cmdAccept.Enabled = False
                End If

            Else
                ' Autostart is recomputed only here, when ANALYZE.EXE exists and a data folder is
                ' set; on every other path it keeps the registry value.
                analyzecommand = vsspath & "\ANALYZE.EXE"
                Dim analyzeexe As FileInfo
                analyzeexe = New FileInfo(analyzecommand)
                If analyzeexe.Exists Then
                    If txtDataFolder.Text.Trim = String.Empty Then
                        cmdAccept.Enabled = False
                    Else
                        cmdAccept.Enabled = True
                        ' A first argument of exactly "-I" keeps the form open for interactive
                        ' use; any other first argument, or none, runs unattended.
                        If arguments.GetUpperBound(0) > 0 Then
                            If arguments(1) = "-I" Then
                                Autostart = 0
                            Else
                                Autostart = 1
                            End If
                        Else
                            Autostart = 1
                        End If
                    End If
                Else
                    MessageBox.Show("Could not determine the SourceSafe installation folder.  Please manually select the Analyze.exe path.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    OpenFileDialog1.Title = "Select analyze.exe file"
                    OpenFileDialog1.CheckPathExists = True
                    ' Unlike the first branch, this filter lists only files named analyze.exe.
                    OpenFileDialog1.Filter = "Analyze.exe (analyze.exe)|analyze.exe"
                    If OpenFileDialog1.ShowDialog = DialogResult.OK Then
                        If OpenFileDialog1.FileName.ToLower.IndexOf("analyze.exe") > 0 Then
                            analyzecommand = OpenFileDialog1.FileName
                        Else
                            MessageBox.Show("Invalid file selected. Please install SourceSafe and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            ErrorProvider1.SetError(cmdAccept, "Cannot find analyze.exe.  Please install SourceSafe administrator tools to enable this command.")
                            ErrorProvider1.SetIconAlignment(cmdAccept, ErrorIconAlignment.MiddleLeft)
                            cmdAccept.Enabled = False
                        End If
                    Else
                        ErrorProvider1.SetError(cmdAccept, "Cannot find analyze.exe.  Please install SourceSafe administrator tools to enable this command.")
                        ErrorProvider1.SetIconAlignment(cmdAccept, ErrorIconAlignment.MiddleLeft)
                        cmdAccept.Enabled = False
                    End If
                End If
            End If
            ' Checked after the analyze.exe lookup so a blank folder always ends with Accept
            ' disabled and its own error message.
            If txtDataFolder.Text.Trim = String.Empty Then
                cmdAccept.Enabled = False
                ErrorProvider1.SetError(cmdAccept, "Please select SourceSafe data folder")
                ErrorProvider1.SetIconAlignment(cmdAccept, ErrorIconAlignment.MiddleLeft)
            End If
            ' Unattended run: analyze, retry once on failure, report, then close without user
            ' input.
            If Autostart = 1 Then
                AnalyzeVSS()
                If OkStatus = False Then
                    AnalyzeVSS()
                End If
                Notify()
                Me.Close()

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ' Sends an F1 keystroke, so help opens the same way as when the user presses F1.
        SendKeys.Send("{F1}")
    End Sub

    ''' <summary>
    ''' Same blank/non-blank rule for the Accept button as the data folder box uses.
    ''' </summary>
    Private Sub cmdBrowse_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBrowse.Validated
        If txtDataFolder.Text.Trim <> String.Empty Then
            cmdAccept.Enabled = True
        Else
            cmdAccept.Enabled = False
        End If
    End Sub

    Public Sub WriteLog(ByVal application As String, ByVal id As Integer, ByVal type As System.Diagnostics.EventLogEntryType, ByVal message As String)
        Try
            If IsNumeric(id) = True Then
                Dim mylog As EventLog
                ' The source is the caller's name on the local Application log, so entries show
                ' "VSS Repairer" or the product name.
                mylog = New EventLog("Application", Environment.MachineName, application)
                mylog.WriteEntry(message, type)
                mylog.Close()
            End If
        Catch ex As System.Security.SecurityException
            ' Only a SecurityException is wrapped, with a prefix; other errors propagate
            ' unchanged.
            Throw New Exception("DalnonoLogging: WriteLog " & ex.Message)
        End Try

    End Sub

    Private Sub SaveRegistrySettings()
        Try
            If Not cmwlib Is Nothing Then
                ' Skipped when minimized, so a minimized close keeps the previous position and
                ' state.
                If Not (Me.WindowState = FormWindowState.Minimized) Then
                    cmwlib.RegistryWrite(Me.Top, Application.ProductName, "Top")
                    cmwlib.RegistryWrite(Me.Left, Application.ProductName, "Left")
                    cmwlib.RegistryWrite(Me.Width, Application.ProductName, "Width")
                    cmwlib.RegistryWrite(Me.Height, Application.ProductName, "Height")
                    ' Width and Height are saved, but ReadRegistrySettings does not restore them.
                    cmwlib.RegistryWrite(CType(Me.WindowState, Integer), Application.ProductName, "WindowState")
                End If
            End If
        Catch
        End Try
    End Sub

    Private Sub ReadRegistrySettings()
        Try
            If Not cmwlib Is Nothing Then
                Dim savedstate As Integer
                '*** Set on defaults
                savedstate = FormWindowState.Minimized
                cmwlib.RegistryRead(Me.Top, Application.ProductName, "Top", 0)
                cmwlib.RegistryRead(Me.Left, Application.ProductName, "Left", 0)
                cmwlib.RegistryRead(savedstate, Application.ProductName, "WindowState", 0)
                ' Only the three known values change WindowState; any other stored number leaves
                ' the designer's state.
                Select Case savedstate
                    Case FormWindowState.Normal
                        Me.WindowState = FormWindowState.Normal
                    Case FormWindowState.Minimized
                        Me.WindowState = FormWindowState.Minimized
                    Case FormWindowState.Maximized
                        Me.WindowState = FormWindowState.Maximized
                End Select
            End If
        Catch
        End Try
    End Sub

    Private Sub frmMain_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LocationChanged

    End Sub

    ''' <summary>
    ''' Windows Forms and its folder and file dialogs need a single-threaded apartment.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()

        Application.Run(New frmMain)
    End Sub
End Class
