Imports System.IO
Imports DorneZo.DALNONO.FastTrack.ToDo

''' <summary>
''' ToDo.exe: the tray poll, the to-do list and the tray commands, driven behind the
''' licence check on a database made from the schema.
''' </summary>
Public Class ToDoTests
    Implements IDisposable

    ''' <summary>
    ''' Login name of the account running the tests; Request uses it as the default Assignee, so
    ''' rows built without an assignee count as this user's requests.
    ''' </summary>
    Private ReadOnly user As String = Environment.UserName
    Private main As frmMain

    ''' <summary>
    ''' xUnit builds a new instance for every test, so Setup runs once before each test.
    ''' </summary>
    Public Sub New()
        Setup()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If ToDoForm IsNot Nothing Then ToDoForm.Dispose()
        If NotifyIcon2 IsNot Nothing Then NotifyIcon2.Dispose()
        If main IsNot Nothing Then main.Dispose()
    End Sub

    ''' <summary>
    ''' Example: Request(3, "Open") inserts ID 3, title 'Request 3', status 'Open' and this user as
    ''' assignee. The values go straight into the SQL text, so a status or assignee must not contain
    ''' an apostrophe.
    ''' </summary>
    Private Function Request(ByVal id As Integer, ByVal status As String, Optional ByVal assignee As String = Nothing) As String
        Return String.Format("INSERT INTO TBL_CHANGE (ID, Title, Status, Assignee) VALUES ({0}, 'Request {0}', '{1}', '{2}')", id, status, If(assignee, user))
    End Function

    ''' <summary>
    ''' What frmMain_Load sets up around its licence check for the stored database: the globals,
    ''' the tray icon and its embedded icons, then the routines that follow the check.
    ''' </summary>
    Private Function Behind(ByVal file As String) As frmMain
        ' The globals ResTxt, DalnonoLib, NotifyIcon2, UserProfile, Full and Empty are all
        ' assigned before frmMain is created and before any of its routines run.
        UseDatabase(file)
        ResTxt = Resources.ResourceManager.CreateFileBasedResourceManager("dalnono", Path.Combine(Application.StartupPath, "Resources"), Nothing)
        DalnonoLib = New DorneZo.General.dalnonoLibrary
        NotifyIcon2 = New NotifyIcon
        UserProfile = New DorneZo.General.dalnonoUserSettings(Application.ProductVersion)
        Dim program = GetType(frmMain).Assembly
        ' The poll test compares NotifyIcon2.Icon with Assert.Same, so the form must use these
        ' exact Icon objects, not copies.
        Full = New Icon(program.GetManifestResourceStream("DorneZo.DALNONO.FastTrack.ToDo.Full.ico"))
        Empty = New Icon(program.GetManifestResourceStream("DorneZo.DALNONO.FastTrack.ToDo.Empty.ico"))
        main = New frmMain
        ' An empty file name passes False. Behind then returns before the request program is read
        ' and before a list exists, which is the starting point of the first-connection test.
        Invoke(main, "FormStatus", file <> String.Empty)
        If file = String.Empty Then Return main
        ' Reads the stored request program into RequestProcess, with WorkflowRequest.exe as the
        ' default. RequestProgram writes this key so that a double-click starts a shell script
        ' instead.
        UserProfile.RegistryRead(RequestProcess, "DALNONO", "RequestProcess", "WorkflowRequest.exe")
        ToDoForm = New frmTodo
        LoadRequests()
        Invoke(main, "LaunchTodo")
        Return main
    End Function

    Private Function Listed() As String()
        ' Each list row becomes "id title", with the title taken from the first sub-item. The ids
        ' appear padded to four digits, for example "0007 Request 7".
        Return ToDoForm.ListView1.Items.Cast(Of ListViewItem).Select(Function(item) item.Text & " " & item.SubItems(1).Text).ToArray
    End Function

    ''' <summary>Chooses a file database in the connection manager; the file dialog comes next.</summary>
    Private ReadOnly chooseFileDatabase As Action(Of Form) = Sub(connection)
                                                                 ' Picks the Access (file) database on the connection
                                                                 ' form and closes it. The next answer then goes to
                                                                 ' the file chooser.
                                                                 Invoke(connection, "MenuAccess_Click", Nothing, EventArgs.Empty)
                                                                 connection.Close()
                                                             End Sub

    ''' <summary>Stores a shell script with the given lines ($folder: its folder) as the request program; answers the folder.</summary>
    Private Function RequestProgram(ByVal lines As String) As String
        ' Each "$folder" in the lines becomes the real folder path. The script gets a /bin/sh
        ' first line, and S_IRWXU gives the owner read, write and execute rights so it can be
        ' started directly.
        Dim folder = NewFolder()
        Dim editor = Path.Combine(folder, "editor.sh")
        File.WriteAllText(editor, "#!/bin/sh" & vbLf & lines.Replace("$folder", folder) & vbLf)
        Mono.Unix.Native.Syscall.chmod(editor, Mono.Unix.Native.FilePermissions.S_IRWXU)
        Dim settings As New DorneZo.General.dalnonoLibrary
        ' The key stores the path relative to the application folder. The trailing slash is
        ' needed: without it MakeRelativeUri treats the last folder of StartupPath as a file name,
        ' and the relative path would go up one level too many.
        settings.RegistryWrite(New Uri(Application.StartupPath & "/").MakeRelativeUri(New Uri(editor)).ToString, "DALNONO", "RequestProcess")
        Return folder
    End Function

    <Fact>
    Public Sub PollListsTheUsersOpenRequestsNewestFirstAndCountsThemOnTheTrayIcon()
        Dim file = NewDatabase(Request(1, "Open"), Request(2, "In Progress"))
        Behind(file)
        Execute(file, Request(3, "Open"))
        Invoke(main, "Timer1_Tick", Nothing, EventArgs.Empty)
        Assert.Equal({3, 2, 1}, TodoList.Tables("tbl_todo").Rows.Cast(Of DataRow).Select(Function(row) CInt(row("id"))))
        Assert.Same(Full, NotifyIcon2.Icon)
        Assert.Equal("ToDo: 3 requests", NotifyIcon2.Text)
        Execute(file, "UPDATE TBL_CHANGE SET Status = 'Closed'")
        Invoke(main, "Timer1_Tick", Nothing, EventArgs.Empty)
        Assert.Same(Empty, NotifyIcon2.Icon)
        Assert.Equal("ToDo", NotifyIcon2.Text)
    End Sub

    <Fact>
    Public Sub HeldRejectedClosedAndOtherUsersRequestsAreLeftOut()
        ' Only requests 7 and 1 are expected. Request 7, "Closed - reopened", stays listed, so a
        ' status that merely starts with "Closed" does not exclude a row. Request 6 is open but
        ' assigned to another user, so it is left out.
        Behind(NewDatabase(Request(1, "Open"), Request(2, "Closed"), Request(3, "On Hold"), Request(4, "Rejected"),
                           Request(5, "Reject by QA"), Request(6, "Open", "someone else"), Request(7, "Closed - reopened")))
        Assert.Equal({"0007 Request 7", "0001 Request 1"}, Listed())
    End Sub

    <Fact>
    Public Sub ListShowsIdsTitlesAndTheDatabaseInItsStatusBar()
        Dim file = NewDatabase(Request(7, "Open"), Request(12, "Open"))
        Behind(file)
        ToDoForm.cmdCancel.PerformClick()
        Assert.Null(ToDoForm)
        main.MenuTodo.PerformClick()
        Assert.True(ToDoForm.Visible)
        Assert.Equal({"0012 Request 12", "0007 Request 7"}, Listed())
        ' The status bar text is "Access:" plus the file name, and its tooltip holds the full
        ' path.
        Assert.Equal("Access:dalnono.mdb", ToDoForm.StbDatabase.Text)
        Assert.Equal(file, ToDoForm.StbDatabase.ToolTipText)
    End Sub

    <Fact>
    Public Sub DoubleClickStartsTheStoredRequestProcessWithTheIdAndRefreshesWhenItExits()
        ' The script writes its first argument to a file named "opened", so the test can check
        ' that the id is passed padded, as "0002".
        Dim folder = RequestProgram("echo ""$1"" > ""$folder/opened""")
        Dim database = NewDatabase(Request(1, "Open"), Request(2, "Open"))
        Behind(database)
        ' Request 3 arrives after the load, and item 0 is request 2, the newest of the two loaded
        ' rows. The list reaches three items only through a refresh after the started process
        ' exits, which is what WaitFor checks.
        Execute(database, Request(3, "Open"))
        ToDoForm.ListView1.Items(0).Selected = True
        Invoke(ToDoForm, "ListView1_DoubleClick", Nothing, EventArgs.Empty)
        WaitFor(Function() ToDoForm.ListView1.Items.Count = 3)
        Assert.Equal("0002", File.ReadAllText(Path.Combine(folder, "opened")).Trim)
        Assert.Equal({"0003 Request 3", "0002 Request 2", "0001 Request 1"}, Listed())
    End Sub

    <Fact>
    Public Sub ARequestProgramEndingAfterItsListClosedRefreshesTheListOpenThen()
        ' The script loops until a file named "go" exists, so the process outlives the list that
        ' started it. That list is closed and reopened, request 2 is added, and only then is the
        ' script released; the reopened list must refresh when it ends.
        Dim folder = RequestProgram("while [ ! -e ""$folder/go"" ]; do sleep 0.1; done")
        Dim database = NewDatabase(Request(1, "Open"))
        Behind(database)
        ToDoForm.ListView1.Items(0).Selected = True
        Invoke(ToDoForm, "ListView1_DoubleClick", Nothing, EventArgs.Empty)
        ToDoForm.cmdCancel.PerformClick()
        main.MenuTodo.PerformClick()
        Execute(database, Request(2, "Open"))
        File.WriteAllText(Path.Combine(folder, "go"), String.Empty)
        WaitFor(Function() ToDoForm.ListView1.Items.Count = 2)
        Assert.Equal({"0002 Request 2", "0001 Request 1"}, Listed())
    End Sub

    <Fact>
    Public Sub RefreshFromTheListAndTheTrayShowsNewRequests()
        Dim file = NewDatabase(Request(1, "Open"))
        Behind(file)
        Execute(file, Request(2, "Open"))
        ' Both the list's Refresh button and the tray's Refresh item reload the rows. The tray one
        ' is also expected to update the count shown in the icon text.
        ToDoForm.cmdRefresh.PerformClick()
        Assert.Equal(2, ToDoForm.ListView1.Items.Count)
        Execute(file, Request(3, "Open"))
        main.MenuRefresh.PerformClick()
        Assert.Equal(3, ToDoForm.ListView1.Items.Count)
        Assert.Equal("ToDo: 3 requests", NotifyIcon2.Text)
    End Sub

    <Fact>
    Public Sub ExportWritesTheListToTheChosenXmlFile()
        Behind(NewDatabase(Request(1, "Open"), Request(2, "Open")))
        Dim target = Path.Combine(NewFolder(), "todo.xml")
        ' The first answer picks target in the save dialog and the second dismisses the message.
        ' Seen(1) is the confirmation text, which holds the full path.
        Using answers As New Dialogs(Dialogs.ChooseFile(target), DialogResult.OK)
            ToDoForm.cmdExport.PerformClick()
            Assert.Equal("Your todo list has been saved to: " & target, answers.Seen(1))
        End Using
        Dim exported As New DataSet
        ' The exported XML reads back as a table tbl_todo, with its ids in the list's newest-first
        ' order.
        exported.ReadXml(target)
        Assert.Equal({"2", "1"}, exported.Tables("tbl_todo").Rows.Cast(Of DataRow).Select(Function(row) CStr(row("id"))))
    End Sub

    <Fact>
    Public Sub NewRequestStartsTheNewRequestProgram()
        Behind(NewDatabase())
        ' Set in this process before the click, so the started NewRequest.exe inherits it.
        Environment.SetEnvironmentVariable("MONO_PATH", BinFolder)
        Using answers As New Dialogs()
            main.MenuNewRequest.PerformClick()
            Assert.Empty(answers.Seen)
        End Using
        ' Waits for a NewRequest.exe child, then looks again 3 seconds later. The same single
        ' process must still be there, so it did not exit at once and no second one was started.
        ' The processes are killed before the asserts, so a failing test leaves none running.
        WaitFor(Function() Children("NewRequest.exe").Count > 0)
        Dim started = Children("NewRequest.exe")
        Threading.Thread.Sleep(3000)
        Dim running = Children("NewRequest.exe")
        For Each id As Integer In started
            Process.GetProcessById(id).Kill()
        Next
        Assert.Single(started)
        Assert.Equal(started, running)
    End Sub

    <Fact>
    Public Sub ConnectionItemOfTheTrayMenuSwitchesToTheChosenDatabase()
        ' The second database gets its own attachment folder in TBL_GLOBALS. Three dialogs are
        ' expected in turn: the connection form, the file chooser and a final OK.
        Dim second = NewDatabase(Request(5, "Open"), Request(6, "Open"), "UPDATE TBL_GLOBALS SET AttributeValue = '" & NewFolder() & "' WHERE AttributeName = 'Attachment'")
        Behind(NewDatabase(Request(1, "Open")))
        Assert.Contains(main.MenuConnection, main.NotifyMenu.MenuItems.Cast(Of MenuItem))
        Using answers As New Dialogs(chooseFileDatabase, Dialogs.ChooseFile(second), DialogResult.OK)
            main.MenuConnection.PerformClick()
            Assert.Equal(3, answers.Seen.Count)
        End Using
        Assert.Equal({"0006 Request 6", "0005 Request 5"}, Listed())
        Assert.Equal(second, ToDoForm.StbDatabase.ToolTipText)
        ' A single open frmTodo after the switch shows that the old list was reused or replaced,
        ' not joined by a second one.
        Assert.Single(Application.OpenForms.OfType(Of frmTodo))
    End Sub

    <Fact>
    Public Sub TheFirstConnectionShowsTheListAndStartsThePoll()
        Dim file = NewDatabase(Request(1, "Open"))
        ' The test starts with no database. The first chosen connection must enable both the timer
        ' and the To-do item and show the list.
        Behind(String.Empty)
        Using answers As New Dialogs(chooseFileDatabase, Dialogs.ChooseFile(file), DialogResult.OK)
            main.MenuConnection.PerformClick()
        End Using
        Assert.True(main.Timer1.Enabled And main.MenuTodo.Enabled)
        Assert.True(ToDoForm.Visible)
        Assert.Equal({"0001 Request 1"}, Listed())
    End Sub

    <Fact>
    Public Sub ExitClosesTheListAndTheProgram()
        Behind(NewDatabase(Request(1, "Open")))
        Dim list = ToDoForm
        ' Reading Handle creates the window handle, so the exit runs against a real window.
        Assert.NotEqual(IntPtr.Zero, main.Handle)
        main.MenuExit.PerformClick()
        Assert.True(list.IsDisposed)
        Assert.True(main.IsDisposed)
    End Sub

End Class
