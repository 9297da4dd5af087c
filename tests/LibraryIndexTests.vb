Imports System.IO
Imports System.Reflection
Imports DorneZo.General
Imports DorneZo.DALNONO.LibraryIndex

''' <summary>LibraryIndex.exe: the library index, its history search, shadow copies and import, behind the licence check.</summary>
Public Class LibraryIndexTests

    ''' <summary>
    ''' The staff row in Library uses this name, so the program's current user is the Administrator.
    ''' </summary>
    Private ReadOnly user As String = Environment.UserName
    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets its own folder and its own
    ''' record of opened targets.
    ''' </summary>
    Private ReadOnly tools As String = NewFolder()
    ''' <summary>
    ''' The script appends one line for each target it is given; Targets polls this file.
    ''' </summary>
    Private ReadOnly opened As String = Path.Combine(tools, "opened")
    ''' <summary>
    ''' Read once for the class, so each constructor prepends to the original PATH rather than to an
    ''' already extended one.
    ''' </summary>
    Private Shared ReadOnly basePath As String = Environment.GetEnvironmentVariable("PATH")

    Public Sub New()
        Setup()
        ' explorer.exe hands its target on to xdg-open: here a script that records it.
        File.WriteAllText(Path.Combine(tools, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$@"" >> " & opened & vbLf)
        ' The script must be executable before any test can run it; WaitForExit makes sure chmod
        ' has finished.
        Process.Start("chmod", "+x " & tools & "/xdg-open").WaitForExit()
        ' The recorder folder comes first so its script is found before any real one, then the
        ' stubs from the repository, then the original PATH.
        Environment.SetEnvironmentVariable("PATH", tools & ":" & Path.Combine(RootFolder, "stubs", "bin") & ":" & basePath)
    End Sub

    ''' <summary>Three files, their versions and a checkout of util.c; the user is an Administrator.</summary>
    Private Function Library(ParamArray more() As String) As String
        ' The Attachment setting points at a fresh folder; main.c has two versions, the newer one
        ' labelled, and util.c carries one lock.
        Dim rows As New List(Of String) From {
            "UPDATE TBL_GLOBALS SET AttributeValue = '" & NewFolder() & "' WHERE AttributeName = 'Attachment'",
            "INSERT INTO TBL_STAFF VALUES ('Default', '" & user & "', 'Me', 'Administrator', '', 1)",
            "INSERT INTO TBL_INDEX VALUES ('$/Apollo/main.c', 'alice', '2024-01-03 10:00:00', 'Main loop'), ('$/Apollo/util.c', 'bob', '2024-01-02 09:00:00', 'Helpers'), ('$/Zeus/readme.txt', 'carol', '2024-01-01 08:00:00', 'Notes')",
            "INSERT INTO TBL_LOG VALUES ('$/Apollo/main.c', 1, 'alice', '2024-01-01 10:00:00', '', 'First cut'), ('$/Apollo/main.c', 2, 'alice', '2024-01-03 10:00:00', 'R1', 'Main loop'), ('$/Apollo/util.c', 1, 'bob', '2024-01-02 09:00:00', '', 'Helpers'), ('$/Zeus/readme.txt', 1, 'carol', '2024-01-01 08:00:00', 'R1', 'Notes')",
            "INSERT INTO TBL_LOCK VALUES ('$/Apollo/util.c', 1, 'dave', '2024-01-04 11:00:00', '', 'Fixing')"}
        ' Extra rows run after the base rows, so a test can add to or change them.
        rows.AddRange(more)
        Return NewDatabase(rows.ToArray)
    End Function

    ''' <summary>
    ''' The form as Load leaves it after the licence check: the settings on the stored connection,
    ''' help, the project, the library access, then the index loaded on its first row.
    ''' </summary>
    Private Function Open(ByVal file As String) As frmMain
        ' The connection must be in the registry before the settings object below reads it.
        UseDatabase(file)
        Dim form As frmMain
        ' With no queued answers any modal dialog is cancelled, and the empty Seen at the end
        ' shows that none was raised.
        Using answers As New Dialogs
            form = New frmMain
            ' These calls repeat what Load does after its licence check, in that order; the
            ' project is built from UserProfile.Connection, so the settings must come first.
            declares.UserProfile = New dalnonoUserSettings(Application.ProductVersion)
            Invoke(form, "FormStatus", True)
            declares.DalnonoLib.SelectHelpNameSpace("taldaren.chm", form.dalnonoHelp, Application.StartupPath, declares.IsoName)
            declares.cmwproject = New DALNONOProject("Default", declares.UserProfile.Connection, user)
            Invoke(form, "ReadRegistrySettings")
            ' The private CmdbInterface is set before do_refresh, the first call here that loads
            ' the index.
            GetType(frmMain).GetField("CmdbInterface", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(form, New LibraryAccess)
            Invoke(form, "do_refresh")
            Invoke(form, "do_first")
            Invoke(form, "UpdateStatusBar")
            Assert.Empty(answers.Seen)
        End Using
        Return form
    End Function

    Private Function Column(ByVal list As ListView, ByVal index As Integer) As String()
        ' Returns one column's text for every row in display order; index 0 is the item's own
        ' text.
        Return list.Items.Cast(Of ListViewItem).Select(Function(item) item.SubItems(index).Text).ToArray
    End Function

    ''' <summary>
    ''' The opener runs in another process, so the file is polled for up to 10 seconds; at the
    ''' deadline File.ReadAllLines throws if nothing was ever written.
    ''' </summary>
    Private Function Targets(ByVal count As Integer) As String()
        Dim deadline As Date = Date.Now.AddSeconds(10)
        Do Until (File.Exists(opened) AndAlso File.ReadAllLines(opened).Length >= count) OrElse Date.Now > deadline
            Threading.Thread.Sleep(50)
        Loop
        Return File.ReadAllLines(opened)
    End Function

    <Fact>
    Public Sub StartLoadsTheIndexAndMovesThroughItWithHistoryAndLocks()
        Dim form = Open(Library())
        ' The status reads position, a dash, then the count of rows.
        Assert.Equal("1 - 3", form.stbItems.Text)
        Assert.Equal("$/Apollo/main.c", form.textSpec.Text)
        Assert.Equal("alice", form.textAuthor.Text)
        ' Versions are listed newest first, and column 3 holds the label.
        Assert.Equal({"2", "1"}, Column(form.Logs, 0))
        Assert.Equal({"R1", ""}, Column(form.Logs, 3))
        Assert.Empty(form.lvLocks.Items)
        Assert.Equal("Locks", form.TabLock.Text)
        Invoke(form, "MenuNext_Click", Nothing, EventArgs.Empty)
        Assert.Equal("$/Apollo/util.c", form.textSpec.Text)
        ' The Locks tab gets an asterisk while the current file has locks, and loses it on a file
        ' without any.
        Assert.Equal({"dave"}, Column(form.lvLocks, 1))
        Assert.Equal("Locks*", form.TabLock.Text)
        ' The toolbar handler is given the MoveLast button, the same as a click on it.
        Invoke(form, "ToolBar1_ButtonClick", form.ToolBar1, New ToolBarButtonClickEventArgs(form.MoveLast))
        Assert.Equal("3 - 3", form.stbItems.Text)
        Assert.Equal({"Notes"}, Column(form.Logs, 4))
        Assert.Equal("Locks", form.TabLock.Text)
        Invoke(form, "MenuPrevious_Click", Nothing, EventArgs.Empty)
        Assert.Equal("$/Apollo/util.c", form.textSpec.Text)
        Invoke(form, "MenuFirst_Click", Nothing, EventArgs.Empty)
        Assert.Equal("Main loop", form.textTitle.Text)
    End Sub

    <Fact>
    Public Sub FilterMatchesSpecUserOrCommentAndRefreshReloads()
        Dim file = Library()
        Dim form = Open(file)
        ' The Filter button must be pushed for the click to apply the filter; unpushing it and
        ' clicking again removes it.
        form.Filter.Pushed = True
        ' The first word matches two specs regardless of case; the second matches one user and the
        ' third one comment.
        For Each word In {"apollo", "carol", "help"}
            form.textFilter.Text = word
            Invoke(form, "ToolBar1_ButtonClick", form.ToolBar1, New ToolBarButtonClickEventArgs(form.Filter))
            ' Traced for "1 - 2": splitting on the dash gives "1 " and " 2", Integer.Parse accepts
            ' the surrounding spaces, and Last is 2.
            Assert.Equal(If(word = "apollo", 2, 1), form.stbItems.Text.Split("-"c).Select(AddressOf Integer.Parse).Last)
        Next
        ' The last filter, "help", left only the util.c row.
        Assert.Equal("$/Apollo/util.c", form.textSpec.Text)
        Assert.Equal({"Helpers"}, Column(form.Logs, 4))
        ' The row goes straight into the file; Refresh reloads with the filter still on, so its
        ' comment gives a second match.
        Execute(file, "INSERT INTO TBL_INDEX VALUES ('$/Zeus/new.txt', 'erin', '2024-01-05 08:00:00', 'More help')")
        Invoke(form, "MenuRefresh_Click", Nothing, EventArgs.Empty)
        Assert.Equal("1 - 2", form.stbItems.Text)
        form.Filter.Pushed = False
        Invoke(form, "ToolBar1_ButtonClick", form.ToolBar1, New ToolBarButtonClickEventArgs(form.Filter))
        ' Without the filter all four rows, the new one included, are back.
        Assert.Equal("1 - 4", form.stbItems.Text)
    End Sub

    <Fact>
    Public Sub HistorySearchFindsLogRowsByTheFourBoxesAndWarnsWhenAllAreEmpty()
        ' This log row has NULL label and comment, to show such values do not stop a match on the
        ' spec.
        Dim form = Open(Library("INSERT INTO TBL_LOG VALUES ('$/Zeus/todo.txt', 1, 'erin', '2024-01-05 08:00:00', NULL, NULL)"))
        Invoke(form, "MenuHistorySearch_Click", Nothing, EventArgs.Empty)
        ' The find window opens as an owned, non-modal form; Single also asserts there is only
        ' one.
        Dim find = DirectCast(form.OwnedForms.Single, frmFind)
        find.txtSpec.Text = "Apollo"
        find.txtUser.Text = "alice"
        find.txtComment.Text = "loop"
        find.txtLabel.Text = "R1"
        ' Only version 2 of main.c meets all four boxes at once, so the boxes are combined, not
        ' alternatives.
        Invoke(find, "cmdFind_Click", Nothing, EventArgs.Empty)
        Assert.Equal({"$/Apollo/main.c"}, Column(find.history, 0))
        Assert.Equal({"2"}, Column(find.history, 1))
        ' By spec alone: a version without label or comment is found too.
        find.txtSpec.Text = "Zeus"
        find.txtUser.Text = ""
        find.txtComment.Text = ""
        find.txtLabel.Text = ""
        Invoke(find, "cmdFind_Click", Nothing, EventArgs.Empty)
        Assert.Equal({"$/Zeus/todo.txt", "$/Zeus/readme.txt"}, Column(find.history, 0))
        Assert.Equal({"", "Notes"}, Column(find.history, 5))
        find.txtSpec.Text = ""
        find.txtLabel.Text = "R1"
        Invoke(find, "cmdFind_Click", Nothing, EventArgs.Empty)
        Assert.Equal({"$/Apollo/main.c", "$/Zeus/readme.txt"}, Column(find.history, 0))
        find.txtLabel.Text = ""
        ' With every box empty one message is shown, answered OK, and the result list is emptied.
        Using answers As New Dialogs(DialogResult.OK)
            Invoke(find, "cmdFind_Click", Nothing, EventArgs.Empty)
            Assert.Equal({"Please enter at least one search criterion."}, answers.Seen)
        End Using
        Assert.Empty(find.history.Items)
        find.Close()
    End Sub

    <Fact>
    Public Sub ShadowFolderIsStoredAndTheViewButtonOpensTheShadowCopy()
        Dim form = Open(Library())
        ' View stays off until a shadow folder is set and the current file has a copy in it.
        Assert.False(form.cmdView.Enabled)
        Dim shadow As String = NewFolder()
        Directory.CreateDirectory(Path.Combine(shadow, "Apollo"))
        File.WriteAllText(Path.Combine(shadow, "Apollo", "main.c"), "int main;")
        ' The path is set beforehand and the folder dialog is answered OK, so the handler stores
        ' this folder.
        form.FolderBrowserDialog1.SelectedPath = shadow
        Using New Dialogs(DialogResult.OK)
            Invoke(form, "MenuSetShadow_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.Equal(shadow, New dalnonoUserSettings("4").SSShadow)
        Assert.True(form.cmdView.Enabled)
        ' The target is the shadow folder joined with the spec below "$/"; backslashes are turned
        ' to slashes before comparing.
        Invoke(form, "btnView_Click", Nothing, EventArgs.Empty)
        Assert.Equal(Path.Combine(shadow, "Apollo", "main.c"), Targets(1).Single.Replace("\", "/"))
        Invoke(form, "MenuNext_Click", Nothing, EventArgs.Empty)
        ' util.c has no copy in the shadow folder, so View turns off again.
        Assert.False(form.cmdView.Enabled)
    End Sub

    <Fact>
    Public Sub ImportAsksForTheLoginOnceThenRunsTheLoaderAndReloads()
        ' Import is offered where SourceSafe is installed: its ProductDir, with the win32 folder below.
        Dim setup = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\VisualStudio\6.0\Setup")
        ' This key sits under LocalMachine, which Setup redirected to the temporary machine store;
        ' the Finally removes it so import is not offered in later tests.
        Dim productDir As String = NewFolder()
        Directory.CreateDirectory(Path.Combine(productDir, "win32"))
        setup.CreateSubKey("Microsoft Visual SourceSafe").SetValue("ProductDir", productDir)
        Try
            Import(Library())
        Finally
            setup.DeleteSubKeyTree("Microsoft Visual SourceSafe")
        End Try
    End Sub

    Private Sub Import(ByVal database As String)
        ' No SourceSafe login stored yet (another test may have stored one).
        Dim stored As New dalnonoUserSettings("4")
        ' Cleared through the registry before Open, so the first import has to ask for the login.
        stored.SSUserName = String.Empty
        stored.SSIni = String.Empty
        Dim form = Open(database)
        Assert.True(form.MenuStartImport.Enabled)
        Dim folder As String = NewFolder()
        Dim ini As String = Path.Combine(folder, "srcsafe.ini")
        File.WriteAllText(ini, String.Empty)
        ' Tab-separated lines beside the ini file; the later checks on wing.c show this is the
        ' data the import loads.
        File.WriteAllLines(Path.Combine(folder, "database.txt"), {"user" & vbTab & "admin" & vbTab & "secret",
            "version" & vbTab & "$/Hermes/wing.c" & vbTab & "1" & vbTab & "zoe" & vbTab & "2024-03-01 10:00:00" & vbTab & vbTab & "Wings"})
        ' Accept without the ini path first: the warning, then the login.
        Dim vss As DorneZo.DALNONO.LibraryIndex.frmVSSLogin = Nothing
        ' The first OK with no ini path raises the warning from inside the login dialog's loop,
        ' answered by the second queued OK; then the path is filled in and OK accepted.
        Dim login As Action(Of Form) = Sub(dialog)
                                           vss = DirectCast(dialog, DorneZo.DALNONO.LibraryIndex.frmVSSLogin)
                                           vss.txtUserName.Text = "admin"
                                           vss.txtPassword.Text = "secret"
                                           vss.cmdOK.PerformClick()
                                           vss.txtSSIni.Text = ini
                                           vss.cmdOK.PerformClick()
                                       End Sub
        Using answers As New Dialogs(login, DialogResult.OK)
            Invoke(form, "MenuStartImport_Click", Nothing, EventArgs.Empty)
            ' Only the login and the warning appear, so this first run stores the login and starts
            ' no import.
            Assert.Equal({"SourceSafe Login", "Please enter the path to the SourceSafe srcsafe.ini file and try again."}, answers.Seen)
        End Using
        Assert.True(vss.IsDisposed)
        Dim settings As New dalnonoUserSettings("4")
        Assert.Equal({"admin", "secret", ini}, {settings.SSUserName, settings.SSPassword, settings.SSIni})
        ' The loader replaces the tables; its exit reloads the index on the form's thread.
        Dim handle As IntPtr = form.Handle
        Dim threads As New List(Of Integer)
        ' Every spec change records its thread; one id equal to the test's thread shows the reload
        ' ran on the form's thread.
        AddHandler form.textSpec.TextChanged, Sub() threads.Add(Threading.Thread.CurrentThread.ManagedThreadId)
        Using answers As New Dialogs
            Invoke(form, "MenuStartImport_Click", Nothing, EventArgs.Empty)
            ' DoEvents runs the form's queued work while waiting, for up to 60 seconds.
            Dim deadline As Date = Date.Now.AddSeconds(60)
            Do Until form.stbItems.Text = "1 - 1" OrElse Date.Now > deadline
                Application.DoEvents()
                Threading.Thread.Sleep(50)
            Loop
            Assert.Empty(answers.Seen)
        End Using
        Assert.Equal("$/Hermes/wing.c", form.textSpec.Text)
        Assert.Equal({"Wings"}, Column(form.Logs, 4))
        Assert.Equal({Threading.Thread.CurrentThread.ManagedThreadId}, threads.Distinct)
    End Sub

    <Fact>
    Public Sub ChangingTheConnectionLoadsTheIndexOfTheNewDatabase()
        Dim other = NewDatabase("UPDATE TBL_GLOBALS SET AttributeValue = '" & NewFolder() & "' WHERE AttributeName = 'Attachment'",
                                "INSERT INTO TBL_INDEX VALUES ('$/Other/only.c', 'olga', '2024-02-01 10:00:00', 'Only one')")
        ' The answer for the connection dialog sets its private Server and Database, calls
        ' Verifying with the provider, whose message the queued OK closes, then closes the dialog.
        Dim choose As Func(Of String, Action(Of Form)) = Function(file) Sub(dialog)
                                                                            GetType(frmConnection).GetField("Server", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(dialog, "Access")
                                                                            GetType(frmConnection).GetField("Database", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(dialog, file)
                                                                            Invoke(dialog, "Verifying", "Microsoft.Jet.OLEDB.4.0")
                                                                            dialog.Close()
                                                                        End Sub
        ' Started with no connection, Load leaves the index empty and only File and Help on.
        UseDatabase(String.Empty)
        Dim form As New frmMain
        declares.UserProfile = New dalnonoUserSettings(Application.ProductVersion)
        Invoke(form, "FormStatus", False)
        ' Connects first to the three-file library and then to the other database; after each
        ' change the toolbar must be on and the count match that database.
        For Each file In {Library(), other}
            Using answers As New Dialogs(choose(file), DialogResult.OK)
                Invoke(form, "MenuDALNONOConnection_Click", Nothing, EventArgs.Empty)
                Assert.Equal({"Connection Manager", "The connection has been verified and saved."}, answers.Seen)
            End Using
            Assert.True(form.ToolBar1.Enabled)
            Assert.Equal(If(file = other, "1 - 1", "1 - 3"), form.stbItems.Text)
        Next
        Assert.Equal("1 - 1", form.stbItems.Text)
        Assert.Equal("$/Other/only.c", form.textSpec.Text)
        ' The status bar shows the server and only the file's name; the tooltip holds the full
        ' path.
        Assert.Equal("Access:dalnono.mdb", form.stbConnection.Text)
        Assert.Equal(other, form.stbConnection.ToolTipText)
    End Sub

    <Fact>
    Public Sub OpeningTheSourceSafeDatabaseStoresTheLoginEntered()
        Dim form = Open(Library())
        Dim login As Action(Of Form) = Sub(dialog)
                                           Dim vss = DirectCast(dialog, DorneZo.DALNONO.LibraryIndex.frmVSSLogin)
                                           vss.txtUserName.Text = "ann"
                                           vss.txtPassword.Text = "pw"
                                           vss.txtSSIni.Text = "/vss/srcsafe.ini"
                                           vss.cmdOK.PerformClick()
                                       End Sub
        Using New Dialogs(login)
            Invoke(form, "do_OpenSSDatabase")
        End Using
        Dim settings As New dalnonoUserSettings("4")
        Assert.Equal({"ann", "pw", "/vss/srcsafe.ini"}, {settings.SSUserName, settings.SSPassword, settings.SSIni})
    End Sub

    <Fact>
    Public Sub HelpAboutWebLinksAndExitSavingThePosition()
        Dim form = Open(Library())
        Assert.Equal(Path.Combine(Application.StartupPath, "help", "en", "taldaren.chm"), form.dalnonoHelp.HelpNamespace.Replace("\", "/"))
        ' The CHM viewer is Windows's: Mono answers Help.ShowHelp with a message of its own.
        Using answers As New Dialogs
            Invoke(form, "MenuContents_Click", Nothing, EventArgs.Empty)
            Invoke(form, "MenuAbout_Click", Nothing, EventArgs.Empty)
            ' Only the first sentence is compared, because the rest of the platform's message is
            ' its own.
            Assert.Equal({"The help viewer could not load."}, answers.Seen.Select(Function(text) text.Split("."c)(0) & "."))
        End Using
        ' About opens as a non-modal form, so it is closed here.
        Dim about As Form = Application.OpenForms.OfType(Of frmAbout).Single
        about.Close()
        ' Each web menu item sends one target to the opener; they are sorted before comparing
        ' because the order of the appended lines is not fixed.
        For Each item In {"MenuCMS", "MenuCmStore", "MenuSupport", "MenuCMUsingDALNONO"}
            Invoke(form, item & "_Click", Nothing, EventArgs.Empty)
        Next
        Assert.Equal({"http://www.productsite.example", "http://www.productsite.example/cm_cw/CM_DALNONO.htm", "http://www.productsite.example/prices.htm", "http://www.productsite.example/support.htm"}, Targets(4).OrderBy(Function(line) line))
        ' The handle is created so the bounds apply to a real window before Exit stores them.
        Dim handle As IntPtr = form.Handle
        form.SetBounds(40, 30, 700, 500)
        Invoke(form, "MenuExit_Click", Nothing, EventArgs.Empty)
        ' Closing the form posted a quit message: the next modal loop would end on it.
        AbsorbExit()
        Dim names() As String = {"Left", "Top", "Width", "Height"}
        Dim stored(3) As Integer
        For index As Integer = 0 To 3
            ' Reads back the four values from the LibraryIndex section; they must equal the bounds
            ' set before Exit.
            declares.DalnonoLib.RegistryRead(stored(index), "LibraryIndex", names(index), -1)
        Next
        Assert.Equal({40, 30, 700, 500}, stored)
    End Sub

End Class
