Imports System.IO
Imports System.Reflection
Imports DorneZo.General
Imports DorneZo.DALNONO.FastTrack.SimpleRequest

''' <summary>
''' SimpleRequest.exe: frmRequest driven behind the licence check, on a database whose project Apollo has a
''' Bug workflow Open, Fixed, Closed and requests 1 (this user's, Open), 2 (someone else's, Open)
''' and 3 (Closed).
''' </summary>
Public Class SimpleRequestTests

    ''' <summary>
    ''' Tests the request-editing form. Apollo seeds the database; Open repeats Load's steps after
    ''' the licence check, calling private methods through Invoke and setting private fields with
    ''' SetField. Each test then drives a handler and reads the stored row back with Field. Dialogs
    ''' answers message boxes and file dialogs, and SmtpSink catches mail. Request IDs 1 to 3 follow
    ''' the insert order in Apollo, and copied files land under attachmentFolder in a subfolder per
    ''' ID.
    ''' </summary>
    Private ReadOnly user As String = Environment.UserName
    Private ReadOnly attachmentFolder As String = NewFolder()

    Public Sub New()
        Setup()
    End Sub

    ''' <summary>
    ''' role changes only this user's staff row, so the Administrator tests differ from the others
    ''' in that one value. Statuses are inserted out of order, which lets the tests show that the
    ''' list is ordered by number: Open, Fixed, Closed.
    ''' </summary>
    Private Function Apollo(Optional ByVal role As String = "User") As String
        ' The values of each request follow this column list, so the first value is the assignee
        ' and the fifth the initiator; request 1 is assigned to this user.
        Dim request As String = "INSERT INTO TBL_CHANGE (Assignee, Attachment, Component, Description, Initiator, Phase, Platform, Project, RaisedDate, Severity, Status, TargetRelease, Title, Type) VALUES "
        Return NewDatabase(
            "UPDATE TBL_GLOBALS SET AttributeValue = '" & attachmentFolder & "' WHERE AttributeName = 'Attachment'",
            "INSERT INTO TBL_GLOBALS VALUES ('SMTP', 'localhost')",
            "INSERT INTO TBL_PROJECT VALUES ('Apollo', 1)",
            "INSERT INTO TBL_COMPONENT VALUES ('Apollo', 'Core', 1), ('Apollo', 'UI', 1), ('Default', 'General', 1)",
            "INSERT INTO TBL_PHASE VALUES ('Apollo', 'Design', 1)",
            "INSERT INTO TBL_PLATFORM VALUES ('Apollo', 'Linux', 1)",
            "INSERT INTO TBL_SEVERITY VALUES ('Apollo', 'High', 1), ('Apollo', 'Low', 1)",
            "INSERT INTO TBL_CHANGE_TYPE VALUES ('Apollo', 'Bug', 1)",
            "INSERT INTO TBL_RELEASE VALUES ('Apollo', '4.0', 'Four', 1)",
            "INSERT INTO TBL_STATUS VALUES ('Apollo', 'Bug', 'Closed', 3, '', ''), ('Apollo', 'Bug', 'Open', 1, '', ''), ('Apollo', 'Bug', 'Fixed', 2, '', '')",
            "INSERT INTO TBL_STAFF VALUES ('Apollo', '" & user & "', 'Me', '" & role & "', 'me@example.org', 1), ('Apollo', 'boss', 'Boss', 'Administrator', 'boss@example.org', 1), ('Apollo', 'other', 'Other', 'User', 'other@example.org', 1)",
            request & "('" & user & "', 0, 'Core', 'First line', 'boss', 'Design', 'Linux', 'Apollo', '2024-01-02 10:00:00', 'High', 'Open', '4.0', 'Mine', 'Bug')",
            request & "('other', 0, 'Core', 'First line', 'boss', 'Design', 'Linux', 'Apollo', '2024-01-02 10:00:00', 'High', 'Open', '4.0', 'Theirs', 'Bug')",
            request & "('', 0, 'Core', 'First line', 'boss', 'Design', 'Linux', 'Apollo', '2024-01-02 10:00:00', 'High', 'Closed', '4.0', 'Done', 'Bug')")
    End Function

    ''' <summary>
    ''' The field is found by its private name; a wrong name makes GetField return Nothing, and
    ''' SetValue then throws NullReferenceException.
    ''' </summary>
    Private Sub SetField(ByVal form As frmRequest, ByVal name As String, ByVal value As Object)
        GetType(frmRequest).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(form, value)
    End Sub

    ''' <summary>
    ''' What Load does after its licence check, in its order: the argument (a .ftr names the server
    ''' and database), the project and request objects, the request or killall, the attachments
    ''' dialog, and the row that the handlers edit.
    ''' </summary>
    Private Function Open(ByVal stored As String, ByVal argument As String) As frmRequest
        UseDatabase(stored)
        Dim form As New frmRequest
        UserProfile = New dalnonoUserSettings("4.0.0")
        Dim id As Integer = 0
        ' ParseArgument turns the argument into the ID. A .ftr file also changes the connection,
        ' and it must do so before the objects below take UserProfile.Connection.
        If argument IsNot Nothing Then id = CInt(Invoke(form, "ParseArgument", argument))
        SetField(form, "RequestID", id)
        declares.DalnonoProject = New DALNONOProject(UserProfile.Project, UserProfile.Connection, user)
        DalnonoRequests = New MaintainRequest(UserProfile.Project, UserProfile.Connection)
        Invoke(form, "localize")
        ' With no argument, or when BuildForm fails, killall disables the form. Otherwise the form
        ' is validated and Hold and Reject are enabled.
        If argument Is Nothing OrElse Not CBool(Invoke(form, "BuildForm", id)) Then
            Invoke(form, "killall")
        Else
            Invoke(form, "ValidateForm")
            form.cmdHold.Enabled = True
            form.cmdReject.Enabled = True
        End If
        ' Every Open gets a new attachments form, so no list carries over from an earlier form.
        SetField(form, "attach", New frmAttachments)
        ' RejectChanges drops edits made while the form was filled, so ModifyRow starts equal to
        ' the stored row. For ID 0, FindByID finds no row and returns Nothing.
        DalnonoRequests.Requests.RejectChanges()
        SetField(form, "ModifyRow", DalnonoRequests.Requests.TBL_CHANGE.FindByID(id))
        Return form
    End Function

    ''' <summary>
    ''' id defaults to 1, this user's own request; Rows(0) throws if no row has that ID.
    ''' </summary>
    Private Function Field(ByVal file As String, ByVal column As String, Optional ByVal id As Integer = 1) As String
        Return Query(file, "SELECT " & column & " FROM TBL_CHANGE WHERE ID = " & id).Rows(0)(0).ToString
    End Function

    Private Function Items(ByVal list As ComboBox) As String()
        Return list.Items.Cast(Of Object).Select(Function(item) item.ToString).ToArray
    End Function

    Private Sub Accept(ByVal form As frmRequest)
        Invoke(form, "cmdSave_Click", Nothing, EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub OpenFillsTheFormFromTheRequestByIdOrShortcut()
        Dim file As String = Apollo()
        ' A file already in folder 1 is listed in txtAttach when request 1 opens.
        Directory.CreateDirectory(Path.Combine(attachmentFolder, "1"))
        IO.File.WriteAllText(Path.Combine(attachmentFolder, "1", "log.txt"), "log")
        Using answers As New Dialogs
            Dim form As frmRequest = Open(file, "1")
            Assert.Equal("Mine", form.txtTitle.Text)
            Assert.Equal("High", form.ComboSeverity.Text)
            Assert.Equal({"Open", "Fixed", "Closed"}, Items(form.ComboStatus))
            Assert.Equal({"Core", "UI"}, Items(form.ComboComponent))
            Assert.Equal({"Default", "Apollo"}, Items(form.ComboProject))
            ' The ID is padded to four digits, so 1 is shown as 0001.
            Assert.Equal("ID: 0001", form.stbId.Text)
            Assert.Equal("log.txt", form.txtAttach.Text.Trim)
            Assert.True(form.cmdBrowse.Enabled)
            Assert.True(form.ComboStatus.Enabled)
            Assert.False(form.txtTitle.ReadOnly)
            ' A .ftr shortcut names the server and database, over the stored connection.
            Dim shortcut As String = Path.Combine(NewFolder(), "request.ftr")
            ' The lines give Access, the database file and ID 2. Opening with an empty stored
            ' database still shows request 2, so the connection comes from the shortcut.
            IO.File.WriteAllLines(shortcut, {"Access", file, "2"})
            form = Open(NewDatabase(), shortcut)
            Assert.Equal("Theirs", form.txtTitle.Text)
            Assert.Equal({"Open", "Fixed", "Closed"}, Items(form.ComboStatus))
            ' Neither opening shows a message box.
            Assert.Empty(answers.Seen)
        End Using
    End Sub

    <Fact>
    Public Sub AcceptWritesTheEditAndMailsTheAssignee()
        Dim file As String = Apollo()
        Using answers As New Dialogs, sink As New SmtpSink
            Dim form As frmRequest = Open(file, "1")
            form.txtTitle.Text = "Crash on start"
            ' The line break must reach the database unchanged.
            form.txtdescription.Text = "First line" & vbCrLf & "More"
            form.ComboSeverity.SelectedItem = "Low"
            form.ComboAssignee.SelectedItem = "boss"
            Accept(form)
            Assert.Equal("Crash on start", Field(file, "Title"))
            Assert.Equal("First line" & vbCrLf & "More", Field(file, "Description"))
            Assert.Equal("Low", Field(file, "Severity"))
            Assert.Equal("boss", Field(file, "Assignee"))
            ' Single also asserts that exactly one mail was sent.
            Dim mail As String = sink.Wait(1).Single
            Assert.Contains("boss@example.org", mail)
            Assert.Contains("Crash on start", mail)
            ' After the save, the caption shows the request ID.
            Assert.Equal("1", form.Text)
            Assert.Empty(answers.Seen)
        End Using
    End Sub

    <Fact>
    Public Sub HoldAndRejectMarkTheStatusAndAreSavedOnAccept()
        Dim file As String = Apollo()
        Using sink As New SmtpSink
            Dim form As frmRequest = Open(file, "1")
            ' Hold only appends -Hold to the status shown; the row changes when Accept saves it.
            Invoke(form, "cmdHold_Click", Nothing, EventArgs.Empty)
            Assert.Equal("Open-Hold", form.ComboStatus.Text)
            Assert.Equal("Open", Field(file, "Status"))
            Accept(form)
            Assert.Equal("Open-Hold", Field(file, "Status"))
            Using answers As New Dialogs(DialogResult.OK, DialogResult.OK)
                ' A held request can be neither held nor rejected again; each attempt shows its
                ' own message.
                Invoke(form, "cmdHold_Click", Nothing, EventArgs.Empty)
                Invoke(form, "cmdReject_Click", Nothing, EventArgs.Empty)
                Assert.Equal({"Cannot put on hold a held request.", "Cannot reject a held request."}, answers.Seen)
            End Using
            ' Choosing the old state again takes the hold off.
            form.ComboStatus.SelectedItem = "Open"
            Assert.True(form.cmdAccept.Enabled)
            Accept(form)
            Assert.Equal("Open", Field(file, "Status"))
            ' With Fixed stored and the form reopened, Reject applies to a status that is not
            ' held, and Accept writes Fixed-Rejected.
            Execute(file, "UPDATE TBL_CHANGE SET Status = 'Fixed'")
            form = Open(file, "1")
            Invoke(form, "cmdReject_Click", Nothing, EventArgs.Empty)
            Accept(form)
            Assert.Equal("Fixed-Rejected", Field(file, "Status"))
        End Using
    End Sub

    <Fact>
    Public Sub AttachCopiesTheFilesAndBrowseShowsTheirFolder()
        Dim file As String = Apollo()
        Dim source As String = Path.Combine(NewFolder(), "trace.log")
        IO.File.WriteAllText(source, "trace")
        Dim form As frmRequest = Open(file, "1")
        ShowWithoutLoad(form, "frmRequest_Load")
        Dim attach = DirectCast(Member(form, "attach"), frmAttachments)
        ' The action presses buttons on the form's own attach field, the same object the later
        ' steps inspect.
        Dim addAndAccept As Action(Of Form) = Sub(dialog)
                                                   attach.cmdAdd.PerformClick()
                                                   attach.cmdOK.PerformClick()
                                               End Sub
        ' ChooseFile answers the file dialog opened by Add, which makes two windows in all.
        Using answers As New Dialogs(addAndAccept, Dialogs.ChooseFile(source))
            Invoke(form, "cmdAttach_Click", Nothing, EventArgs.Empty)
            Assert.Equal(2, answers.Seen.Count)
        End Using
        Assert.True(form.Enabled)
        ' The copy goes into the subfolder named by the request ID.
        Dim copied As String = Path.Combine(attachmentFolder, "1", "trace.log")
        Assert.Equal("trace", IO.File.ReadAllText(copied))
        Assert.Equal("trace.log", form.txtAttach.Text.Trim)
        Assert.True(form.cmdBrowse.Enabled)
        Using New SmtpSink
            Accept(form)
        End Using
        ' The attachment flag is stored only when Accept saves the row.
        Assert.Equal("1", Field(file, "Attachment"))
        ' The next Attach dialog starts empty, an Add cancelled in the file dialog lists nothing,
        ' and its List and Details views still work.
        Using answers As New Dialogs(DialogResult.Cancel)
            Assert.Empty(attach.ListView1.Items)
            ' Cancel answers the file dialog that this handler opens, so the list stays empty.
            Invoke(attach, "cmdAdd_Click_1", Nothing, EventArgs.Empty)
            Assert.Empty(attach.ListView1.Items)
            Invoke(attach, "MenuList_Click", Nothing, EventArgs.Empty)
            Invoke(attach, "MenuDetails_Click", Nothing, EventArgs.Empty)
            Assert.Equal(View.Details, attach.ListView1.View)
            Assert.Single(answers.Seen)
        End Using
        ' Browse starts the explorer.exe stand-in, which hands the folder on to xdg-open.
        Dim tools As String = NewFolder()
        Dim record As String = Path.Combine(tools, "opened")
        ' The script writes to a .part file and then renames it, so the polling loop below never
        ' reads a half-written record.
        IO.File.WriteAllText(Path.Combine(tools, "xdg-open"), "#!/bin/sh" & vbLf & "printf '%s' ""$1"" > " & record & ".part && mv " & record & ".part " & record & vbLf)
        Process.Start("chmod", "+x " & tools & "/xdg-open").WaitForExit()
        Dim oldPath As String = Environment.GetEnvironmentVariable("PATH")
        ' The stubs folder comes first on PATH and tools second, so the process that Browse starts
        ' finds the xdg-open script.
        Environment.SetEnvironmentVariable("PATH", Path.Combine(RootFolder, "stubs", "bin") & ":" & tools & ":" & oldPath)
        Try
            Invoke(form, "cmdBrowse_Click", Nothing, EventArgs.Empty)
            ' The browse process runs on its own, so the test polls for the record every 50 ms for
            ' up to ten seconds.
            Dim deadline As Date = Date.Now.AddSeconds(10)
            Do Until IO.File.Exists(record) Or Date.Now > deadline
                Threading.Thread.Sleep(50)
            Loop
            ' Backslashes become slashes before the check, which requires that the recorded folder
            ' holds trace.log.
            Assert.True(IO.File.Exists(Path.Combine(IO.File.ReadAllText(record).Trim.Replace("\", "/"), "trace.log")))
        Finally
            ' PATH is restored even when an assertion fails, so later tests do not run the script.
            Environment.SetEnvironmentVariable("PATH", oldPath)
        End Try
    End Sub

    <Fact>
    Public Sub CloseWithChangesYesSavesNoDiscardsCancelStays()
        Dim file As String = Apollo()
        Dim form As frmRequest = Open(file, "1")
        form.txtTitle.Text = "Changed"
        ' A changed title makes Close ask once; Cancel keeps the form open.
        Using answers As New Dialogs(DialogResult.Cancel)
            Invoke(form, "cmdClose_Click", Nothing, EventArgs.Empty)
            Assert.Single(answers.Seen)
        End Using
        Assert.False(form.IsDisposed)
        Using New Dialogs(DialogResult.No)
            Invoke(form, "cmdClose_Click", Nothing, EventArgs.Empty)
        End Using
        ' No closes without writing, so the stored title is unchanged.
        Assert.Equal("Mine", Field(file, "Title"))
        form = Open(file, "1")
        form.txtTitle.Text = "Changed"
        ' Yes saves the change before closing.
        Using New Dialogs(DialogResult.Yes)
            Invoke(form, "cmdClose_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.Equal("Changed", Field(file, "Title"))
    End Sub

    <Fact>
    Public Sub WithoutArgumentOnlyHelpAndCloseAreEnabled()
        ' No argument takes the killall path in Open.
        Dim form As frmRequest = Open(Apollo(), Nothing)
        ' Only the form's top-level controls are checked. A control counts as usable when it is
        ' enabled and is a button, a combo box or a text box that is not read-only.
        Dim enabled = form.Controls.Cast(Of Control) _
            .Where(Function(control) control.Enabled And (TypeOf control Is Button Or TypeOf control Is ComboBox Or (TypeOf control Is TextBox AndAlso Not DirectCast(control, TextBox).ReadOnly))) _
            .Select(Function(control) control.Name).OrderBy(Function(name) name)
        Assert.Equal({"cmdClose", "cmdHelp"}, enabled)
    End Sub

    <Fact>
    Public Sub ClosedAndOthersRequestsOpenReadOnlyButNotToTheAdministrator()
        Dim file As String = Apollo()
        ' Request 2 belongs to another user and request 3 is Closed, so a plain User gets both
        ' read-only.
        For Each id As String In {"2", "3"}
            Dim form As frmRequest = Open(file, id)
            Assert.True(CBool(Member(form, "ReadOnlyRequest")))
            Assert.False(form.ComboStatus.Enabled)
            Assert.False(form.cmdAccept.Enabled)
            Assert.True(form.txtTitle.ReadOnly)
            Assert.True(form.txtdescription.ReadOnly)
        Next
        ' An Administrator may edit another user's request, but a Closed one stays read-only.
        Dim administrator As frmRequest = Open(Apollo("Administrator"), "2")
        Assert.False(CBool(Member(administrator, "ReadOnlyRequest")))
        Assert.True(administrator.ComboStatus.Enabled)
        Assert.False(administrator.txtTitle.ReadOnly)
        Dim closed As frmRequest = Open(Apollo("Administrator"), "3")
        Assert.True(CBool(Member(closed, "ReadOnlyRequest")))
    End Sub

    <Fact>
    Public Sub AcceptRefusesAValueNotInItsListAndABlankTitleIsNeverWritten()
        Dim file As String = Apollo()
        Dim form As frmRequest = Open(file, "1")
        form.ComboSeverity.SelectedItem = "Low"
        ' Text that is not in the list blocks the whole save: the severity change is not written,
        ' and the component label is flagged.
        form.ComboComponent.Text = "Nonsense"
        Accept(form)
        Assert.Equal("High", Field(file, "Severity"))
        Assert.NotEqual(String.Empty, form.ErrorProvider1.GetError(form.lblComponent))
        form.ComboComponent.SelectedItem = "UI"
        ' A blank title disables Accept. Pressing save anyway writes the valid component but keeps
        ' the stored title.
        form.txtTitle.Text = " "
        Assert.False(form.cmdAccept.Enabled)
        Assert.NotEqual(String.Empty, form.ErrorProvider1.GetError(form.lblTitle))
        Using New SmtpSink
            Accept(form)
        End Using
        Assert.Equal("Mine", Field(file, "Title"))
        Assert.Equal("UI", Field(file, "Component"))
    End Sub

End Class
