Imports DorneZo.DALNONO.FastTrack.WorkflowRequest

''' <summary>
''' WorkflowRequest.exe: frmRequest and frmAssign driven behind the licence check, on a database whose 'Bug'
''' workflow runs Raised (auto-assigned to tester, with a prompt), Review, Closed.
''' </summary>
Public Class WorkflowRequestTests

    Private ReadOnly user As String = Environment.UserName

    Public Sub New()
        Setup()
    End Sub

    ''' <summary>The database, with a request per status (titled "Request n", assigned to this user).</summary>
    Private Function Workflow(ParamArray statuses() As String) As String
        ' Lookup rows for project Default: staff are this user as Administrator and 'tester' as
        ' User. Status order 1 to 3 defines the workflow, and Raised's row carries the automatic
        ' assignee and the prompt. Each argument then adds one request in order; for example,
        ' Workflow("Raised", "Review") gives Request 1 Raised and Request 2 Review, with ids
        ' counted from 1 in a new database.
        Dim rows As New List(Of String) From {
            "INSERT INTO TBL_CHANGE_TYPE VALUES ('Default', 'Bug', 1)",
            "INSERT INTO TBL_COMPONENT VALUES ('Default', 'Core', 1), ('Default', 'GUI', 1)",
            "INSERT INTO TBL_SEVERITY VALUES ('Default', 'High', 1), ('Default', 'Low', 1)",
            "INSERT INTO TBL_PHASE VALUES ('Default', 'Design', 1)",
            "INSERT INTO TBL_PLATFORM VALUES ('Default', 'Linux', 1)",
            "INSERT INTO TBL_RELEASE VALUES ('Default', '4.0', 'Four', 1)",
            "INSERT INTO TBL_STAFF VALUES ('Default', '" & user & "', 'Me', 'Administrator', 'me@example.org', 1)",
            "INSERT INTO TBL_STAFF VALUES ('Default', 'tester', 'Tess', 'User', 'tester@example.org', 1)",
            "INSERT INTO TBL_STATUS VALUES ('Default', 'Bug', 'Raised', 1, 'tester', 'Describe the fix.')",
            "INSERT INTO TBL_STATUS VALUES ('Default', 'Bug', 'Review', 2, '', '')",
            "INSERT INTO TBL_STATUS VALUES ('Default', 'Bug', 'Closed', 3, '', '')",
            "INSERT INTO TBL_GLOBALS VALUES ('SMTP', 'localhost')"}
        For i As Integer = 0 To statuses.Length - 1
            rows.Add("INSERT INTO TBL_CHANGE (Assignee, Attachment, Component, Description, Initiator, Phase, Platform, Project, RaisedDate, Severity, Status, TargetRelease, Title, Type) " &
                     "VALUES ('" & user & "', 0, 'Core', 'First line', '" & user & "', 'Design', 'Linux', 'Default', '2024-01-02 10:00:00', 'High', '" & statuses(i) & "', '4.0', 'Request " & (i + 1) & "', 'Bug')")
        Next
        Return NewDatabase(rows.ToArray)
    End Function

    ''' <summary>
    ''' What Load sets up after its licence check, in its order: the argument (a .ftr names the
    ''' server and database), the project object, then the request of the argument.
    ''' </summary>
    Private Function Open(ByVal file As String, ByVal argument As String) As frmRequest
        ' Every Open resets the shared globals. DalnonoRequests is cleared, so no request set from
        ' an earlier call carries over.
        UseDatabase(file)
        ResTxt = Resources.ResourceManager.CreateFileBasedResourceManager("dalnono", IO.Path.Combine(Application.StartupPath, "Resources"), Nothing)
        IsoName = "en"
        DalnonoLib = New DorneZo.General.dalnonoLibrary
        UserProfile = New DorneZo.General.dalnonoUserSettings("4.0.0")
        UserProfile.Project = "Default"
        DalnonoRequests = Nothing
        Dim form As New frmRequest
        Invoke(form, "Localize")
        ' With no argument the id is 0. Otherwise ParseArgument gives the id; for a .ftr it also
        ' switches the server and database before the project object below is built from
        ' UserProfile.Connection.
        Dim id As Integer = If(argument Is Nothing, 0, ParseArgument(argument))
        ' RequestID is a non-public instance field, so it is set by reflection before BuildForm
        ' reads it.
        GetType(frmRequest).GetField("RequestID", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(form, id)
        DALNONOProj = New DorneZo.General.DALNONOProject(UserProfile.Project, UserProfile.Connection, user)
        ' OrElse skips BuildForm when there is no argument. Either no argument or a False result
        ' from BuildForm (an unknown id) disables all controls.
        If argument Is Nothing OrElse Not CBool(Invoke(form, "BuildForm", id)) Then Invoke(form, "EnableAll", False)
        Return form
    End Function

    Private Sub GotoRequest(ByVal form As frmRequest, ByVal id As Integer)
        ' Typed into the id box and sent through the Goto handler, as a user would.
        form.txtID.Text = id.ToString
        Invoke(form, "cmdGoto_Click", Nothing, EventArgs.Empty)
    End Sub

    Private Function Field(ByVal file As String, ByVal column As String, Optional ByVal id As Integer = 1) As String
        ' column is pasted into the SELECT, so a test can pass an expression such as Status || '|'
        ' || Assignee to read several columns in one string. id defaults to request 1.
        Return Query(file, "SELECT " & column & " FROM TBL_CHANGE WHERE ID = " & id).Rows(0)(0).ToString
    End Function

    ''' <summary>An answer that writes a comment into frmAssign (or frmNotes) and accepts it.</summary>
    Private Function Comment(ByVal text As String) As Action(Of Form)
        ' frmAssign takes the text in TextComment; any other dialog is treated as frmNotes and
        ' takes it in txtNote. Accept is then clicked either way.
        Return Sub(dialog)
                   If TypeOf dialog Is frmAssign Then
                       DirectCast(dialog, frmAssign).TextComment.Text = text
                       DirectCast(dialog, frmAssign).cmdAccept.PerformClick()
                   Else
                       DirectCast(dialog, DorneZo.General.frmNotes).txtNote.Text = text
                       DirectCast(dialog, DorneZo.General.frmNotes).cmdAccept.PerformClick()
                   End If
               End Sub
    End Function

    <Fact>
    Public Sub OpensByArgumentOrShortcutAndMovesBetweenRequests()
        ' Requests 1 and 2 are Raised and request 3 is Review.
        Dim file As String = Workflow("Raised", "Raised", "Review")
        Dim form As frmRequest = Open(file, "2")
        Assert.Equal("Request 2", form.txtTitle.Text)
        Assert.Equal("Core", form.ComboComponent.Text)
        Assert.True(form.cmdProgress.Enabled)
        Dim shortcut As String = IO.Path.Combine(NewFolder(), "request.ftr")
        ' A .ftr shortcut has three lines: the database kind, the database file and the request
        ' id, here 3.
        IO.File.WriteAllLines(shortcut, {"Access", file, "3"})
        ' The stored database holds no workflow or lists: those come from the shortcut's database.
        Using answers As New Dialogs
            form = Open(NewDatabase(), shortcut)
            Assert.Empty(answers.Seen)
        End Using
        Assert.Equal("Request 3", form.txtTitle.Text)
        ' From Review the next state is Closed.
        Assert.Equal("Review|Closed", form.stbCurrentStatus.Text & "|" & form.stbNextStatus.Text)
        Assert.Equal({"Core", "GUI"}, form.ComboComponent.Items.Cast(Of String))
        GotoRequest(form, 1)
        Assert.Equal("Request 1", form.txtTitle.Text)
        Invoke(form, "cmdnext_Click", Nothing, EventArgs.Empty)
        Assert.Equal("Request 2", form.txtTitle.Text)
        ' From request 2, the first Previous gives 1 and the second stays on 1, which is the
        ' lowest id.
        Invoke(form, "cmdPrevious_Click", Nothing, EventArgs.Empty)
        Invoke(form, "cmdPrevious_Click", Nothing, EventArgs.Empty)
        Assert.Equal("Request 1", form.txtTitle.Text)
        ' With no argument nothing is loaded: Progress is disabled and the title is read-only.
        form = Open(file, Nothing)
        Assert.False(form.cmdProgress.Enabled)
        Assert.True(form.txtTitle.ReadOnly)
    End Sub

    <Fact>
    Public Sub AnUnknownIdOpensDisabledAndAFailedGotoKeepsTheShownRequest()
        ' Id 42 does not exist, so the form opens disabled. Goto 1 loads request 1 and Goto 99
        ' fails, so the rename and accept still apply to request 1. The messages are compared only
        ' up to their first period.
        Dim file As String = Workflow("Raised")
        Using answers As New Dialogs(DialogResult.OK, DialogResult.OK)
            Dim form As frmRequest = Open(file, "42")
            Assert.False(form.cmdHold.Enabled Or form.cmdAttach.Enabled Or form.cmdProgress.Enabled)
            GotoRequest(form, 1)
            GotoRequest(form, 99)
            form.txtTitle.Text = "Renamed"
            Invoke(form, "cmdAccept_Click", Nothing, EventArgs.Empty)
            Assert.Equal({"Cannot find request number 42", "Cannot find request number 99"}, answers.Seen.Select(Function(text) text.Split("."c)(0)))
        End Using
        Assert.Equal("Renamed", Field(file, "Title"))
    End Sub

    <Fact>
    Public Sub AFailedOrNonIntegerGotoLeavesTheShownRequestInTheIdBox()
        ' After each refused Goto the id box goes back to "1". "1.5" is not whole, and 99999999999
        ' is above Integer's 2147483647, so both get the numeric-number message.
        Dim form As frmRequest = Open(Workflow("Raised"), "1")
        Using answers As New Dialogs(DialogResult.OK, DialogResult.OK, DialogResult.OK)
            GotoRequest(form, 99)
            Assert.Equal("1", form.txtID.Text)
            For Each text As String In {"1.5", "99999999999"}
                form.txtID.Text = text
                Invoke(form, "cmdGoto_Click", Nothing, EventArgs.Empty)
                Assert.Equal("1", form.txtID.Text)
            Next
            Assert.Equal({"Cannot find request number 99", "Please enter a numeric request number", "Please enter a numeric request number"}, answers.Seen.Select(Function(text) text.Split("."c)(0)))
        End Using
    End Sub

    <Fact>
    Public Sub AcceptWritesValidatedEditsAndCloseAsksToSave()
        Dim file As String = Workflow("Raised")
        Dim form As frmRequest = Open(file, "1")
        form.txtTitle.Text = "Renamed"
        form.ComboSeverity.SelectedItem = "Low"
        ' "Nowhere" is not one of the listed components, so Accept must refuse with the validation
        ' message and write none of the three edits.
        form.ComboComponent.Text = "Nowhere"
        Using answers As New Dialogs(DialogResult.OK)
            Invoke(form, "cmdAccept_Click", Nothing, EventArgs.Empty)
            Assert.StartsWith("Please correct validation errors", answers.Seen(0))
        End Using
        Assert.Equal("Request 1", Field(file, "Title"))
        form.ComboComponent.SelectedItem = "GUI"
        Invoke(form, "cmdAccept_Click", Nothing, EventArgs.Empty)
        Assert.Equal("Renamed|Low|GUI", Field(file, "Title || '|' || Severity || '|' || Component"))
        form.txtTitle.Text = "Unsaved"
        ' The first close gets Cancel to the save prompt and writes nothing. The second gets Yes,
        ' and Seen(1) is that second prompt.
        Using answers As New Dialogs(DialogResult.Cancel, DialogResult.Yes)
            Invoke(form, "cmdClose_Click", Nothing, EventArgs.Empty)
            Assert.Equal("Renamed", Field(file, "Title"))
            Invoke(form, "cmdClose_Click", Nothing, EventArgs.Empty)
            Assert.StartsWith("This request has unsaved modifications", answers.Seen(1))
        End Using
        Assert.Equal("Unsaved", Field(file, "Title"))
    End Sub

    <Fact>
    Public Sub DoubleClickAppendsToTheDescription()
        Dim file As String = Workflow("Raised")
        Dim form As frmRequest = Open(file, "1")
        Using answers As New Dialogs(Comment("Seen on Linux too"))
            ' The double-click opens a notes dialog. Its text is added after the original first
            ' line under an "Action Edit Description" header and saved by Accept.
            Invoke(form, "textDescription_DoubleClick", Nothing, EventArgs.Empty)
        End Using
        Invoke(form, "cmdAccept_Click", Nothing, EventArgs.Empty)
        Dim description As String = Field(file, "Description")
        Assert.StartsWith("First line" & vbCrLf & "Action Edit Description", description)
        Assert.Contains("Seen on Linux too", description)
    End Sub

    <Fact>
    Public Sub ProgressMovesOnWithTheStatePromptAndAutoAssigneeAndSendsNotice()
        Dim file As String = Workflow("Raised")
        Dim form As frmRequest = Open(file, "1")
        Dim prompt As String = String.Empty
        Dim assignee As String = String.Empty
        ' Captures the prompt and the preset assignee that the assign dialog shows, then comments
        ' and accepts.
        Dim progress As Action(Of Form) = Sub(dialog)
                                              prompt = DirectCast(dialog, frmAssign).lbl_Header_2.Text
                                              assignee = DirectCast(dialog, frmAssign).ComboAssignee.Text
                                              Comment("Fixed in core")(dialog)
                                          End Sub
        Using sink As New SmtpSink, answers As New Dialogs(progress)
            Invoke(form, "cmdProgress_Click", Nothing, EventArgs.Empty)
            ' The notice goes to the new assignee's mail address taken from TBL_STAFF.
            Assert.Contains("To: <tester@example.org>", sink.Wait(1)(0))
        End Using
        Assert.StartsWith("Describe the fix.", prompt)
        Assert.Equal("tester", assignee)
        ' Raised moves on to Review, handed to Raised's automatic assignee. The description
        ' records the action with the old status, then the comment.
        Assert.Equal("Review|tester", Field(file, "Status || '|' || Assignee"))
        Assert.Contains("Action Progress" & vbCrLf & "Status Raised", Field(file, "Description"))
        Assert.Contains("Fixed in core", Field(file, "Description"))
        Assert.True(form.txtTitle.ReadOnly)
    End Sub

    <Fact>
    Public Sub RegressMovesBackToThePreviousState()
        Dim file As String = Workflow("Review")
        Dim form As frmRequest = Open(file, "1")
        Using answers As New Dialogs(Comment("Needs another look"))
            Invoke(form, "cmdRegress_Click", Nothing, EventArgs.Empty)
        End Using
        ' Moving back to Raised keeps this user as assignee, so Raised's automatic assignee is not
        ' applied on a regress.
        Assert.Equal("Raised|" & user, Field(file, "Status || '|' || Assignee"))
        Assert.Contains("Needs another look", Field(file, "Description"))
    End Sub

    <Fact>
    Public Sub AssignHandsTheRequestOnWithAMandatoryCommentAndNotice()
        Dim file As String = Workflow("Raised")
        Dim form As frmRequest = Open(file, "1")
        ' Takes cmdAccept.Enabled after the assignee is chosen but before any comment is typed.
        ' The test expects False, so the comment is required.
        Dim acceptedEmpty As Boolean = True
        Dim reassign As Action(Of Form) = Sub(dialog)
                                              Dim assign = DirectCast(dialog, frmAssign)
                                              assign.ComboAssignee.SelectedItem = "tester"
                                              acceptedEmpty = assign.cmdAccept.Enabled
                                              Comment("Tess knows this code")(dialog)
                                          End Sub
        Using sink As New SmtpSink, answers As New Dialogs(reassign)
            Invoke(form, "cmdAssign_Click", Nothing, EventArgs.Empty)
            Assert.Contains("To: <tester@example.org>", sink.Wait(1)(0))
        End Using
        Assert.False(acceptedEmpty)
        Assert.Equal("tester", Field(file, "Assignee"))
        ' The description records the new assignee on one line and the comment on the next.
        Assert.Contains("New Assignee: tester" & vbCrLf & "Tess knows this code", Field(file, "Description"))
        Assert.True(form.txtTitle.ReadOnly)
    End Sub

    <Fact>
    Public Sub HoldAndRejectAreForTheAdministratorOnly()
        Dim file As String = Workflow("Review", "Review")
        Dim form As frmRequest = Open(file, "1")
        ' Both buttons are enabled for this user, whose role is Administrator.
        Assert.True(form.cmdHold.Enabled And form.cmdReject.Enabled)
        Using answers As New Dialogs(Comment("Waiting for parts"), DialogResult.OK)
            Invoke(form, "cmdHold_Click", Nothing, EventArgs.Empty)
            Invoke(form, "cmdReject_Click", Nothing, EventArgs.Empty)
            ' Rejecting a held request is refused; Seen(1) is the message that follows the hold's
            ' notes dialog.
            Assert.Equal("Cannot reject a held request.", answers.Seen(1))
        End Using
        ' Holding appends "-Hold" to the current status and keeps the assignee.
        Assert.Equal("Review-Hold|" & user, Field(file, "Status || '|' || Assignee"))
        GotoRequest(form, 2)
        Using answers As New Dialogs(Comment("Not a bug"))
            Invoke(form, "cmdReject_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.Equal("Review-Rejected", Field(file, "Status", 2))
        ' After demoting this user to User and resetting every status to Review, a reopened
        ' request may still be progressed, but Hold and Reject are disabled.
        Execute(file, "UPDATE TBL_STAFF SET Role = 'User' WHERE Id = '" & user & "'")
        Execute(file, "UPDATE TBL_CHANGE SET Status = 'Review'")
        form = Open(file, "1")
        Assert.True(form.cmdProgress.Enabled)
        Assert.False(form.cmdHold.Enabled Or form.cmdReject.Enabled)
    End Sub

    <Fact>
    Public Sub AttachCopiesFilesAndBrowseOpensTheirFolder()
        Dim folder As String = NewFolder()
        Dim file As String = Workflow("Raised")
        ' Attachments are copied below this folder, into a subfolder named after the request id.
        Execute(file, "UPDATE TBL_GLOBALS SET AttributeValue = '" & folder & "' WHERE AttributeName = 'Attachment'")
        Dim source As String = IO.Path.Combine(NewFolder(), "trace.log")
        IO.File.WriteAllText(source, "stack trace")
        Dim form As frmRequest = Open(file, "1")
        ShowWithoutLoad(form, "frmRequest_Load")
        Assert.False(form.cmdBrowse.Enabled)
        Dim pick As Action(Of Form) = Sub(dialog)
                                          Dim attachments = DirectCast(dialog, frmAttachments)
                                          ' Adds a row with the file name as text and the source
                                          ' path as its sub-item, then confirms.
                                          attachments.ListView1.Items.Add("trace.log").SubItems.Add(source)
                                          attachments.cmdOK.PerformClick()
                                      End Sub
        Using answers As New Dialogs(pick)
            Invoke(form, "cmdAttach_Click", Nothing, EventArgs.Empty)
            ' Apart from the attachments dialog itself, no message is expected.
            Assert.Empty(answers.Seen.Skip(1))
        End Using
        Assert.True(form.Enabled)
        Assert.Equal("stack trace", IO.File.ReadAllText(IO.Path.Combine(folder, "1", "trace.log")))
        ' The attachment box lists the copied names each after a space, and the request's
        ' Attachment column changes from 0 to 1.
        Assert.Equal(" trace.log", form.txtAttach.Text)
        Assert.Equal("1", Field(file, "Attachment"))
        Assert.True(form.cmdBrowse.Enabled)
        ' The explorer.exe stand-in hands the folder on to xdg-open, here one that records it.
        Dim tools As String = NewFolder()
        ' The script writes its arguments to "part" and then renames it to "opened", so the file
        ' appears only once complete. The loop below polls every 50 ms for up to 10 seconds.
        IO.File.WriteAllText(IO.Path.Combine(tools, "xdg-open"), "#!/bin/sh" & vbLf & "printf %s ""$*"" > " & tools & "/part && mv " & tools & "/part " & tools & "/opened" & vbLf)
        Process.Start("chmod", "+x " & tools & "/xdg-open").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", IO.Path.Combine(RootFolder, "stubs", "bin") & ":" & tools & ":" & Environment.GetEnvironmentVariable("PATH"))
        Invoke(form, "cmdBrowse_Click", Nothing, EventArgs.Empty)
        Dim deadline As Date = Date.Now.AddSeconds(10)
        Do Until IO.File.Exists(tools & "/opened") Or Date.Now > deadline
            Threading.Thread.Sleep(50)
        Loop
        Assert.Equal(folder & "/1", IO.File.ReadAllText(tools & "/opened").Trim)
    End Sub

    <Fact>
    Public Sub EditCommentOpensTheCommentInTheExternalEditor()
        Dim file As String = Workflow("Raised")
        Open(file, "1")
        Environment.SetEnvironmentVariable("PATH", IO.Path.Combine(RootFolder, "stubs", "bin") & ":" & Environment.GetEnvironmentVariable("PATH"))
        ' EDITOR is a whole command with arguments. sed edits the file it is handed, and the
        ' comment box must take back the edited text, "a final note".
        Environment.SetEnvironmentVariable("EDITOR", "sed -i s/draft/final/")
        Dim assign As New frmAssign("Default", user, True, False, "Why?")
        assign.TextComment.Text = "a draft note"
        assign.MenuEditComment.PerformClick()
        Assert.Equal("a final note", assign.TextComment.Text)
    End Sub

    <Fact>
    Public Sub ProgressIntoTheLastStateClosesTheRequestForGood()
        Dim file As String = Workflow("Review")
        Dim form As frmRequest = Open(file, "1")
        Using answers As New Dialogs(Comment("Done"))
            Invoke(form, "cmdProgress_Click", Nothing, EventArgs.Empty)
        End Using
        ' Moving into Closed, the last state by order, clears the assignee, sets ClosedDate and
        ' disables Progress. Calling Progress directly is still refused with a message.
        Assert.Equal("Closed|", Field(file, "Status || '|' || Assignee"))
        Assert.NotEqual(String.Empty, Field(file, "ClosedDate"))
        Assert.False(form.cmdProgress.Enabled)
        Using answers As New Dialogs(DialogResult.OK)
            Invoke(form, "Progress")
            Assert.Equal("Cannot progress a closed request", answers.Seen(0))
        End Using
    End Sub

    <Fact>
    Public Sub RegressIsRefusedAtTheInitialClosedHeldAndRejectedStates()
        ' The four requests sit at the initial state, Closed, held and rejected. Each regress must
        ' be refused with its own message and leave the status unchanged.
        Dim file As String = Workflow("Raised", "Closed", "Review-Hold", "Review-Rejected")
        Dim form As frmRequest = Open(file, "1")
        Using answers As New Dialogs(DialogResult.OK, DialogResult.OK, DialogResult.OK, DialogResult.OK)
            For id As Integer = 1 To 4
                GotoRequest(form, id)
                Invoke(form, "cmdRegress_Click", Nothing, EventArgs.Empty)
            Next
            Assert.Equal({"Cannot regress a request that is at the initial state.", "Cannot regress a closed request",
                          "Cannot regress a held request", "Cannot regress a rejected request"}, answers.Seen)
        End Using
        Assert.Equal("Raised|Closed|Review-Hold|Review-Rejected", String.Join("|", Query(file, "SELECT Status FROM TBL_CHANGE ORDER BY ID").Rows.Cast(Of DataRow).Select(Function(row) row(0))))
    End Sub

    <Fact>
    Public Sub ProgressLiftsAHoldOrRejectInsteadOfMovingOn()
        Dim file As String = Workflow("Review-Hold", "Review-Rejected")
        Dim form As frmRequest = Open(file, "1")
        Using answers As New Dialogs(Comment("Parts arrived"), Comment("Reconsidered"))
            ' On held or rejected requests, Progress is expected to restore plain Review instead
            ' of moving to Closed, and the held one is logged as "Action Unhold Request".
            Invoke(form, "cmdProgress_Click", Nothing, EventArgs.Empty)
            GotoRequest(form, 2)
            Invoke(form, "cmdProgress_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.Equal("Review|Review", Field(file, "Status") & "|" & Field(file, "Status", 2))
        Assert.Contains("Action Unhold Request", Field(file, "Description"))
    End Sub

    <Fact>
    Public Sub AssignDialogClosedByItsTitleBarChangesNothing()
        Dim file As String = Workflow("Raised")
        Dim form As frmRequest = Open(file, "1")
        ' Both the progress and assign dialogs are closed without Accept or Cancel. Status,
        ' assignee and description must all stay as created.
        Using answers As New Dialogs(New Action(Of Form)(Sub(dialog) dialog.Close()), New Action(Of Form)(Sub(dialog) dialog.Close()))
            Invoke(form, "cmdProgress_Click", Nothing, EventArgs.Empty)
            Invoke(form, "cmdAssign_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.Equal("Raised|" & user & "|First line", Field(file, "Status || '|' || Assignee || '|' || Description"))
        ' Cancel, answered Yes to saving, hands the request on as Accept does.
        Dim cancelAndSave As Action(Of Form) = Sub(dialog)
                                                   DirectCast(dialog, frmAssign).ComboAssignee.SelectedItem = "tester"
                                                   DirectCast(dialog, frmAssign).TextComment.Text = "Over to Tess"
                                                   DirectCast(dialog, frmAssign).cmdCancel.PerformClick()
                                               End Sub
        Using sink As New SmtpSink, answers As New Dialogs(cancelAndSave, DialogResult.Yes)
            Invoke(form, "cmdAssign_Click", Nothing, EventArgs.Empty)
            ' Waits for the mail so it is sent before the sink is disposed.
            sink.Wait(1)
        End Using
        Assert.Equal("tester", Field(file, "Assignee"))
        Assert.Contains("New Assignee: tester" & vbCrLf & "Over to Tess", Field(file, "Description"))
    End Sub

End Class
