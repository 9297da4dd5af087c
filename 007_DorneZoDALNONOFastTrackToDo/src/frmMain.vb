' Runs a to-do list from the notification area while its main form stays hidden. Load sets the UI
' culture from the default input language and loads resources, help and user settings, then closes
' if the user is not registered. With a connection set, Load builds the to-do form, loads
' requests, shows the list and starts a timer that reloads them. The menu and tray handlers all
' rely on the UserProfile that Load creates. FormStatus enables the request menus and timer only
' when a connection is set, and the Connection command can switch between the two states.
Option Strict On
Option Explicit On 
Imports System.Threading
Imports System.Globalization

Public Class frmMain

    ''' <summary>
    ''' Application.Run shows frmMain and keeps the message loop running until the form closes,
    ''' which ends the application.
    ''' </summary>
    <STAThread()> _
    Shared Sub Main()
        Windows.Forms.Application.Run(New frmMain)
    End Sub
    Sub New()
        MyBase.New()
        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.AppStarting
            InitializeComponent()
            ' Hiding here has no lasting effect, since Application.Run shows the form afterward;
            ' the posted Hide at the end of Load is what keeps it out of view.
            Me.Hide()
        Catch e As System.Exception
            MessageBox.Show("New: " & e.Message, Application.ProductName, _
                 MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	''' <summary>
	''' Attached in the Load handler's Finally block, so the tray icon opens the to-do list the same
	''' way as the menu command.
	''' </summary>
	Private Sub NotifyIcon2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
		LaunchTodo()
	End Sub

	Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim stream As System.IO.Stream

		Cursor.Current = Cursors.WaitCursor
		NotifyIcon2 = New NotifyIcon
		Try
			Dim li As InputLanguage = InputLanguage.DefaultInputLanguage
			' The UI culture follows the default input language; for example an input language of
			' culture de-DE gives UI culture de-DE and IsoName "de", which then selects the help
			' namespace.
			Thread.CurrentThread.CurrentUICulture = New CultureInfo(li.Culture.Name)
            ResTxt = Resources.ResourceManager.CreateFileBasedResourceManager("dalnono", Application.StartupPath & "\Resources", Nothing)
			IsoName = li.Culture.TwoLetterISOLanguageName
			DalnonoLib = New General.dalnonoLibrary
			DalnonoLib.SelectHelpNameSpace("cms.chm", Me.hpDALNONO, Application.StartupPath, IsoName)
			UserProfile = New General.dalnonoUserSettings(System.Windows.Forms.Application.ProductVersion)
			' Exit Sub still runs the Finally block, so the icons are loaded and the tray icon
			' shown even when the application is closing.
			If Not UserProfile.DalnonoRegistered Then
				' Close is posted rather than called, so it runs once Load returns and the message
				' loop is running.
				Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
				Exit Sub
			End If
			' Trim makes a whitespace-only connection count as missing, which disables the request
			' menus and the timer.
			If UserProfile.Connection.Trim = String.Empty Then
                MessageBox.Show("Cannot verify conneciton to DALNONO repository.  Please use the DALNONO Connection command to select a valid repository.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                FormStatus(False)
			Else
                FormStatus(True)
                UserProfile.RegistryRead(RequestProcess, "DALNONO", "RequestProcess", "WorkflowRequest.exe")

                ToDoForm = New frmTodo
                LoadRequests()
                LaunchTodo()
                Timer1.Start()
            End If
        Catch ex As Exception
            MessageBox.Show("Load: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' This also runs after an exception caught above, so the tray icon appears whatever
            ' happened; the resource names are the assembly's default namespace plus the file
            ' name.
            stream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("DorneZo.DALNONO.FastTrack.ToDo.Full.ico")
			declares.Full = New System.Drawing.Icon(stream)
			stream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("DorneZo.DALNONO.FastTrack.ToDo.Empty.ico")
			declares.Empty = New System.Drawing.Icon(stream)

            UpdateNotifyIcon()
            NotifyIcon2.Visible = True
            NotifyIcon2.ContextMenu = Me.NotifyMenu
            AddHandler NotifyIcon2.DoubleClick, AddressOf NotifyIcon2_DoubleClick
            ' The message loop shows the form after Load, so it is hidden once shown to leave
            ' only the tray icon.
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Hide))
        End Try
    End Sub
    ''' <summary>
    ''' Exit stays enabled in both states so the application can always be quit; a False status also
    ''' disables the timer, stopping periodic reloads.
    ''' </summary>
    Private Sub FormStatus(ByVal Status As Boolean)

        Me.MenuExit.Enabled = True
        Me.MenuNewRequest.Enabled = Status
        Me.MenuRefresh.Enabled = Status
        Me.MenuTodo.Enabled = Status
        Me.Timer1.Enabled = Status

    End Sub
#Region "Menu Processing"
    Private Sub MenuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuExit.Click
        Me.Close()
    End Sub
    Private Sub MenuNewRequest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuNewRequest.Click
        NewRequest()
    End Sub
    ''' <summary>
    ''' The existence check turns a missing executable into a warning; failures from Start itself
    ''' reach the Catch, which names the file.
    ''' </summary>
    Private Sub NewRequest()
        Dim p As New Diagnostics.Process
        Dim RequestFile As String = System.Windows.Forms.Application.StartupPath & "\NewRequest.exe"
        Dim n As New System.IO.FileInfo(RequestFile)

        Try
            If n.Exists Then
                p.StartInfo.FileName = RequestFile
                p.Start()
            Else
                MessageBox.Show("Cannot find " & RequestFile, Application.ProductName, _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As System.Exception
            MessageBox.Show("ToDoList: Cannot start " & p.StartInfo.FileName & vbCrLf & ex.Message, Application.ProductName, _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            p = Nothing
            n = Nothing
        End Try

    End Sub
    Private Sub MenuTodo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTodo.Click
        Try
            LaunchTodo()
        Catch ex As Exception
            MessageBox.Show("TodoList.TodoClick: " & ex.Message, _
                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The to-do form is recreated only when it is Nothing; with no connection it is shown as it
    ''' is, without reloading or refreshing.
    ''' </summary>
    Private Sub LaunchTodo()
        Try
			If ToDoForm Is Nothing Then
				ToDoForm = New frmTodo
			End If
			If UserProfile.Connection <> String.Empty Then
                LoadRequests()
                ToDoForm.TodoRefresh()
                ToDoForm.Activate()
            End If
            ToDoForm.Show()
        Catch ex As Exception
            MessageBox.Show("ToDoList.LaunchTodo: " & ex.Message, _
                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub
    ''' <summary>
    ''' Each failed reload shows its own message box.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            LoadRequests()
        Catch ex As Exception
            MessageBox.Show("TodoList.Timer: " & ex.Message, _
                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub MenuRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRefresh.Click
        ' Restarting the timer resets its countdown, so the next automatic reload comes a full
        ' interval after this manual one.
        Me.Timer1.Stop()
        Me.Timer1.Start()
        If UserProfile.Connection <> String.Empty Then
            LaunchTodo()
        End If
    End Sub
    ''' <summary>
    ''' ShowDialog blocks until the dialog closes. The connection is then read again and checked,
    ''' the library is rebuilt for it and the open to-do list reloaded.
    ''' </summary>
    Private Sub MenuConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuConnection.Click
        Try
			Dim connectionForm As New General.frmConnection

            ' use ShowDialog so we don't process until the form is closed.
            connectionForm.ShowDialog()
            UserProfile.Refresh()
            If UserProfile.Connection.Trim <> String.Empty Then
                FormStatus(True)
                UserProfile.RegistryRead(RequestProcess, "DALNONO", "RequestProcess", "WorkflowRequest.exe")
				' A fresh library instance is built for the new connection before the requests are
				' reloaded.
				DalnonoLib = New General.dalnonoLibrary
                LoadRequests()
                LaunchTodo()
                Timer1.Start()
            Else
                FormStatus(False)
            End If
        Catch ex As Exception
            MessageBox.Show("DALNONO Connection: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Disposing the tray icon removes it from the notification area as the application closes.
    ''' </summary>
    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            If Not NotifyIcon2 Is Nothing Then
                NotifyIcon2.Dispose()
            End If

            If Not ToDoForm Is Nothing Then
                ToDoForm.Dispose()
            End If

        Catch ex As Exception
            MessageBox.Show("Exit Todo: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region
End Class
