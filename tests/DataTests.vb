Imports System.IO
Imports DorneZo.General

''' <summary>DorneZo.General's database jobs, on databases made from the schema.</summary>
Public Class DataTests

    ''' <summary>Two projects, their attributes and staff, and a 3-state workflow in 'Default'.</summary>
    Public Shared ReadOnly Standing() As String = {
        "INSERT INTO TBL_PROJECT VALUES ('Apollo', 1)",
        "INSERT INTO TBL_COMPONENT VALUES ('Apollo', 'Engine', 1)",
        "INSERT INTO TBL_SEVERITY VALUES ('Default', 'High', 1)",
        "INSERT INTO TBL_PHASE VALUES ('Default', 'Design', 1)",
        "INSERT INTO TBL_PLATFORM VALUES ('Default', 'Linux', 1)",
        "INSERT INTO TBL_CHANGE_TYPE VALUES ('Default', 'Bug', 1)",
        "INSERT INTO TBL_RELEASE VALUES ('Apollo', '1.0', 'First', 1)",
        "INSERT INTO TBL_RELEASE VALUES ('Apollo', '0.9', 'Beta', 0)",
        "INSERT INTO TBL_STAFF VALUES ('Default', 'boss', 'The Boss', 'Administrator', 'boss@example.com', 1)",
        "INSERT INTO TBL_STAFF VALUES ('Apollo', 'alice', 'Alice', 'User', 'alice@example.com', 1)",
        "INSERT INTO TBL_STATUS VALUES ('Default', 'Bug', 'Raised', 1, '', 'Describe it')",
        "INSERT INTO TBL_STATUS VALUES ('Default', 'Bug', 'Review', 2, 'alice', 'Review it')",
        "INSERT INTO TBL_STATUS VALUES ('Default', 'Bug', 'Closed', 3, '', '')"}

    ''' <summary>
    ''' xUnit builds a fresh instance of the class for each fact, so Setup runs before every test
    ''' rather than once for the whole class.
    ''' </summary>
    Public Sub New()
        Setup()
    End Sub

    ''' <summary>
    ''' Builds a two-statement script that adds an Attachment global naming the given folder and
    ''' then deletes every global whose value is '.'. The '.' is the value a plain schema gives, as
    ''' the globals test shows, so the connection test sees only the folder it created.
    ''' </summary>
    Private Shared Function Attached(ByVal folder As String) As String
        Return "INSERT INTO TBL_GLOBALS VALUES ('Attachment', '" & folder & "'); DELETE FROM TBL_GLOBALS WHERE AttributeValue = '.'"
    End Function

    <Fact>
    Public Sub ConnectVerifiesAndSavesAFileOrAServerDatabase()
        Dim folder As String = NewFolder()
        Dim file As String = NewDatabase(Attached(folder))
        Dim connection As New frmConnection
        ' The queued answers are used in order: first the file chooser gets the database path,
        ' then a message box gets OK. Seen records each dialog in that order, so index 1 is the
        ' message shown after the chooser.
        Using answers As New Dialogs(Dialogs.ChooseFile(file), DialogResult.OK)
            Invoke(connection, "MenuAccess_Click", Nothing, EventArgs.Empty)
            Assert.Equal("The connection has been verified and saved.", answers.Seen(1))
        End Using
        ' Saving the connection leaves an entry named after the database file under the folder's
        ' attach subfolder, and the check expects it to be a directory.
        Assert.True(Directory.Exists(Path.Combine(folder, "attach", "dalnono.mdb")))
        Dim settings As New dalnonoUserSettings("4.0.0")
        Assert.Equal("Access", settings.Server)
        ' Opening a project over the saved connection proves the string works. A schema-only
        ' database holds exactly one project row, since adding the Standing rows brings the count
        ' to two.
        Assert.Equal(1, New DALNONOProject("Default", settings.Connection, "boss").standing.TBL_PROJECT.Rows.Count)
        Using answers As New Dialogs(DialogResult.OK)
            ' do_verify shows no chooser, only the message box, so the confirmation is the first
            ' entry in Seen.
            Invoke(connection, "do_verify")
            Assert.Equal("The connection has been verified and saved.", answers.Seen(0))
        End Using
        ' The settings object holds what it read when it was built. Refresh reads the stored
        ' values again, so the assert sees what do_verify wrote.
        settings.Refresh()
        Assert.EndsWith(";Provider=Microsoft.Jet.OLEDB.4.0", settings.Connection)

        ' Makes a dialog handler that puts the server name into the logon form and the Access file
        ' path into its database field. It then clicks OK or Cancel, which lets one test cover
        ' both the accepted and the abandoned logon.
        Dim logon = Function(server As String, accept As Boolean) As Action(Of Form)
                        Return Sub(form)
                                   Dim dialog = DirectCast(form, sqlLogon)
                                   dialog.textServer.Text = server
                                   dialog.textDatabase.Text = file
                                   If accept Then dialog.cmdOK.PerformClick() Else dialog.cmdCancel.PerformClick()
                               End Sub
                    End Function
        ' Seen holds the logon form first and the confirmation second, in the same way as the file
        ' chooser above.
        Using answers As New Dialogs(logon("SRV1", True), DialogResult.OK)
            Invoke(connection, "MenuSQL_Click", Nothing, EventArgs.Empty)
            Assert.Equal("The connection has been verified and saved.", answers.Seen(1))
        End Using
        ' Typed in full, then cancelled: nothing is verified or saved.
        Using answers As New Dialogs(logon("SRV2", False), DialogResult.OK)
            Invoke(connection, "MenuSQL_Click", Nothing, EventArgs.Empty)
            ' Only the logon form is recorded. No verification message follows a cancelled logon.
            Assert.Single(answers.Seen)
        End Using
        ' After the cancelled second attempt, the stored string must still name the first server
        ' and the same catalog file.
        settings.Refresh()
        Assert.Contains("Data Source=SRV1;", settings.Connection)
        Assert.Contains("Initial Catalog=" & file & ";", settings.Connection)
        ' The project loads through the server-style string built from the logon fields and again
        ' finds the schema's single project row.
        Assert.Equal(1, New DALNONOProject("Default", settings.Connection, "boss").standing.TBL_PROJECT.Rows.Count)
    End Sub

    <Fact>
    Public Sub ConnectRefusesADatabaseOfAnotherVersion()
        ' Setting the verify value to '3' makes the file's version differ from the program's
        ' version, and verification then refuses it.
        Dim file As String = NewDatabase("UPDATE TBL_VERIFY SET verify = '3'")
        ' Stores a known earlier database first, so the final assert can show that a refused file
        ' does not replace it.
        UseDatabase("/nowhere.mdb")
        Using answers As New Dialogs(Dialogs.ChooseFile(file), DialogResult.OK)
            Invoke(New frmConnection, "MenuAccess_Click", Nothing, EventArgs.Empty)
            Assert.Equal("Verifying: ERR1001: The database version does not match the version of this program.", answers.Seen(1))
        End Using
        ' The saved database path is unchanged after the refusal.
        Assert.Equal("/nowhere.mdb", New dalnonoUserSettings("4.0.0").Database)
    End Sub

    <Fact>
    Public Sub ProjectLoadsStandingDataAndAnswersTheWorkflow()
        Dim project As New DALNONOProject("Apollo", Connection(NewDatabase(Standing)), "alice")
        ' Two projects: the schema's own row plus Apollo.
        Assert.Equal(2, project.standing.TBL_PROJECT.Rows.Count)
        ' Both releases load, including 0.9, whose last column is 0 rather than 1. The table named
        ' tbl_all_Releases also shows two rows.
        Assert.Equal(2, project.standing.TBL_RELEASE.Rows.Count)
        Assert.Equal(2, project.standing.Tables("tbl_all_Releases").Rows.Count)
        Assert.Equal(3, project.standing.TBL_STATUS.Rows.Count)
        ' Role and email come from the Apollo staff row. Administrator comes from the Default
        ' staff row whose role is Administrator.
        Assert.Equal("User", project.UserRole)
        Assert.Equal("alice@example.com", project.UserEmail)
        Assert.Equal("boss", project.Administrator)

        Dim initial, assignee, email, prompt As String
        initial = String.Empty : assignee = String.Empty : email = String.Empty : prompt = String.Empty
        ' The first state of the Bug workflow, order 1, is Raised. Its assignee column is empty,
        ' so the expected assignee is the administrator, along with that staff member's email. The
        ' prompt comes from the status row.
        project.get_initial("Bug", initial, assignee, email, "alice", prompt)
        Assert.Equal({"Raised", "boss", "boss@example.com", "Describe it"}, {initial, assignee, email, prompt})

        Dim state As New DALNONOProject.c_state With {.project = "Apollo", .type = "Bug", .currentstate = "Review"}
        ' For Review (order 2), the expected values are order 3 as the next state, order 1 as the
        ' previous state, the row's own assignee and prompt, and the email from that assignee's
        ' staff row.
        project.GetStatus(state)
        Assert.Equal({"Closed", "Raised", "alice", "Review it", "alice@example.com"}, {state.nextstate, state.previousstate, state.autoassignee, state.autoprompt, state.assigneemail})
        state.currentstate = "Closed"
        ' Closed has the highest order, so nothing follows it: nextstate becomes empty and
        ' previousstate is Review.
        project.GetStatus(state)
        Assert.Equal({"", "Review"}, {state.nextstate, state.previousstate})
        state.currentstate = "Review-Hold"
        ' The state is not in the workflow, yet its part before the hyphen is. nextstate comes
        ' back as that part, Review.
        project.GetStatus(state)
        Assert.Equal("Review", state.nextstate)
        ' The email is found even though the staff row is filed under Apollo and the lookup names
        ' Default.
        Assert.Equal("alice@example.com", project.GetEmail("alice", "Default"))
    End Sub

    <Fact>
    Public Sub NamesWithAQuoteFindTheirWorkflowAndStaff()
        ' Doubled quotes in the SQL literals store a project, user and state that each contain a
        ' single apostrophe.
        Dim file As String = NewDatabase("INSERT INTO TBL_STAFF VALUES ('O''Neil', 'o''hara', 'O''Hara', 'Administrator', 'oh@example.com', 1)",
            "INSERT INTO TBL_STATUS VALUES ('O''Neil', 'Bug', 'Raised', 1, '', '')",
            "INSERT INTO TBL_STATUS VALUES ('O''Neil', 'Bug', 'Won''t Fix', 2, 'o''hara', '')")
        ' No answers are queued, and Seen must stay empty, so any error dialog raised while
        ' looking up these names would fail the test.
        Using answers As New Dialogs()
            Dim project As New DALNONOProject("O'Neil", Connection(file), "o'hara")
            Dim state As New DALNONOProject.c_state With {.project = "O'Neil", .type = "Bug", .currentstate = "Won't Fix"}
            project.GetStatus(state)
            Assert.Equal({"Administrator", "o'hara", "Raised", "oh@example.com"}, {project.UserRole, project.Administrator, state.previousstate, state.assigneemail})
            Assert.Empty(answers.Seen)
        End Using
    End Sub

    <Fact>
    Public Sub ProjectFallsBackToDefaultAndToRaisedWithoutAWorkflow()
        ' Zeus has no project, staff or status rows. The user is found through the Default staff
        ' row.
        Dim project As New DALNONOProject("Zeus", Connection(NewDatabase(Standing)), "boss")
        Assert.Equal("Administrator", project.UserRole)
        Assert.Equal("boss", project.Administrator)
        Dim initial, assignee, email As String
        initial = String.Empty : assignee = String.Empty : email = String.Empty
        Using answers As New Dialogs(DialogResult.OK)
            ' The Feature type has no status rows, so a message is shown and the initial state
            ' falls back to Raised.
            project.get_initial("Feature", initial, assignee, email, "boss")
            Assert.StartsWith("Current request type has no workflow", answers.Seen(0))
        End Using
        Assert.Equal("Raised", initial)
        Dim state As New DALNONOProject.c_state With {.project = "Zeus", .type = "Feature", .currentstate = "Open"}
        Using answers As New Dialogs(DialogResult.OK)
            project.GetStatus(state)
            Assert.StartsWith("Unable to find workflow", answers.Seen(0))
        End Using
        ' Without a workflow, GetStatus sets both neighbours to the current state, Open.
        Assert.Equal({"Open", "Open"}, {state.nextstate, state.previousstate})
    End Sub

    <Fact>
    Public Sub ProjectReadsAndWritesTheGlobals()
        Dim file As String = NewDatabase(Standing)
        Dim project As New DALNONOProject("Apollo", Connection(file), "alice")
        ' A freshly built schema gives '.' as the attachment setting.
        Assert.Equal(".", project.Attachment)
        project.SetSMTP("localhost")
        project.SetTaskAutomation(True)
        project.SetHistoryAutomation(True)
        ' A second project object reads the globals anew from the file, which proves the three
        ' setters wrote to the database and not only to memory.
        Dim again As New DALNONOProject("Apollo", Connection(file), "alice")
        Assert.Equal("localhost", again.SMTP)
        Assert.True(again.TaskAutomation)
        Assert.True(again.HistoryAutomation)
        ' The table must hold exactly four rows after the three setters, so any duplicate rows
        ' would change the count.
        Assert.Equal(4, Query(file, "SELECT * FROM TBL_GLOBALS").Rows.Count)
    End Sub

    <Fact>
    Public Sub RequestsAreSavedAndChangedInTheDatabase()
        Dim file As String = NewDatabase(Standing)
        Dim requests As New MaintainRequest("Apollo", Connection(file))
        ' TBL_CHANGE starts empty, so the two saves get IDs 1 and 2. The last argument is the one
        ' stored as Initiator.
        Dim first As Integer = requests.SaveRequests("Apollo", "Engine", "boss", "Design", "High", "Linux", #1/2/2024#, "Leak", "Bug", "1.0", "Drips", "Raised", 0, "alice")
        Dim second As Integer = requests.SaveRequests("Apollo", "Engine", "boss", "Design", "High", "Linux", #1/3/2024#, "Crack", "Bug", "1.0", "Splits", "Raised", 0, "alice")
        Assert.Equal({1, 2}, {first, second})
        Dim row As DataRow = Query(file, "SELECT * FROM TBL_CHANGE WHERE ID = 2").Rows(0)
        Assert.Equal({"Crack", "alice", "Raised"}, {row("Title"), row("Initiator"), row("Status")})

        ' The integer overload loads just that request into Requests. The string overload further
        ' down fills dvRequests for a whole project.
        requests.LoadRequests(first)
        Assert.Equal(1, requests.Requests.TBL_CHANGE.Rows.Count)
        ' UpdateAttribute changes only the loaded row. CommitRequest is the call that stores it
        ' before the database is queried.
        requests.UpdateAttribute(first, "Title", "Big leak", "alice")
        requests.CommitRequest()
        Assert.True(requests.UpdateAssignee(first, "alice", "Over to you", "boss"))
        requests.UpdateAttachment(first, True, "boss")
        requests.ProgressRequest(first, "alice", "Raised", "Review", "alice", "", "Looked")
        row = Query(file, "SELECT * FROM TBL_CHANGE WHERE ID = 1").Rows(0)
        ' The attachment flag is read back as 1 after being set with True.
        Assert.Equal({"Big leak", "alice", "Review", "1"}, {row("Title"), row("Assignee"), row("Status"), row("Attachment").ToString})
        ' Progressing a request adds an "Action Progress" entry to the stored description.
        Assert.Contains("Action Progress", row("Description").ToString)

        requests.RegressRequest(first, "Review", "Raised", "boss", "Back", "alice")
        Assert.Equal("Raised", Query(file, "SELECT Status FROM TBL_CHANGE WHERE ID = 1").Rows(0)(0))
        Dim note As Action(Of Form) = Sub(form)
                                          DirectCast(form, frmNotes).txtNote.Text = "Waiting"
                                          DirectCast(form, frmNotes).cmdAccept.PerformClick()
                                      End Sub
        ' Four note answers are queued for the note prompts in this block. Each one types the same
        ' text and accepts.
        Using answers As New Dialogs(note, note, note, note)
            requests.HoldRequest(first, "boss", "alice")
            ' Holding adds "-Hold" to the current state, so Raised becomes Raised-Hold. Unholding
            ' returns it to Raised, which is why rejecting then gives Raised-Rejected.
            Assert.Equal("Raised-Hold", Query(file, "SELECT Status FROM TBL_CHANGE WHERE ID = 1").Rows(0)(0))
            requests.UnholdRequest(first, "boss", "alice")
            requests.RejectRequest(first, "boss", "alice")
            Assert.Equal("Raised-Rejected", Query(file, "SELECT Status FROM TBL_CHANGE WHERE ID = 1").Rows(0)(0))
            requests.UnrejectRequest(first, "boss", "alice")
            Dim comment As String = String.Empty
            requests.UpdateDescription(first, comment, "alice")
            requests.CommitRequest()
        End Using
        ' Closing sets the status to Closed, clears the assignee to an empty value and fills
        ' ClosedDate. The notes typed earlier stay in the description.
        requests.CloseRequest(first, "boss", "alice")
        row = Query(file, "SELECT * FROM TBL_CHANGE WHERE ID = 1").Rows(0)
        Assert.Equal({"Closed", ""}, {row("Status"), row("Assignee").ToString})
        Assert.False(IsDBNull(row("ClosedDate")))
        Assert.Contains("Waiting", row("Description").ToString)
        requests.LoadRequests("Apollo")
        ' Both requests of the project are listed, and the view puts ID 2 before ID 1.
        Assert.Equal(2, requests.dvRequests.Count)
        Assert.Equal(2, requests.dvRequests(0)("ID"))
    End Sub

    <Fact>
    Public Sub ANewRequestWritesItsAuditRow()
        Dim file As String = NewDatabase(Standing)
        ' Saving writes one audit row keyed by the new ID. The expected audit text lists project,
        ' type, status, title, initiator, assignee, component, phase and description, but not the
        ' release, severity or platform.
        Dim id As Integer = New MaintainRequest("Apollo", Connection(file)).SaveRequests("Apollo", "Engine", "boss", "Design", "High", "Linux", #1/2/2024#, "Leak", "Bug", "1.0", "Drips", "Raised", 0, "alice")
        Dim audits As DataTable = Query(file, "SELECT * FROM TBL_AUDIT")
        Assert.Equal(1, audits.Rows.Count)
        Dim row As DataRow = audits.Rows(0)
        Assert.Equal({CStr(id), "New Request", "alice", "Project: Apollo, Type: Bug, Status: Raised, Title: Leak, Initiator: alice, Assignee: boss, Component: Engine, Phase: Design, Description: Drips"},
                     {row("ID").ToString, row("Action"), row("UserName"), row("Audit")})
        Assert.Equal(Date.Today, CDate(row("ModifyDate")).Date)
    End Sub

    <Fact>
    Public Sub ACancelledNoteChangesNothingAndCancelThenYesGivesIt()
        ' Only Description and Status are given. As the first row in an empty table it gets ID 1,
        ' which the test then assumes.
        Dim file As String = NewDatabase("INSERT INTO TBL_CHANGE (Description, Status) VALUES ('Drips', 'Raised')")
        Dim requests As New MaintainRequest("Apollo", Connection(file))
        Dim id As Integer = 1
        requests.LoadRequests(id)
        Dim comment As String = String.Empty
        ' Cancelling the note prompt must leave the loaded description unchanged.
        Using answers As New Dialogs(DialogResult.Cancel)
            requests.UpdateDescription(id, comment, "alice")
        End Using
        Assert.Equal("Drips", requests.Requests.TBL_CHANGE.FindByID(id).Description)

        ' The note is typed and then cancelled. The following Yes answers the save question, so
        ' the hold still goes ahead and the typed text is kept.
        Dim cancelThenYes As Action(Of Form) = Sub(form)
                                                   DirectCast(form, frmNotes).txtNote.Text = "Waiting"
                                                   DirectCast(form, frmNotes).cmdCancel.PerformClick()
                                               End Sub
        Using answers As New Dialogs(cancelThenYes, DialogResult.Yes)
            requests.HoldRequest(id, "boss", "alice")
            Assert.Equal("Do you want to save changes.", answers.Seen(1))
        End Using
        Dim row As DataRow = Query(file, "SELECT * FROM TBL_CHANGE").Rows(0)
        Assert.Equal("Raised-Hold", row("Status"))
        Assert.Contains("Waiting", row("Description").ToString)
    End Sub

    <Fact>
    Public Sub ARequestReturnsItsIdAfterAnotherRequestObjectWasMade()
        ' The existing row makes the next ID 2. A second object, on its own fresh database, is
        ' built before the save, and the save must still return the ID stored in the first file.
        Dim file As String = NewDatabase("INSERT INTO TBL_CHANGE (Title) VALUES ('Older')")
        Dim requests As New MaintainRequest("Apollo", Connection(file))
        Dim other As New MaintainRequest("Apollo", Connection(NewDatabase()))
        Assert.Equal(2, requests.SaveRequests("Apollo", "Engine", "boss", "Design", "High", "Linux", #1/2/2024#, "Leak", "Bug", "1.0", "Drips", "Raised", 0, "alice"))
    End Sub

    <Fact>
    Public Sub ARequestSavedOverSqlServerReturnsItsStoredId()
        Dim file As String = NewDatabase("INSERT INTO TBL_CHANGE (Title) VALUES ('Older')")
        ' A server-style string whose catalog is the same file. The returned ID must match the one
        ' under which the title was stored, 2 after the existing row.
        Dim server As String = "Persist Security Info=False;Data Source=SRV1;Integrated Security=SSPI;Initial Catalog=" & file & ";Provider=SQLOLEDB.1"
        Dim id As Integer = New MaintainRequest("Apollo", server).SaveRequests("Apollo", "Engine", "boss", "Design", "High", "Linux", #1/2/2024#, "Leak", "Bug", "1.0", "Drips", "Raised", 0, "alice")
        Assert.Equal(2, id)
        Assert.Equal("Leak", Query(file, "SELECT Title FROM TBL_CHANGE WHERE ID = 2").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub LibraryCopiesAttachmentsMailsEditsAndOpensLinks()
        Dim folder As String = NewFolder()
        Dim source As String = Path.Combine(NewFolder(), "log.txt")
        File.WriteAllText(source, "trace")
        Dim library As New dalnonoLibrary
        ' The file is copied into a subfolder named after the request ID, 7 here, under the target
        ' folder.
        library.CopyAttachment(7, {source}, folder)
        Assert.Equal("trace", File.ReadAllText(Path.Combine(folder, "7", "log.txt")))

        Using sink As New SmtpSink
            ' The last argument is the mail host, which matches where the test's sink listens.
            ' Wait(1) waits for one message and returns it.
            library.Notify("Apollo", "boss@example.com", "Leak", "dalnono.mdb", 7, "alice@example.com", "localhost")
            Dim mail As String = sink.Wait(1)(0)
            Assert.Contains("Request ID: 7", mail)
            Assert.Contains("Title: Leak", mail)
        End Using

        ' The stand-ins come first on PATH; the editor appends a line, explorer.exe is recorded.
        Dim tools As String = NewFolder()
        Dim record As String = Path.Combine(tools, "explorer.log")
        ' The editor script appends a line to the file it is given as its first argument.
        File.WriteAllText(Path.Combine(tools, "editor"), "#!/bin/sh" & vbLf & "echo edited >> ""$1""" & vbLf)
        ' The open script writes all its arguments to the record file, which the test can read
        ' back.
        File.WriteAllText(Path.Combine(tools, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$@"" >> " & record & vbLf)
        ' The scripts must be executable before anything can find and start them through PATH.
        Process.Start("chmod", "+x " & tools & "/editor " & tools & "/xdg-open").WaitForExit()
        Environment.SetEnvironmentVariable("EDITOR", Path.Combine(tools, "editor"))
        ' Search order is the repository's stubs bin folder first, then the tools folder, then the
        ' previous PATH.
        Environment.SetEnvironmentVariable("PATH", Path.Combine(RootFolder, "stubs", "bin") & ":" & tools & ":" & Environment.GetEnvironmentVariable("PATH"))
        Dim description As String = "Drips"
        library.EditDescription(description)
        ' Line breaks are removed before comparing, so the check holds wherever the editor's
        ' appended line ends.
        Assert.Equal("Dripsedited", description.Replace(vbLf, ""))
        ' No Notepad to start: the error is shown and the text stays.
        Dim search As String = Environment.GetEnvironmentVariable("PATH")
        ' An empty folder as the whole PATH leaves no editor program to find, so EditDescription
        ' reports an error instead.
        Environment.SetEnvironmentVariable("PATH", NewFolder())
        Using answers As New Dialogs(DialogResult.OK)
            library.EditDescription(description)
            Assert.StartsWith("EditDescription", answers.Seen(0))
        End Using
        ' PATH is restored so that the open script can be found for the last step.
        Environment.SetEnvironmentVariable("PATH", search)
        Assert.Equal("Dripsedited", description.Replace(vbLf, ""))
        ' The link opens in a separate process, so the test polls every 50 ms for up to ten
        ' seconds until the record file appears.
        library.CmsOnTheWeb()
        Dim deadline As Date = Date.Now.AddSeconds(10)
        Do Until File.Exists(record) OrElse Date.Now > deadline
            Threading.Thread.Sleep(50)
        Loop
        Assert.Equal("http://www.productsite.example", File.ReadAllText(record).Trim)
    End Sub

End Class
