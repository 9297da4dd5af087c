Imports System.IO
Imports DorneZo.DALNONO.FastTrack.Administration

''' <summary>
''' Administration.exe: the tree and list of standing data, its edits and saves, the
''' properties dialogs, the workflow editor, export and import, and the settings, driven behind
''' the licence check on a database made from the schema with the login name as Administrator.
''' </summary>
Public Class AdministrationTests
    Implements IDisposable

    ''' <summary>
    ''' Login name the seeded Administrator row is keyed on; tests expect it back in staff rows,
    ''' assignee lists and the first properties dialog.
    ''' </summary>
    Private ReadOnly user As String = Environment.UserName
    ''' <summary>
    ''' Behind replaces this on every call, and Dispose frees only the form it last built.
    ''' </summary>
    Private form As frmAdministration

    Public Sub New()
        ' xUnit builds a new instance of the class for each test, so Setup runs once before every
        ' test.
        Setup()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If form IsNot Nothing Then form.Dispose()
    End Sub

    Private Function NewRepository(ParamArray rows() As String) As String
        ' The Administrator row for the login name always comes first, ahead of the caller's rows.
        ' For example, NewRepository("INSERT INTO TBL_PROJECT VALUES ('Apollo', 1)") passes two
        ' statements: the staff row, then the project. Without this row the status bar could not
        ' show the Administrator role.
        Return NewDatabase(New String() {"INSERT INTO TBL_STAFF VALUES ('Default', '" & user & "', 'Admin', 'Administrator', 'admin@example.org', 1)"}.Concat(rows).ToArray)
    End Function

    ''' <summary>
    ''' What frmConfiguration_Load sets up after its licence check for the stored database, through
    ''' the routines it calls.
    ''' </summary>
    Private Function Behind(ByVal file As String) As frmAdministration
        ' The database is stored before the settings object is built, because that object's
        ' Connection feeds the form's connection and the project object below.
        UseDatabase(file)
        ' Texts come from the file-based "dalnono" resources in the Resources folder under the
        ' startup path, held in the shared declares globals.
        declares.ResTxt = Resources.ResourceManager.CreateFileBasedResourceManager("dalnono", Path.Combine(Application.StartupPath, "Resources"), Nothing)
        declares.DalnonoLib = New DorneZo.General.dalnonoLibrary
        declares.UserProfile = New DorneZo.General.dalnonoUserSettings(Application.ProductVersion)
        form = New frmAdministration
        ' Reading Handle creates the window handles of the form and its list without showing the
        ' form, so selection and label edits work as they would on screen.
        Dim created As IntPtr() = {form.Handle, form.ListView1.Handle}
        form.OleDbConnection1.ConnectionString = declares.UserProfile.Connection
        ' The project object is built for the login name, so the role in the status bar comes from
        ' that staff row.
        declares.DalnonoProjects = New DorneZo.General.DALNONOProject(declares.UserProfile.Project, declares.UserProfile.Connection, user)
        ' ExpandTree has to follow LoadTree because it works on the nodes LoadTree adds.
        Invoke(form, "LoadTree")
        Invoke(form, "ExpandTree")
        ' Selecting the root fills the list with the projects. Every test starts from that list,
        ' as TheTreeShowsTheDatabaseItsProjectsAndTheirAttributes asserts.
        form.TreeView1.SelectedNode = form.TreeView1.Nodes(0)
        ' The workflow code and the form share the same status adapter.
        declares.DaWorkflow = form.DaStatus
        ' The help file is looked up under the startup path for declares.IsoName.
        ' HelpAboutAndTheWebLinksReachTheirStandIns expects help/en/cms.chm.
        declares.DalnonoLib.SelectHelpNameSpace("cms.chm", form.hlpcmw, Application.StartupPath, declares.IsoName)
        Invoke(form, "FormStatus", True)
        ' This fills the status bar, including the text "Role: Administrator".
        Invoke(form, "UpdateStatusBar")
        Return form
    End Function

    ''' <summary>
    ''' A Nothing project selects the root (the project list), and a Nothing view selects the
    ''' project node itself. First throws if no child has the text. Setting SelectedNode runs the
    ''' form's selection handlers, including the save prompt when changes are pending.
    ''' </summary>
    Private Sub SelectView(ByVal project As String, Optional ByVal view As String = Nothing)
        Dim node As TreeNode = form.TreeView1.Nodes(0)
        If project IsNot Nothing Then node = node.Nodes.Cast(Of TreeNode).First(Function(child) child.Text = project)
        If view IsNot Nothing Then node = node.Nodes.Cast(Of TreeNode).First(Function(child) child.Text = view)
        form.TreeView1.SelectedNode = node
    End Sub

    Private Function Item(ByVal text As String) As ListViewItem
        ' Returns the first item whose text matches and throws if there is none, so a failed
        ' rename or delete shows up here.
        Return form.ListView1.Items.Cast(Of ListViewItem).First(Function(entry) entry.Text = text)
    End Function

    Private Sub Choose(ByVal ParamArray texts() As String)
        ' Clearing first means only the named items end up selected. With no names, nothing is
        ' selected.
        form.ListView1.SelectedItems.Clear()
        For Each text As String In texts
            Item(text).Selected = True
        Next
    End Sub

    Private Function Listed() As String()
        Return form.ListView1.Items.Cast(Of ListViewItem).Select(Function(entry) entry.Text).ToArray
    End Function

    Private Function Projects() As String()
        Return form.TreeView1.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(node) node.Text).ToArray
    End Function

    Private Function Rows(ByVal file As String, ByVal sql As String) As String()
        ' Each row becomes its values joined with "|", and Convert.ToString turns DBNull into an
        ' empty string. For example, the row ('Zeta', False) gives "Zeta|False".
        Return Query(file, sql).Rows.Cast(Of DataRow).Select(Function(row) String.Join("|", row.ItemArray.Select(Function(value) Convert.ToString(value)))).ToArray
    End Function

    <Fact>
    Public Sub TheTreeShowsTheDatabaseItsProjectsAndTheirAttributes()
        ' The severity belongs to Apollo only, so the Severity view of Apollo lists just "High".
        Dim file As String = NewRepository("INSERT INTO TBL_PROJECT VALUES ('Apollo', 1)", "INSERT INTO TBL_SEVERITY VALUES ('Apollo', 'High', 1)")
        Behind(file)
        Dim root As TreeNode = form.TreeView1.Nodes(0)
        Assert.Equal("dalnono.mdb", root.Text)
        Assert.Equal({"Default", "Apollo"}, root.Nodes.Cast(Of TreeNode).Select(Function(node) node.Text).ToArray)
        ' The second child is Apollo, with its seven attribute views in this fixed order.
        Assert.Equal({"User", "Severity", "Phase", "Platform", "Component", "Release", "Request Type"}, root.Nodes(1).Nodes.Cast(Of TreeNode).Select(Function(node) node.Text).ToArray)
        Assert.Equal({"Default", "Apollo"}, Listed)
        Assert.Equal("Role: Administrator", form.stbRole.Text)
        SelectView("Apollo")
        ' Selecting a project lists its seven attribute views as entries.
        Assert.Equal(7, form.ListView1.Items.Count)
        SelectView("Apollo", "Severity")
        Assert.Equal({"High"}, Listed)
        Assert.Equal("Severity entries for project Apollo", form.lblCaption.Text)
    End Sub

    ''' <summary>
    ''' In each view: a new entry and an old one toggled together, one renamed (in case only, which
    ''' the table's keys ignore) and toggled, one deleted and the list saved; the table then holds
    ''' exactly what the list shows.
    ''' </summary>
    <Theory>
    <InlineData(Nothing, "TBL_PROJECT", "Project")>
    <InlineData("Request Type", "TBL_CHANGE_TYPE", "Type")>
    <InlineData("User", "TBL_STAFF", "Id")>
    <InlineData("Release", "TBL_RELEASE", "Release")>
    <InlineData("Severity", "TBL_SEVERITY", "Severity")>
    <InlineData("Phase", "TBL_PHASE", "Phase")>
    <InlineData("Component", "TBL_COMPONENT", "Component")>
    <InlineData("Platform", "TBL_PLATFORM", "Platform")>
    Public Sub EachViewCreatesRenamesDeletesAndTogglesEntriesAndSavesThem(ByVal view As String, ByVal table As String, ByVal column As String)
        ' Each table gets the three names with its own column layout. Staff rows carry project,
        ' id, name, role, e-mail and active; releases carry project, name, title and active; the
        ' remaining attribute tables carry project, value and active.
        Dim seed As New List(Of String)
        For Each name As String In {"Alpha", "Beta", "Delta"}
            Select Case table
                Case "TBL_PROJECT" : seed.Add("INSERT INTO TBL_PROJECT VALUES ('" & name & "', 1)")
                Case "TBL_STAFF" : seed.Add("INSERT INTO TBL_STAFF VALUES ('Default', '" & name & "', 'N', 'User', '', 1)")
                Case "TBL_RELEASE" : seed.Add("INSERT INTO TBL_RELEASE VALUES ('Default', '" & name & "', 'T', 1)")
                Case Else : seed.Add("INSERT INTO " & table & " VALUES ('Default', '" & name & "', 1)")
            End Select
        Next
        Dim file As String = NewRepository(seed.ToArray)
        Behind(file)
        If view IsNot Nothing Then SelectView("Default", view)
        ' New entries are named "New <view> 1", and the project list counts as "Project". For
        ' example, the Request Type view makes "New Request Type 1".
        Dim entry As String = "New " & If(view, "Project") & " 1"
        Invoke(form, "MenuNewEntry_Click", Nothing, EventArgs.Empty)
        ' New entries start inactive and the seeded Delta is active, so one toggle flips them to
        ' True and False respectively.
        Choose(entry, "Delta")
        Invoke(form, "MenuToggleStatus_Click", Nothing, EventArgs.Empty)
        Choose("Alpha")
        Invoke(form, "MenuRename_Click", Nothing, EventArgs.Empty)
        ' Setting the item's text stands in for the label typed after MenuRename starts the edit.
        Item("Alpha").Text = "ALPHA"
        Invoke(form, "MenuToggleStatus_Click", Nothing, EventArgs.Empty)
        Choose("Beta")
        Invoke(form, "MenuDelete_Click", Nothing, EventArgs.Empty)
        Invoke(form, "MenuSave_Click", Nothing, EventArgs.Empty)
        ' The Project table also holds Default and the Staff table the login row, both untouched
        ' and still active.
        Dim expected As New List(Of String) From {entry & "|True", "ALPHA|False", "Delta|False"}
        If table = "TBL_PROJECT" Then expected.Add("Default|True")
        If table = "TBL_STAFF" Then expected.Add(user & "|True")
        ' An ordinal sort puts upper-case "ALPHA" before "Delta" and "New …", the order the
        ' query's ORDER BY returns.
        expected.Sort(StringComparer.Ordinal)
        Assert.Equal(expected.ToArray, Rows(file, "SELECT " & column & ", Active FROM " & table & " ORDER BY " & column))
        Assert.Equal("Update(s) Saved", form.stbStatus.Text)
    End Sub

    <Fact>
    Public Sub ChangesAnsweredNoWhenLeavingAViewAreDiscarded()
        ' The only phase is deleted and then discarded, so both the list and the table must still
        ' show it.
        Dim file As String = NewRepository("INSERT INTO TBL_PHASE VALUES ('Default', 'Design', 1)")
        Behind(file)
        SelectView("Default", "Phase")
        Choose("Design")
        Invoke(form, "MenuDelete_Click", Nothing, EventArgs.Empty)
        ' The single No answers the save prompt raised when the selection moves. Seen records each
        ' message text in order.
        Using answers As New Dialogs(DialogResult.No)
            SelectView("Default", "Severity")
            Assert.Equal({"Do you wish to save changes made in this view?"}, answers.Seen)
        End Using
        ' Coming back reloads the view from the database, so the deletion is gone.
        SelectView("Default", "Phase")
        Assert.Equal({"Design"}, Listed)
        Assert.Equal({"Design"}, Rows(file, "SELECT Phase FROM TBL_PHASE"))
    End Sub

    <Fact>
    Public Sub LeavingTheProjectListWithAChangeAnsweredYesSavesItAndShowsNoError()
        ' One INSERT with two value tuples seeds both projects.
        Dim file As String = NewRepository("INSERT INTO TBL_PROJECT VALUES ('Apollo', 1), ('Zeta', 1)")
        Behind(file)
        Choose("Zeta")
        Invoke(form, "MenuToggleStatus_Click", Nothing, EventArgs.Empty)
        Assert.Equal("Update(s) Pending", form.stbStatus.Text)
        ' Yes answers the save prompt. The spare OK is never used, since Seen must hold only the
        ' prompt, which proves no error box followed the save.
        Using answers As New Dialogs(DialogResult.Yes, DialogResult.OK)
            SelectView("Apollo")
            Assert.Equal({"Do you wish to save changes made in this view?"}, answers.Seen)
        End Using
        Assert.Equal({"Zeta|False"}, Rows(file, "SELECT Project, Active FROM TBL_PROJECT WHERE Project = 'Zeta'"))
        ' Ordered, because only the tree's membership after the save is checked here.
        Assert.Equal({"Apollo", "Default", "Zeta"}, Projects.OrderBy(Function(name) name).ToArray)
        Assert.Equal(Projects.Length, Listed.Length)
    End Sub

    <Fact>
    Public Sub PropertiesDialogsEditTheSelectedUserReleaseAndEntryAndOpenTheWorkflow()
        Dim file As String = NewRepository("INSERT INTO TBL_RELEASE VALUES ('Default', 'R1', 'First', 1)", "INSERT INTO TBL_PLATFORM VALUES ('Default', 'Linux', 1)", "INSERT INTO TBL_CHANGE_TYPE VALUES ('Default', 'Bug', 1)")
        Behind(file)
        Dim opened As New List(Of String)
        ' The User view holds only the login row, which opens in the staff dialog.
        SelectView("Default", "User")
        Using New Dialogs(New Action(Of Form)(Sub(dialog)
                              Dim staff = DirectCast(dialog, frmStaffProperties)
                              opened.Add(staff.TextBox1.Text)
                              staff.TextBox1.Text = "ada"
                              staff.TextBox2.Text = "Ada"
                              staff.TextBox4.Text = "ada@example.org"
                              ' Apply writes the dialog's fields into the pending data, and the
                              ' save below commits them.
                              staff.cmdApply.PerformClick()
                          End Sub))
            Invoke(form, "MenuProperties_Click", Nothing, EventArgs.Empty)
        End Using
        Invoke(form, "MenuSave_Click", Nothing, EventArgs.Empty)
        ' Role is not in the dialog's edits, so it keeps Administrator.
        Assert.Equal({"ada|Ada|Administrator|ada@example.org"}, Rows(file, "SELECT Id, Name, Role, EMail FROM TBL_STAFF"))
        SelectView("Default", "Release")
        Using New Dialogs(New Action(Of Form)(Sub(dialog)
                              Dim release = DirectCast(dialog, frmReleaseProperties)
                              opened.Add(release.TextBox1.Text)
                              release.TextBox2.Text = "Second"
                              ' If Close already ended the dialog, Apply is skipped. The trailing
                              ' Cancel answers any box Close raises. Either way, the title must
                              ' end up stored as "Second".
                              release.cmdClose.PerformClick()
                              If release.DialogResult = DialogResult.None Then release.cmdApply.PerformClick()
                          End Sub), DialogResult.Cancel)
            Invoke(form, "MenuProperties_Click", Nothing, EventArgs.Empty)
        End Using
        Invoke(form, "MenuRename_Click", Nothing, EventArgs.Empty)
        Item("R1").Text = "R2"
        Invoke(form, "MenuSave_Click", Nothing, EventArgs.Empty)
        ' The dialog's title change and the later rename are both committed by the one save.
        Assert.Equal({"R2|Second"}, Rows(file, "SELECT Release, Title FROM TBL_RELEASE"))
        SelectView("Default", "Platform")
        Using New Dialogs(New Action(Of Form)(Sub(dialog)
                              Dim entry = DirectCast(dialog, frmProperties)
                              opened.Add(entry.Attribute.Text)
                              entry.Attribute.Text = "BSD"
                              entry.cmdApply.PerformClick()
                          End Sub))
            Invoke(form, "MenuProperties_Click", Nothing, EventArgs.Empty)
        End Using
        Invoke(form, "MenuSave_Click", Nothing, EventArgs.Empty)
        Assert.Equal({"BSD"}, Rows(file, "SELECT Platform FROM TBL_PLATFORM"))
        SelectView("Default", "Request Type")
        Using New Dialogs(New Action(Of Form)(Sub(dialog)
                              Dim workflow = DirectCast(dialog, frmWorkflow)
                              ' Request Type entries open the workflow editor for their project
                              ' and type rather than a properties dialog.
                              opened.Add(workflow.txtProject.Text & "/" & workflow.txtType.Text)
                              workflow.Close()
                          End Sub))
            Invoke(form, "MenuProperties_Click", Nothing, EventArgs.Empty)
        End Using
        ' The order of entries matches the order of the dialogs: staff id, release, platform, then
        ' project/type.
        Assert.Equal({user, "R1", "Linux", "Default/Bug"}, opened)
    End Sub

    <Fact>
    Public Sub ConfirmingAnEntrysOwnNameIsNoDuplicate()
        Behind(NewRepository("INSERT INTO TBL_PHASE VALUES ('Default', 'Design', 1), ('Default', 'Build', 1)"))
        SelectView("Default", "Phase")
        Choose("Design")
        ' The edit confirms the entry's current label, which ValidateLabel must not treat as a
        ' clash with itself.
        Dim edit As New LabelEditEventArgs(Item("Design").Index, "Design")
        Using answers As New Dialogs()
            Invoke(form, "ValidateLabel", form.ListView1, edit)
            form.Dispose()
            Assert.Empty(answers.Seen)
        End Using
        ' The edit stays accepted, and no box was shown.
        Assert.False(edit.CancelEdit)
    End Sub

    <Fact>
    Public Sub AFailedSaveOnClosingKeepsTheWindowOpen()
        Dim file As String = NewRepository("INSERT INTO TBL_PHASE VALUES ('Default', 'Design', 1), ('Default', 'Build', 1)")
        Behind(file)
        SelectView("Default", "Phase")
        Choose("Design")
        Using New Dialogs(New Action(Of Form)(Sub(dialog)
                              ' Renaming Design to the existing Build duplicates a key, so the
                              ' commit on closing fails.
                              DirectCast(dialog, frmProperties).Attribute.Text = "Build"
                              DirectCast(dialog, frmProperties).cmdApply.PerformClick()
                          End Sub))
            Invoke(form, "MenuProperties_Click", Nothing, EventArgs.Empty)
        End Using
        ' Yes answers the save prompt and OK the error box. The second message is the
        ' CommitChanges error.
        Using answers As New Dialogs(DialogResult.Yes, DialogResult.OK)
            form.Close()
            Assert.StartsWith("CommitChanges: ", answers.Seen(1))
        End Using
        ' The failed save cancels the close, so the form is still alive and the table still holds
        ' both phases.
        Assert.False(form.IsDisposed)
        Assert.Equal({"Build", "Design"}, Rows(file, "SELECT Phase FROM TBL_PHASE ORDER BY Phase"))
    End Sub

    <Fact>
    Public Sub AWorkflowSaveTheDatabaseRefusesKeepsTheStoredStatesAndTheEdits()
        ' The trigger aborts every insert into TBL_STATUS with the message "refused", so saving
        ' any workflow fails.
        Dim file As String = NewRepository("INSERT INTO TBL_CHANGE_TYPE VALUES ('Default', 'Bug', 1)", Workflow, "CREATE TRIGGER refuse BEFORE INSERT ON TBL_STATUS BEGIN SELECT RAISE(ABORT, 'refused'); END")
        Dim editor As frmWorkflow = OpenWorkflow(file)
        Pick(editor, "Raised")
        Invoke(editor, "MenuDelete_Click", Nothing, EventArgs.Empty)
        ' The first OK answers the error box. The last message seen must carry the trigger's text.
        Using answers As New Dialogs(DialogResult.OK, DialogResult.OK)
            Invoke(editor, "cmdAccept_Click", Nothing, EventArgs.Empty)
            Assert.EndsWith("refused", answers.Seen.Last)
        End Using
        ' The editor still counts its edits as pending after the failure.
        Assert.True(CBool(Member(editor, "HasChanges")))
        editor.Dispose()
        ' The in-memory TBL_STATUS still has all three states, so the failed save did not drop the
        ' deleted row.
        Assert.Equal(3, declares.DalnonoProjects.standing.TBL_STATUS.Rows.Count)
        Assert.Equal({"1|Raised", "2|Review", "3|Closed"}, Rows(file, "SELECT Sequence, Status FROM TBL_STATUS ORDER BY Sequence"))
    End Sub

    Private Function States(ByVal workflow As frmWorkflow) As String()
        ' Column text is the zero-padded sequence and the first sub-item is the state name. For
        ' example, the first state reads "001|Raised".
        Return workflow.ListView1.Items.Cast(Of ListViewItem).Select(Function(entry) entry.Text & "|" & entry.SubItems(1).Text).ToArray
    End Function

    Private Function OpenWorkflow(ByVal file As String, Optional ByVal project As String = "Default") As frmWorkflow
        ' The project and type are set before Show because the editor reads them when it loads its
        ' states.
        Behind(file)
        Dim workflow As New frmWorkflow
        workflow.txtProject.Text = project
        workflow.txtType.Text = "Bug"
        workflow.Show()
        Return workflow
    End Function

    Private Sub Pick(ByVal workflow As frmWorkflow, ByVal state As String)
        ' The state is added to the selection without clearing items already selected.
        workflow.ListView1.Items.Cast(Of ListViewItem).First(Function(entry) entry.SubItems(1).Text = state).Selected = True
    End Sub

    Private Function FillState(ByVal state As String, ByVal prompt As String) As Action(Of Form)
        ' The returned callback fills a workflow properties dialog with the login name as assignee
        ' and accepts it.
        Return Sub(dialog)
                   Dim properties = DirectCast(dialog, frmWorkflowProperties)
                   properties.txtState.Text = state
                   properties.comboAssignee.Text = user
                   properties.txtAutoPrompt.Text = prompt
                   properties.cmdAccept.PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' Three states for Default/Bug in sequence 1 to 3. The columns are project, type, state,
    ''' sequence, assignee and prompt.
    ''' </summary>
    Private Const Workflow As String = "INSERT INTO TBL_STATUS VALUES ('Default', 'Bug', 'Raised', 1, '', ''), ('Default', 'Bug', 'Review', 2, '', ''), ('Default', 'Bug', 'Closed', 3, '', '')"

    <Fact>
    Public Sub TheWorkflowEditorAddsEditsDeletesAndMovesStatesAndSavesThem()
        Dim file As String = NewRepository("INSERT INTO TBL_CHANGE_TYPE VALUES ('Default', 'Bug', 1)", Workflow)
        Dim editor As frmWorkflow = OpenWorkflow(file)
        ' A trace of this test: add Testing (Raised, Review, Closed, Testing); rename Review to
        ' Approval; delete Raised (Approval, Closed, Testing); move Testing up (Approval, Testing,
        ' Closed). The accept then stores sequences 1 to 3 in that order.
        Assert.Equal({"001|Raised", "002|Review", "003|Closed"}, States(editor))
        Using New Dialogs(FillState("Testing", "Test it"))
            Invoke(editor, "MenuNew_Click", Nothing, EventArgs.Empty)
        End Using
        Pick(editor, "Review")
        Using New Dialogs(FillState("Approval", String.Empty))
            Invoke(editor, "MenuEdit_Click", Nothing, EventArgs.Empty)
        End Using
        Pick(editor, "Raised")
        Invoke(editor, "MenuDelete_Click", Nothing, EventArgs.Empty)
        Pick(editor, "Testing")
        Invoke(editor, "MenuUp_Click", Nothing, EventArgs.Empty)
        Invoke(editor, "cmdAccept_Click", Nothing, EventArgs.Empty)
        editor.Dispose()
        ' Closed was never edited, so its assignee and prompt stay empty.
        Assert.Equal({"1|Approval|" & user & "|", "2|Testing|" & user & "|Test it", "3|Closed||"}, Rows(file, "SELECT Sequence, Status, Assignee, Prompt FROM TBL_STATUS WHERE Type = 'Bug' ORDER BY Sequence"))
    End Sub

    <Fact>
    Public Sub EditStateOpensWithTheStateAndNewStateOffersTheProjectsStaff()
        ' Apollo has its own staff member, and the Review state is assigned to that member.
        Dim file As String = NewRepository("INSERT INTO TBL_PROJECT VALUES ('Apollo', 1)", "INSERT INTO TBL_STAFF VALUES ('Apollo', 'ann', 'Ann', 'User', '', 1)", "INSERT INTO TBL_STATUS VALUES ('Apollo', 'Bug', 'Review', 1, 'ann', '')")
        Dim editor As frmWorkflow = OpenWorkflow(file, "Apollo")
        Dim offered As String() = Nothing
        Using New Dialogs(New Action(Of Form)(Sub(dialog)
                              offered = DirectCast(dialog, frmWorkflowProperties).comboAssignee.Items.Cast(Of String).ToArray
                              FillState("Testing", String.Empty)(dialog)
                          End Sub))
            Invoke(editor, "MenuNew_Click", Nothing, EventArgs.Empty)
        End Using
        ' The combo offers a blank choice, the project's own staff and the Default Administrator
        ' (the login name), in that order.
        Assert.Equal({"", "ann", user}, offered)
        Pick(editor, "Review")
        Using New Dialogs(New Action(Of Form)(Sub(dialog)
                              Dim properties = DirectCast(dialog, frmWorkflowProperties)
                              offered = {properties.txtState.Text, properties.comboAssignee.Text}
                              properties.txtAutoPrompt.Text = "Check it"
                              properties.cmdAccept.PerformClick()
                          End Sub))
            Invoke(editor, "MenuEdit_Click", Nothing, EventArgs.Empty)
        End Using
        ' Edit opens with the stored state name and assignee. Only the prompt changes, and the new
        ' state follows Review as sequence 2.
        Assert.Equal({"Review", "ann"}, offered)
        Invoke(editor, "cmdAccept_Click", Nothing, EventArgs.Empty)
        editor.Dispose()
        Assert.Equal({"1|Review|ann|Check it", "2|Testing|" & user & "|"}, Rows(file, "SELECT Sequence, Status, Assignee, Prompt FROM TBL_STATUS ORDER BY Sequence"))
    End Sub

    <Fact>
    Public Sub StandingDataExportedToAFileImportsIntoAnotherDatabaseAndAWrongFileChangesNothing()
        ' Apollo is inactive, and the Default Bug workflow comes along, so the export carries all
        ' the kinds of rows compared at the end.
        Dim source As String = NewRepository("INSERT INTO TBL_PROJECT VALUES ('Apollo', 0)", "INSERT INTO TBL_PHASE VALUES ('Apollo', 'Design', 1)", "INSERT INTO TBL_RELEASE VALUES ('Apollo', 'R1', 'First', 1)", "INSERT INTO TBL_CHANGE_TYPE VALUES ('Default', 'Bug', 1)", Workflow)
        Behind(source)
        Dim exported As String = Path.Combine(NewFolder(), "standing.xsd")
        ' The chooser answer picks the export path. The OK answers the message after it, which is
        ' the second one seen.
        Using answers As New Dialogs(Dialogs.ChooseFile(exported), DialogResult.OK)
            Invoke(form, "MenuExport_Click", Nothing, EventArgs.Empty)
            Assert.StartsWith("DALNONO Standing Data has been saved", answers.Seen(1))
        End Using
        form.Dispose()
        ' The target has its own 'Old' phase, and its staff row has an empty e-mail, so neither
        ' can match the source by chance.
        Dim target As String = NewDatabase("INSERT INTO TBL_PHASE VALUES ('Default', 'Old', 1)", "INSERT INTO TBL_STAFF VALUES ('Default', '" & user & "', 'Admin', 'Administrator', '', 1)")
        Behind(target)
        Dim wrong As String = Path.Combine(NewFolder(), "notes.xsd")
        File.WriteAllText(wrong, "not an export")
        ' Yes confirms the import, the chooser answers with a file that is no export, and OK
        ' answers the error, the third message.
        Using answers As New Dialogs(DialogResult.Yes, Dialogs.ChooseFile(wrong), DialogResult.OK)
            Invoke(form, "MenuImport_Click", Nothing, EventArgs.Empty)
            Assert.StartsWith("MenuImport_Click: ", answers.Seen(2))
        End Using
        ' The failed import leaves the target's rows as they were.
        Assert.Equal({"Default|Old|True"}, Rows(target, "SELECT * FROM TBL_PHASE"))
        Assert.Equal({user}, Rows(target, "SELECT Id FROM TBL_STAFF"))
        ' With a real export, only the question and the file choice appear, with no error and no
        ' final box.
        Using answers As New Dialogs(DialogResult.Yes, Dialogs.ChooseFile(exported))
            Invoke(form, "MenuImport_Click", Nothing, EventArgs.Empty)
            Assert.Equal(2, answers.Seen.Count)
        End Using
        ' Inactive Apollo is listed, since the tree here shows every project.
        Assert.Equal({"Default", "Apollo"}, Projects)
        For Each table As String In {"TBL_PROJECT", "TBL_PHASE", "TBL_RELEASE", "TBL_CHANGE_TYPE", "TBL_STAFF", "TBL_STATUS"}
            ' Row-for-row equality shows the import replaced the target's phase and staff rows
            ' rather than merging them.
            Assert.Equal(Rows(source, "SELECT * FROM " & table & " ORDER BY 1, 2"), Rows(target, "SELECT * FROM " & table & " ORDER BY 1, 2"))
        Next
    End Sub

    <Fact>
    Public Sub RefreshAndAnotherConnectionReloadTheTree()
        Dim file As String = NewRepository()
        Behind(file)
        ' The row is written behind the form's back, so only a reload can show it.
        Execute(file, "INSERT INTO TBL_PROJECT VALUES ('Hermes', 1)")
        ' ToolBarButton3 is the refresh button. It reloads the tree and the project list.
        Invoke(form, "ToolBar1_ButtonClick", form.ToolBar1, New ToolBarButtonClickEventArgs(form.ToolBarButton3))
        Assert.Equal({"Default", "Hermes"}, Projects)
        Assert.Equal({"Default", "Hermes"}, Listed)
        Dim other As String = NewRepository("INSERT INTO TBL_PROJECT VALUES ('Zeus', 1)")
        ' The connection dialog chooses the file-based database and closes. The chooser answer
        ' then picks the other file, and the two OKs answer the boxes that follow.
        Using answers As New Dialogs(New Action(Of Form)(Sub(dialog)
                                         Invoke(dialog, "MenuAccess_Click", Nothing, EventArgs.Empty)
                                         dialog.Close()
                                     End Sub), Dialogs.ChooseFile(other), DialogResult.OK, DialogResult.OK)
            Invoke(form, "MenuDALNONOConnection_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.Equal({"Default", "Zeus"}, Projects)
        Assert.Equal({"Default", "Zeus"}, Listed)
        ' After the switch, the root is selected again, and the status bar's tooltip names the new
        ' file.
        Assert.Same(form.TreeView1.Nodes(0), form.TreeView1.SelectedNode)
        Assert.Equal(other, form.stbDatabase.ToolTipText)
    End Sub

    <Fact>
    Public Sub ServerPropertiesAreSavedToTheGlobals()
        Dim file As String = NewRepository()
        Behind(file)
        Dim folder As String = NewFolder()
        Using New Dialogs(New Action(Of Form)(Sub(dialog)
                              Dim server = DirectCast(dialog, frmServerProperties)
                              ' The attachment folder starts as ".".
                              Assert.Equal(".", server.txtAttachment.Text)
                              server.txtAttachment.Text = folder
                              server.txtSMTP.Text = "127.0.0.1"
                              server.chkHistory.Checked = True
                              server.cmdApply.PerformClick()
                          End Sub))
            Invoke(form, "MenuServerProperties_Click", Nothing, EventArgs.Empty)
        End Using
        ' Every global is written, including the untouched Task Automation as False, and the rows
        ' are sorted by name.
        Assert.Equal({"Attachment|" & folder, "History Automation|True", "SMTP|127.0.0.1", "Task Automation|False"}, Rows(file, "SELECT AttributeName, AttributeValue FROM TBL_GLOBALS ORDER BY 1"))
    End Sub

    <Fact>
    Public Sub HelpAboutAndTheWebLinksReachTheirStandIns()
        Behind(NewRepository())
        ' Backslashes are turned into forward slashes so the path compares with the Unix form.
        Assert.Equal(Path.Combine(Application.StartupPath, "help", "en", "cms.chm"), form.hlpcmw.HelpNamespace.Replace("\", "/"))
        Assert.True(File.Exists(form.hlpcmw.HelpNamespace.Replace("\", "/")))
        Using answers As New Dialogs(DialogResult.OK)
            Invoke(form, "MenuAbout_Click", Nothing, EventArgs.Empty)
            Assert.Equal({"Administration"}, answers.Seen)
        End Using
        Dim opener As String = NewFolder()
        Dim log As String = Path.Combine(opener, "opened")
        ' This script, named xdg-open, only appends its arguments to the log, one line per call.
        File.WriteAllText(Path.Combine(opener, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$@"" >> " & log & vbLf)
        ' ACCESSPERMS makes the script executable for everyone.
        Mono.Unix.Native.Syscall.chmod(Path.Combine(opener, "xdg-open"), Mono.Unix.Native.FilePermissions.ACCESSPERMS)
        Dim searched As String = Environment.GetEnvironmentVariable("PATH")
        ' The script's folder comes first in PATH, so the links open through it instead of a
        ' browser.
        Environment.SetEnvironmentVariable("PATH", opener & ":" & Path.Combine(RootFolder, "stubs", "bin") & ":" & searched)
        Try
            For Each handler As String In {"menucmsontheweb_Click", "menucmusingcmw_Click", "MenuSupport_Click", "menucmstore_Click"}
                Invoke(form, handler, Nothing, EventArgs.Empty)
            Next
            Dim deadline As Date = Date.Now.AddSeconds(10)
            ' The links open in other processes, so the loop polls every 50 ms for four logged
            ' lines, giving up after ten seconds.
            Do Until (File.Exists(log) AndAlso File.ReadAllLines(log).Length = 4) Or Date.Now > deadline
                Threading.Thread.Sleep(50)
            Loop
        Finally
            ' PATH is restored in Finally even if a handler throws, so later tests search the
            ' usual folders.
            Environment.SetEnvironmentVariable("PATH", searched)
        End Try
        Assert.Equal(4, File.ReadAllLines(log).Where(Function(line) line.StartsWith("http://www.productsite.example")).Count)
    End Sub

    <Fact>
    Public Sub ExitSavesTheWindowPositionForTheNextStart()
        Behind(NewRepository())
        form.SetBounds(40, 30, 700, 500)
        ' Exit stores the window bounds.
        Invoke(form, "MenuExit_Click", Nothing, EventArgs.Empty)
        Dim again As New frmAdministration
        ' A fresh form reading the stored settings takes the same bounds.
        Invoke(again, "ReadRegistrySettings")
        Assert.Equal(New Rectangle(40, 30, 700, 500), again.Bounds)
        again.Dispose()
    End Sub


    <Fact>
    Public Sub TheDefaultProjectKeepsItsNameAndStateAndNewEntriesAreSavedInactive()
        Dim file As String = NewRepository()
        Behind(file)
        Choose("Default")
        ' Each of the three refusals gets one OK.
        Using answers As New Dialogs(DialogResult.OK, DialogResult.OK, DialogResult.OK)
            Invoke(form, "MenuRename_Click", Nothing, EventArgs.Empty)
            Invoke(form, "MenuToggleStatus_Click", Nothing, EventArgs.Empty)
            Invoke(form, "MenuDelete_Click", Nothing, EventArgs.Empty)
            ' Only the text up to the first period is compared.
            Assert.Equal({"Default project may not be renamed.", "Default project may not be set to Not Active.", "Default project may not be deleted."}, answers.Seen.Select(Function(text) text.Substring(0, text.IndexOf(".") + 1)))
        End Using
        ' The refused actions leave nothing pending.
        Assert.False(CBool(Member(form, "IsDirty")))
        SelectView("Default", "Phase")
        Invoke(form, "MenuNewEntry_Click", Nothing, EventArgs.Empty)
        Invoke(form, "MenuSave_Click", Nothing, EventArgs.Empty)
        Assert.Equal({"Default|True"}, Rows(file, "SELECT Project, Active FROM TBL_PROJECT"))
        ' The untouched new entry is saved inactive, and Default keeps its name and stays active.
        Assert.Equal({"New Phase 1|False"}, Rows(file, "SELECT Phase, Active FROM TBL_PHASE"))
    End Sub

    <Fact>
    Public Sub AReorderedWorkflowIsSavedInItsNewOrderAndDuplicateStatesAreRefused()
        Dim file As String = NewRepository("INSERT INTO TBL_CHANGE_TYPE VALUES ('Default', 'Bug', 1)", Workflow)
        Dim editor As frmWorkflow = OpenWorkflow(file)
        Pick(editor, "Raised")
        ' A trace: moving the top state up changes nothing; down twice gives Review, Closed,
        ' Raised; the third down at the bottom changes nothing.
        Invoke(editor, "MenuUp_Click", Nothing, EventArgs.Empty)
        Invoke(editor, "MenuDown_Click", Nothing, EventArgs.Empty)
        Invoke(editor, "MenuDown_Click", Nothing, EventArgs.Empty)
        Invoke(editor, "MenuDown_Click", Nothing, EventArgs.Empty)
        Assert.Equal({"001|Review", "002|Closed", "003|Raised"}, States(editor))
        Invoke(editor, "cmdAccept_Click", Nothing, EventArgs.Empty)
        Dim saved As String() = {"1|Review", "2|Closed", "3|Raised"}
        Assert.Equal(saved, Rows(file, "SELECT Sequence, Status FROM TBL_STATUS ORDER BY Sequence"))
        ' Each FillState answers one New dialog with the same state. The OK answers the refusal,
        ' which is the third message seen.
        Using answers As New Dialogs(FillState("Testing", String.Empty), FillState("Testing", String.Empty), DialogResult.OK)
            Invoke(editor, "MenuNew_Click", Nothing, EventArgs.Empty)
            Invoke(editor, "MenuNew_Click", Nothing, EventArgs.Empty)
            Invoke(editor, "cmdAccept_Click", Nothing, EventArgs.Empty)
            Assert.StartsWith("Workflow states should be unique.", answers.Seen(2))
        End Using
        editor.Dispose()
        ' The refused accept stores nothing, and disposing the editor discards the duplicates, so
        ' the table keeps the reordered workflow.
        Assert.Equal(saved, Rows(file, "SELECT Sequence, Status FROM TBL_STATUS ORDER BY Sequence"))
    End Sub

End Class
