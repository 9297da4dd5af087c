Imports System.IO
Imports DorneZo.DALNONO.FastTrack.Browser

''' <summary>
''' The Fast Track Browser: the view tree and its filters, the request actions and the
''' request report, driven behind the licence check on a database made from the schema.
''' </summary>
Public Class BrowserTests
    Implements IDisposable

    ''' <summary>
    ''' Login name: requests default to it as assignee, and the Inbox lists requests assigned to it.
    ''' </summary>
    Private ReadOnly user As String = Environment.UserName
    ''' <summary>
    ''' Behind replaces this on every call, and Dispose frees only the form it last built.
    ''' </summary>
    Private form As frmcmw

    ''' <summary>Two active projects (and an inactive one) beside 'Default', with their lists and requests.</summary>
    Private ReadOnly Standing() As String = {
        "INSERT INTO TBL_PROJECT VALUES ('Apollo', 1), ('Hermes', 1), ('Zeus', 0)",
        "INSERT INTO TBL_CHANGE_TYPE VALUES ('Apollo', 'Bug', 1), ('Apollo', 'Feature', 1), ('Default', 'Task', 1)",
        "INSERT INTO TBL_STATUS VALUES ('Apollo', 'Bug', 'Raised', 1, '', ''), ('Apollo', 'Bug', 'Fixed', 2, '', ''), ('Default', 'Feature', 'Raised', 1, '', ''), ('Default', 'Task', 'Open', 1, '', '')",
        "INSERT INTO TBL_RELEASE VALUES ('Apollo', '1.0', 'First', 1), ('Apollo', '2.0', 'Second', 1), ('Apollo', '0.9', 'Beta', 0)",
        "INSERT INTO TBL_SEVERITY VALUES ('Default', 'High', 1), ('Default', 'Low', 1)",
        "INSERT INTO TBL_PHASE VALUES ('Default', 'Design', 1)",
        "INSERT INTO TBL_COMPONENT VALUES ('Apollo', 'Engine', 1)",
        "INSERT INTO TBL_PLATFORM VALUES ('Default', 'Linux', 1)",
        "INSERT INTO TBL_STAFF VALUES ('Default', 'boss', 'The Boss', 'Administrator', '', 1)"}

    Public Sub New()
        ' xUnit builds a new instance of the class for each test, so Setup runs once before every
        ' test.
        Setup()
        ' The programs started from the test host's folder find their libraries in bin/.
        Environment.SetEnvironmentVariable("MONO_PATH", BinFolder)
        ' The programs the browser starts are looked up in stubs/bin before the usual PATH.
        Environment.SetEnvironmentVariable("PATH", Path.Combine(RootFolder, "stubs", "bin") & ":" & Environment.GetEnvironmentVariable("PATH"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If form IsNot Nothing Then form.Dispose()
    End Sub

    Private Function Request(ByVal id As Integer, ByVal type As String, ByVal status As String, Optional ByVal assignee As String = Nothing, Optional ByVal release As String = "2.0", Optional ByVal severity As String = "Low", Optional ByVal project As String = "Apollo") As String
        ' Everything but the id, type and status has a default: the login name as assignee,
        ' release 2.0, severity Low and project Apollo. For example, Request(3, "Bug",
        ' "Raised-Hold") inserts request 3 into Apollo with title "Request 3".
        Return String.Format("INSERT INTO TBL_CHANGE (ID, Project, Type, Status, Assignee, TargetRelease, Severity, Phase, Component, Platform, Title, Description) VALUES ({0}, '{6}', '{1}', '{2}', '{3}', '{4}', '{5}', 'Design', 'Engine', 'Linux', 'Request {0}', 'About {0}')", id, type, status, If(assignee, user), release, severity, project)
    End Function

    Private Function Requests() As String()
        ' The seven requests cover each view's rule: 1 is the user's raised Bug; 2 is Closed; 3 is
        ' held; 4 is a rejected Feature; 5 belongs to someone else; 6 is in Hermes; 7 is the
        ' user's Fixed Bug.
        Return Standing.Concat({Request(1, "Bug", "Raised", release:="1.0", severity:="High"), Request(2, "Bug", "Closed", release:="1.0", severity:="High"),
                                Request(3, "Bug", "Raised-Hold"), Request(4, "Feature", "Raised-Rejected"), Request(5, "Feature", "Raised", "someone else"),
                                Request(6, "Task", "Open", project:="Hermes"), Request(7, "Bug", "Fixed")}).ToArray
    End Function

    ''' <summary>
    ''' What dalnono_Load sets up around its licence check for the stored database and project,
    ''' then the routines that follow the check.
    ''' </summary>
    Private Function Behind(ByVal file As String, Optional ByVal project As String = "Apollo") As frmcmw
        UseDatabase(file)
        ResTxt = Resources.ResourceManager.CreateFileBasedResourceManager("dalnono", Path.Combine(Application.StartupPath, "Resources"), Nothing)
        DalnonoLib = New DorneZo.General.dalnonoLibrary
        form = New frmcmw
        ' Load runs as the form is shown, with its controls' handles made.
        For Each control As Control In {form, form.lvRequests, form.StandardViews}
            Assert.NotEqual(IntPtr.Zero, control.Handle)
        Next
        ' Stored settings are read before the profile is built and the layout configured.
        Invoke(form, "ReadRegistrySettings")
        UserProfile = New DorneZo.General.dalnonoUserSettings(Application.ProductVersion)
        ' The chosen project replaces the stored one before the requests and project objects are
        ' built from it.
        UserProfile.Project = project
        Invoke(form, "FormStatus", True)
        UserProfile.Refresh()
        DalnonoRequests = New DorneZo.General.MaintainRequest(UserProfile.Project, UserProfile.Connection)
        DalnonoProject = New DorneZo.General.DALNONOProject(UserProfile.Project, UserProfile.Connection, user)
        Dim process As String = String.Empty
        UserProfile.RegistryRead(process, "DALNONO", "RequestProcess", "WorkflowRequest.exe")
        ' The stored editor (default WorkflowRequest.exe) is written into the form's private
        ' RequestProcess field by reflection.
        GetType(frmcmw).GetField("RequestProcess", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(form, process)
        Invoke(form, "ConfigureLayout")
        Invoke(form, "PopulateListView")
        ' The status bar's item count starts from the loaded requests.
        Invoke(form, "UpdateItemStatus", DalnonoRequests.dvRequests.Count)
        ' The tree is built and expanded after the list is populated. The stored project's Inbox
        ' ends up selected, as the start test asserts.
        BuildTree(form.StandardViews)
        ExpandTree(form.StandardViews)
        Return form
    End Function

    Private Function Listed() As String()
        ' Requests are listed as four-digit ids, newest first in the views below.
        Return form.lvRequests.Items.Cast(Of ListViewItem).Select(Function(item) item.Text).ToArray
    End Function

    Private Function Node(ByVal ParamArray path() As String) As TreeNode
        ' The walk starts at the root "$/DALNONO", so an empty path returns the root. First throws
        ' if any step is missing.
        Dim found As TreeNode = form.StandardViews.Nodes(0)
        For Each text As String In path
            found = found.Nodes.Cast(Of TreeNode).First(Function(child) child.Text = text)
        Next
        Return found
    End Function

    Private Sub SelectView(ByVal ParamArray path() As String)
        form.StandardViews.SelectedNode = Node(path)
    End Sub

    Private Sub SelectRequests(ByVal ParamArray ids() As String)
        ' Items are selected in list order, not argument order. With no ids, nothing is selected.
        form.lvRequests.SelectedItems.Clear()
        For Each item As ListViewItem In form.lvRequests.Items
            item.Selected = ids.Contains(item.Text)
        Next
    End Sub

    ''' <summary>Types a note into frmNotes and accepts it.</summary>
    Private Function Note(ByVal text As String) As Action(Of Form)
        Return Sub(dialog)
                   DirectCast(dialog, DorneZo.General.frmNotes).txtNote.Text = text
                   DirectCast(dialog, DorneZo.General.frmNotes).cmdAccept.PerformClick()
               End Sub
    End Function

    ''' <summary>Waits for the program to be started and ends it; answers its command line.</summary>
    Private Function Started(ByVal program As String) As String
        ' Children and WaitFor wait until at least one process for the program exists.
        WaitFor(Function() Children(program).Count > 0)
        Dim ids = Children(program)
        Dim command As String = String.Empty
        For Each id As Integer In ids
            ' /proc separates arguments with NUL characters, which become spaces, so the command
            ' line ends with a space.
            command = File.ReadAllText("/proc/" & id & "/cmdline").Replace(ChrW(0), " ")
            Process.GetProcessById(id).Kill()
        Next
        ' Every matching process is killed before the count is checked, so none is left running if
        ' this assert fails.
        Assert.Single(ids)
        Return command
    End Function

    <Fact>
    Public Sub StartShowsTheActiveProjectsWithTheirViewsAndSelectsTheStoredInbox()
        Behind(NewDatabase(Requests), "Hermes")
        Dim root As TreeNode = form.StandardViews.Nodes(0)
        Assert.Equal("$/DALNONO", root.Text)
        ' Zeus is inactive and missing from the tree.
        Assert.Equal({"Default", "Apollo", "Hermes"}, root.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        Assert.Equal({"Inbox", "Type", "TargetRelease", "Severity", "Phase", "Component", "Platform"}, Node("Apollo").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        Assert.Equal({"Bug", "Feature"}, Node("Apollo", "Type").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        ' The held and rejected folders come first, then the type's states in sequence.
        Assert.Equal({"Held Requests", "Rejected Requests", "Raised", "Fixed"}, Node("Apollo", "Type", "Bug", "Status").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        ' Apollo defines no Feature workflow, yet its Status folder lists 'Raised', the state
        ' defined under Default.
        Assert.Equal({"Held Requests", "Rejected Requests", "Raised"}, Node("Apollo", "Type", "Feature", "Status").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        ' Release 0.9 is inactive and is not listed.
        Assert.Equal({"1.0", "2.0"}, Node("Apollo", "TargetRelease").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        Assert.Equal({"Task"}, Node("Hermes", "Type").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        Assert.Same(Node("Hermes", "Inbox"), form.StandardViews.SelectedNode)
        ' The Hermes inbox holds only request 6.
        Assert.Equal({"0006"}, Listed())
        Assert.Equal("Inbox", form.lblView.Text)
        Assert.Equal("1 Item", form.Items.Text)
        Assert.Equal("DB: Access:dalnono.mdb", form.DB.Text)
    End Sub

    <Fact>
    Public Sub EachViewFiltersTheListAsItsRuleSays()
        Behind(NewDatabase(Requests))
        ' With no project passed, Behind opens Apollo. Its inbox holds the user's open requests: 2
        ' is Closed, 3 held, 4 rejected and 5 someone else's.
        Assert.Equal({"0007", "0001"}, Listed())
        Dim views As New Dictionary(Of String(), String()) From {
            {{"Apollo", "Inbox"}, {"0007", "0001"}},
            {{"Apollo"}, {"0007", "0005", "0004", "0003", "0002", "0001"}},
            {{"Apollo", "Type", "Bug"}, {"0007", "0003", "0001"}},
            {{"Apollo", "Type", "Bug", "Status", "Raised"}, {"0001"}},
            {{"Apollo", "Type", "Bug", "Status", "Held Requests"}, {"0003"}},
            {{"Apollo", "Type", "Feature", "Status", "Rejected Requests"}, {"0004"}},
            {{"Apollo", "Type", "Feature", "Status", "Held Requests"}, {}},
            {{"Apollo", "TargetRelease", "1.0"}, {"0002", "0001"}},
            {{"Apollo", "Severity", "High"}, {"0001"}},
            {{"Apollo", "Component", "Engine"}, {"0007", "0005", "0004", "0003", "0001"}},
            {{"Hermes", "Type", "Task"}, {"0006"}}}
        For Each view In views
            SelectView(view.Key)
            Assert.Equal(view.Value, Listed())
            Assert.Equal(view.Key.Last, form.lblView.Text)
            ' The count is singular for one request and plural otherwise, including "0 Items" for
            ' an empty view.
            Assert.Equal(view.Value.Length & If(view.Value.Length = 1, " Item", " Items"), form.Items.Text)
        Next
        ' Folders are no views: the list stays as it was.
        SelectView("Apollo", "Type", "Bug", "Status")
        ' The list still shows the last view in the table, the Hermes Task view.
        Assert.Equal({"0006"}, Listed())
    End Sub

    <Fact>
    Public Sub AProjectNamedWithAnApostropheGetsItsViews()
        ' Quotes are doubled in the seeding SQL. Request passes the project into its format string
        ' as given, so it must be doubled too.
        Behind(NewDatabase(Standing.Concat({"INSERT INTO TBL_PROJECT VALUES ('O''Neil', 1)", "INSERT INTO TBL_CHANGE_TYPE VALUES ('O''Neil', 'Chore', 1)",
                                            "INSERT INTO TBL_RELEASE VALUES ('O''Neil', '3.0', 'Third', 1)", Request(8, "Chore", "Open", project:="O''Neil")}).ToArray))
        Assert.Equal({"Chore"}, Node("O'Neil", "Type").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        Assert.Equal({"3.0"}, Node("O'Neil", "TargetRelease").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        Using answers As New Dialogs()
            SelectView("O'Neil", "Type", "Chore")
            ' An empty Seen shows that selecting the view raised no message box.
            Assert.Empty(answers.Seen)
        End Using
        Assert.Equal({"0008"}, Listed())
    End Sub

    <Fact>
    Public Sub PreviewShowsTheDescriptionThePaneTogglesAndResizesAndColumnsSort()
        Behind(NewDatabase(Requests))
        SelectRequests("0001")
        ' The preview shows the title and description lines joined with CRLF.
        Assert.Equal("Title: Request 1" & vbCrLf & "Description: " & vbCrLf & "About 1", form.Preview.Text)
        form.PanelPreviewPane.Height = 150
        Invoke(form, "ToolBar1_ButtonClick", Nothing, New ToolBarButtonClickEventArgs(form.btnPreviewPane))
        ' The first click collapses the pane to zero, and the second restores the height it had
        ' before.
        Assert.Equal(0, form.PanelPreviewPane.Height)
        Invoke(form, "ToolBar1_ButtonClick", Nothing, New ToolBarButtonClickEventArgs(form.btnPreviewPane))
        Assert.Equal(150, form.PanelPreviewPane.Height)
        SelectView("Apollo")
        Dim statuses As Func(Of String()) = Function() form.lvRequests.Items.Cast(Of ListViewItem).Select(Function(item) item.SubItems(form.colStatus.Index).Text).ToArray
        Invoke(form, "lvRequests_ColumnClick", Nothing, New ColumnClickEventArgs(form.colStatus.Index))
        ' The first click sorts the status column ascending, and a second click on it reverses the
        ' order.
        Assert.Equal({"Closed", "Fixed", "Raised", "Raised", "Raised-Hold", "Raised-Rejected"}, statuses())
        Invoke(form, "lvRequests_ColumnClick", Nothing, New ColumnClickEventArgs(form.colStatus.Index))
        Assert.Equal({"Raised-Rejected", "Raised-Hold", "Raised", "Raised", "Fixed", "Closed"}, statuses())
    End Sub

    <Fact>
    Public Sub OpenStartsTheChosenEditorWithTheIdAndRefreshesWhenItExits()
        Dim file = NewDatabase(Requests)
        Behind(file)
        ' The chosen editor is written to the registry as RequestProcess.
        form.MenuSimpleRequest.PerformClick()
        Dim stored As String = String.Empty
        DalnonoLib.RegistryRead(stored, "DALNONO", "RequestProcess", String.Empty)
        Assert.Equal("SimpleRequest.exe", stored)
        SelectRequests("0007")
        ' The change is only in the database, so request 7 stays listed until the refresh that
        ' follows the editor's exit.
        Execute(file, "UPDATE TBL_CHANGE SET Assignee = 'someone else' WHERE ID = 7")
        Using answers As New Dialogs()
            form.MenuOpen.PerformClick()
            ' The editor gets the request id without padding.
            Assert.EndsWith("SimpleRequest.exe 7 ", Started("SimpleRequest.exe"))
            ' The refresh waits for the form's own thread.
            Threading.Thread.Sleep(2000)
            Assert.Equal(2, form.lvRequests.Items.Count)
            WaitFor(Function() form.lvRequests.Items.Count = 1)
            Assert.Empty(answers.Seen)
        End Using
        Assert.Equal({"0001"}, Listed())
        form.MenuWorkflowRequest.PerformClick()
        Execute(file, "UPDATE TBL_CHANGE SET Assignee = '" & user & "' WHERE ID = 7")
        ' After the refresh only 0001 is listed, so the double click opens request 1 in the
        ' workflow editor.
        Invoke(form, "lvRequests_DoubleClick", Nothing, EventArgs.Empty)
        Assert.EndsWith("WorkflowRequest.exe 1 ", Started("WorkflowRequest.exe"))
        ' Request 7 is the user's again, and the refresh after the exit brings it back.
        WaitFor(Function() form.lvRequests.Items.Count = 2)
        Assert.Equal({"0007", "0001"}, Listed())
    End Sub

    <Fact>
    Public Sub NewStartsNewRequestAndRefreshesWhenItExits()
        Dim file = NewDatabase(Requests)
        Behind(file)
        ' Request 8 is the user's raised Bug, so the refresh after NewRequest exits adds it to the
        ' inbox.
        Execute(file, Request(8, "Bug", "Raised"))
        Using answers As New Dialogs()
            form.MenuNew.PerformClick()
            Started("NewRequest.exe")
            Threading.Thread.Sleep(2000)
            Assert.Equal(2, form.lvRequests.Items.Count)
            WaitFor(Function() form.lvRequests.Items.Count = 3)
            Assert.Empty(answers.Seen)
        End Using
        Assert.Equal({"0008", "0007", "0001"}, Listed())
    End Sub

    <Fact>
    Public Sub PrintShowsTheReportOfExactlyTheSelectedRequests()
        Behind(NewDatabase(Requests))
        SelectView("Apollo")
        SelectRequests("0001", "0004", "0007")
        Dim shown As New List(Of String)
        Dim readReport As Action(Of Form) = Sub(report)
                                                Try
                                                    ' Errors are recorded into the list instead of
                                                    ' thrown, and the report is closed either way, so a
                                                    ' failure still shows in the final assert.
                                                    Dim viewer = DirectCast(report, frmRequestReport).CrystalReportViewer1
                                                    shown.Add(report.Text)
                                                    shown.AddRange(DirectCast(viewer.Grid.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(row) CStr(row("ID"))))
                                                Catch ex As Exception
                                                    shown.Add(ex.ToString)
                                                End Try
                                                report.Close()
                                            End Sub
        Using answers As New Dialogs(readReport)
            Invoke(form, "ToolBar1_ButtonClick", Nothing, New ToolBarButtonClickEventArgs(form.btnPreview))
        End Using
        ' The report holds exactly the three selected requests, in ascending id.
        Assert.Equal({"Request Report", "1", "4", "7"}, shown)
    End Sub

    <Fact>
    Public Sub HoldRejectProgressCommentAndAssignAreSavedToTheRequests()
        Dim file = NewDatabase(Requests)
        Behind(file)
        SelectView("Apollo")
        ' Notes answer the dialogs in order: hold 1, reject 5, then progress for 1, 3 and 4, then
        ' comments for 7 and 2.
        Using answers As New Dialogs(Note("Waiting"), Note("Not needed"), Note("Resumed"), Note("Back again"), Note("Released"), Note("Looked at it"), Note("Looked too"))
            SelectRequests("0001")
            form.MenuHold.PerformClick()
            SelectRequests("0005")
            form.MenuReject.PerformClick()
            ' Hold and reject both hand the request to the Administrator staff member.
            Assert.Equal({"Raised-Hold", "boss"}, Query(file, "SELECT Status, Assignee FROM TBL_CHANGE WHERE ID = 1").Rows(0).ItemArray)
            Assert.Equal({"Raised-Rejected", "boss"}, Query(file, "SELECT Status, Assignee FROM TBL_CHANGE WHERE ID = 5").Rows(0).ItemArray)
            ' No refresh between: Progress reads each request's status from the list.
            SelectRequests("0001", "0003", "0004")
            form.MenuProgress.PerformClick()
            SelectRequests("0007", "0002")
            ' Selection follows list order, so the comment for 7 is asked before the one for 2.
            form.MenuComment.PerformClick()
            Assert.Equal(7, answers.Seen.Count)
        End Using
        Dim rows = Query(file, "SELECT ID, Status, Assignee, Description FROM TBL_CHANGE WHERE ID IN (1, 3, 4, 7) ORDER BY ID").Rows
        Assert.Contains("Action Hold Request", CStr(rows(0)("Description")))
        Assert.Contains("Waiting", CStr(rows(0)("Description")))
        ' Progress returns held 1 and 3 and rejected 4 to Raised, each assigned to the
        ' Administrator.
        Assert.Equal({"Raised", "boss"}, {rows(0)("Status"), rows(0)("Assignee")})
        Assert.Equal({"Raised", "boss"}, {rows(1)("Status"), rows(1)("Assignee")})
        Assert.Equal({"Raised", "boss"}, {rows(2)("Status"), rows(2)("Assignee")})
        Assert.Contains("Action Unreject Request", CStr(rows(2)("Description")))
        ' The comment is appended at the end of the description between CRLFs.
        Assert.EndsWith(vbCrLf & "Looked at it" & vbCrLf, CStr(rows(3)("Description")))
        Assert.Contains("Looked too", CStr(Query(file, "SELECT Description FROM TBL_CHANGE WHERE ID = 2").Rows(0)(0)))
        Dim assignTo As Action(Of Form) = Sub(box)
                                              ' The assign box has a single text box and an accept
                                              ' button.
                                              box.Controls.OfType(Of TextBox).Single.Text = "carol"
                                              DirectCast(box.AcceptButton, Button).PerformClick()
                                          End Sub
        Using answers As New Dialogs(assignTo)
            SelectRequests("0002", "0007")
            form.MenuAssignUser.PerformClick()
        End Using
        rows = Query(file, "SELECT Assignee, Description FROM TBL_CHANGE WHERE ID IN (2, 7) ORDER BY ID").Rows
        Assert.Equal({"carol", "carol"}, {rows(0)(0), rows(1)(0)})
        ' The list shows the new assignee without a refresh.
        Assert.Equal({"carol", "carol"}, form.lvRequests.Items.Cast(Of ListViewItem).Where(Function(item) {"0002", "0007"}.Contains(item.Text)).Select(Function(item) item.SubItems(form.colAssignee.Index).Text))
        ' The history records the action with the request's current status.
        Assert.Contains("Action Assign User" & vbCrLf & "Status Fixed", CStr(rows(1)(1)))
    End Sub

    <Fact>
    Public Sub RequestActionsAskForASelectionOrLeaveTheRequestWhenCancelled()
        Dim file = NewDatabase(Requests)
        Behind(file)
        SelectView("Apollo")
        ' OK answers the no-selection message, and Cancel closes the note dialog for the hold.
        Using answers As New Dialogs(DialogResult.OK, DialogResult.Cancel)
            SelectRequests()
            form.MenuAssignUser.PerformClick()
            Assert.Equal("Please select one or more requests and try again.", answers.Seen(0))
            SelectRequests("0001")
            form.MenuHold.PerformClick()
            Assert.Equal(2, answers.Seen.Count)
        End Using
        ' Cancelling the note leaves the request unchanged.
        Assert.Equal("Raised", Query(file, "SELECT Status FROM TBL_CHANGE WHERE ID = 1").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub RefreshAndANewConnectionReloadTheList()
        Dim file = NewDatabase(Requests)
        Behind(file)
        Execute(file, Request(9, "Bug", "Raised"))
        ' Refresh re-reads the database, so the inserted request 9 appears at the top.
        form.MenuRefresh.PerformClick()
        Assert.Equal({"0009", "0007", "0001"}, Listed())
        Dim second = NewDatabase(Standing.Concat({Request(20, "Bug", "Raised")}).ToArray)
        ' The connection dialog chooses the file-based database and closes. The chooser answer
        ' then picks the second file, and OK answers the box that follows.
        Dim chooseFileDatabase As Action(Of Form) = Sub(connection)
                                                        Invoke(connection, "MenuAccess_Click", Nothing, EventArgs.Empty)
                                                        connection.Close()
                                                    End Sub
        Using answers As New Dialogs(chooseFileDatabase, Dialogs.ChooseFile(second), DialogResult.OK)
            form.MenuConnection.PerformClick()
        End Using
        ' Request 20 is the user's raised Apollo Bug, so it alone fills the inbox of the new
        ' database.
        Assert.Equal({"0020"}, Listed())
        Assert.Equal(second, form.DB.ToolTipText)
    End Sub

    <Fact>
    Public Sub ToolsStartTheSiblingPrograms()
        Behind(NewDatabase(Requests))
        Using answers As New Dialogs()
            form.MenuLibraryIndex.PerformClick()
            Started("LibraryIndex.exe")
            form.MenuAdministration.PerformClick()
            ' Started kills each program before the next is launched.
            Started("Administration.exe")
            Invoke(form, "ToolBar1_ButtonClick", Nothing, New ToolBarButtonClickEventArgs(form.btnReporter))
            Started("DALNONOReporter.exe")
            form.MenuTodo.PerformClick()
            Started("ToDo.exe")
            Assert.Empty(answers.Seen)
        End Using
    End Sub

    <Fact>
    Public Sub HelpAboutAndWebLinksOpenAndExitSavesTheLayout()
        Behind(NewDatabase(Requests))
        Using answers As New Dialogs()
            form.MenuAbout.PerformClick()
            Dim about = Application.OpenForms.OfType(Of DorneZo.General.frmAbout).Single
            ' About opens without blocking, so it is still visible when the click returns.
            Assert.True(about.Visible)
            about.Close()
            For Each link In {form.MenuCMontheWeb, form.MenuCMUsingDALNONO, form.MenuSupport, form.menuCMStore}
                link.PerformClick()
            Next
            form.MenuContents.PerformClick()
            ' The web links and the help contents open without any message box.
            Assert.Empty(answers.Seen)
        End Using
        form.Width = 700
        form.PanelPreviewPane.Height = 120
        form.MenuExit.PerformClick()
        ' Exit disposes the form after storing the layout.
        Assert.True(form.IsDisposed)
        Dim saved As Integer
        ' The width is stored under FastTrackBrowser.
        DalnonoLib.RegistryRead(saved, "FastTrackBrowser", "Width", 1)
        Assert.Equal(700, saved)
        Dim again As New frmcmw
        Invoke(again, "ReadRegistrySettings")
        ' ConfigureLayout applies what ReadRegistrySettings read, restoring both the width and the
        ' preview height.
        Invoke(again, "ConfigureLayout")
        Assert.Equal(700, again.Width)
        Assert.Equal(120, again.PanelPreviewPane.Height)
        again.Dispose()
    End Sub

End Class
