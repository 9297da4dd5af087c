Imports System.IO
Imports DorneZo.General
Imports DorneZo.DALNONO.FastTrack.NewRequest

''' <summary>NewRequest.exe: entering and saving new requests, driven behind the licence check.</summary>
Public Class NewRequestTests

    ''' <summary>
    ''' Tests the new-request form without running its Load: ApolloDatabase seeds a fresh database,
    ''' Open repeats the steps Load takes after the licence check, and each test then drives the
    ''' form's handlers through Invoke. Dialogs supplies the answers to the windows those handlers
    ''' open, and SmtpSink collects the mail a save sends. The tests share state through the
    ''' declares module: the constructor resets declares.NewRequest, and Open replaces DalnonoLib,
    ''' UserProfile, DalnonoProj and DalnonoRequests. So each test depends on this order of setup,
    ''' not on other tests. user is the account recorded as initiator, and attachmentFolder is where
    ''' saved files are copied, one subfolder per request ID.
    ''' </summary>
    Private ReadOnly user As String = Environment.UserName
    ''' <summary>
    ''' ApolloDatabase writes this path into the Attachment row of TBL_GLOBALS, so the save tests
    ''' can look for copied files under it.
    ''' </summary>
    Private ReadOnly attachmentFolder As String = NewFolder()

    ''' <summary>
    ''' xUnit builds a new instance for every test, so this setup and both fields above are fresh
    ''' each time.
    ''' </summary>
    Public Sub New()
        Setup()
        ' The saved defaults live under LocalApplicationData: a fresh one for every test.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", NewFolder())
        ' Open takes the project from NewRequest whenever it is set, so a project left over from
        ' an earlier test would override the stored one.
        declares.NewRequest = New declares.RequestInfo
    End Sub

    ''' <summary>Project Apollo with its lists and a Bug workflow, the user and an Administrator with e-mail.</summary>
    Private Function ApolloDatabase(ParamArray more() As String) As String
        ' The seed includes inactive rows (project Retired, component Legacy) and Default-project
        ' rows, so the list tests can show which rows are left out. Only Bug has statuses, so Task
        ' has no workflow; the user is a plain User and boss the only Administrator.
        Dim rows As New List(Of String) From {
            "UPDATE TBL_GLOBALS SET AttributeValue = '" & attachmentFolder & "' WHERE AttributeName = 'Attachment'",
            "INSERT INTO TBL_GLOBALS VALUES ('SMTP', 'localhost')",
            "INSERT INTO TBL_PROJECT VALUES ('Apollo', 1), ('Retired', 0)",
            "INSERT INTO TBL_COMPONENT VALUES ('Apollo', 'Core', 1), ('Apollo', 'Legacy', 0), ('Apollo', 'UI', 1), ('Default', 'General', 1)",
            "INSERT INTO TBL_PHASE VALUES ('Apollo', 'Design', 1), ('Apollo', 'Test', 1), ('Default', 'Any', 1)",
            "INSERT INTO TBL_PLATFORM VALUES ('Apollo', 'Linux', 1), ('Apollo', 'Windows', 1), ('Default', 'All', 1)",
            "INSERT INTO TBL_SEVERITY VALUES ('Apollo', 'High', 1), ('Apollo', 'Low', 1), ('Default', 'Normal', 1)",
            "INSERT INTO TBL_CHANGE_TYPE VALUES ('Apollo', 'Bug', 1), ('Apollo', 'Task', 1), ('Default', 'Request', 1)",
            "INSERT INTO TBL_STATUS VALUES ('Apollo', 'Bug', 'Open', 1, '', ''), ('Apollo', 'Bug', 'Fixed', 2, '', '')",
            "INSERT INTO TBL_STAFF VALUES ('Apollo', '" & user & "', 'Me', 'User', 'me@example.org', 1), ('Apollo', 'boss', 'Boss', 'Administrator', 'boss@example.org', 1)"}
        ' The extra statements run after the seed rows, so a test can drop TBL_CHANGE or delete
        ' the Attachment setting once they exist.
        rows.AddRange(more)
        Return NewDatabase(rows.ToArray)
    End Function

    ''' <summary>
    ''' The form as Load leaves it after the licence check: settings on the stored connection and
    ''' project, the saved defaults and Load's choice of project, the project and request objects,
    ''' the lists filled by LoadProject.
    ''' </summary>
    Private Function Open(ByVal file As String, ByVal storedProject As String) As frmNewRequest
        ' The database set here is the one the project and request objects below reach through
        ' UserProfile.Connection.
        UseDatabase(file)
        Dim form As New frmNewRequest
        declares.DalnonoLib = New dalnonoLibrary
        declares.UserProfile = New dalnonoUserSettings(Application.ProductVersion)
        declares.UserProfile.Project = storedProject
        ' LoadDefaults may fill NewRequest.project from the saved defaults. A saved project wins
        ' and is written back to the profile; a blank one takes the profile's. That is why a
        ' second Open with Default still shows Apollo.
        LoadDefaults()
        If declares.NewRequest.project Is Nothing OrElse declares.NewRequest.project.Trim = String.Empty Then
            declares.NewRequest.project = declares.UserProfile.Project
        Else
            declares.UserProfile.Project = declares.NewRequest.project
        End If
        ' Both objects are built for the project chosen above, so LoadProject fills the lists of
        ' that project.
        declares.DalnonoProj = New DALNONOProject(declares.UserProfile.Project, declares.UserProfile.Connection, user)
        declares.DalnonoRequests = New MaintainRequest(declares.UserProfile.Project, declares.UserProfile.Connection)
        ' The form is never shown here, so Load and its licence check never run; only the list
        ' filling does.
        Invoke(form, "LoadProject")
        Return form
    End Function

    ''' <summary>
    ''' Each file gets a new folder of its own, so two calls with the same name cannot collide;
    ''' writing the name as content gives a non-empty file to copy.
    ''' </summary>
    Private Function NewFile(ByVal name As String) As String
        Dim file As String = Path.Combine(NewFolder(), name)
        IO.File.WriteAllText(file, name)
        Return file
    End Function

    ''' <summary>Fills the file dialog that frmAttachments opens and presses its Open button.</summary>
    Private Function Choose(ByVal file As String) As Action(Of Form)
        ' The dialog's controls are reached by their private field names through Member, so a
        ' renamed field breaks every test that attaches a file.
        Return Sub(dialog)
                   Dim chooser As Object = Member(dialog, "owner")
                   DirectCast(Member(chooser, "fileNameComboBox"), ComboBox).Text = file
                   DirectCast(Member(chooser, "openSaveButton"), Button).PerformClick()
               End Sub
    End Function

    ''' <summary>Attach: Add each file through the file dialog, then Accept.</summary>
    Private Sub Attach(ByVal form As frmNewRequest, ByVal ParamArray files() As String)
        ' The answers are built in the order the windows appear. First comes frmAttachments
        ' itself, which presses Add once per file and then OK; each Add opens a file dialog that
        ' takes the next Choose entry. For two files the list is: the attachments action,
        ' Choose(first), Choose(second).
        Dim answers As New List(Of Object)
        answers.Add(New Action(Of Form)(Sub(dialog)
                                            Dim attachments = DirectCast(dialog, frmAttachments)
                                            For Each file As String In files
                                                attachments.cmdAdd.PerformClick()
                                            Next
                                            attachments.cmdOK.PerformClick()
                                        End Sub))
        For Each file As String In files
            answers.Add(Choose(file))
        Next
        Using New Dialogs(answers.ToArray)
            Invoke(form, "cmdAttach_Click", Nothing, EventArgs.Empty)
        End Using
    End Sub

    ''' <summary>
    ''' Keeps the display order, which Assert.Equal compares item by item.
    ''' </summary>
    Private Function Items(ByVal list As ComboBox) As String()
        Return list.Items.Cast(Of Object).Select(Function(item) item.ToString).ToArray
    End Function

    <Fact>
    Public Sub OpenFillsTheListsOfTheStoredProject()
        ' Retired is not offered. Components leave out the inactive Legacy and the Default
        ' project's General, and the first item, Core, is the one shown.
        Dim form = Open(ApolloDatabase(), "Apollo")
        Assert.Equal({"Default", "Apollo"}, Items(form.ComboProject))
        Assert.Equal("Apollo", form.ComboProject.Text)
        Assert.Equal({"Core", "UI"}, Items(form.combocomponent))
        Assert.Equal({"Design", "Test"}, Items(form.combophase))
        Assert.Equal({"Linux", "Windows"}, Items(form.comboplatform))
        Assert.Equal({"High", "Low"}, Items(form.comboseverity))
        Assert.Equal({"Bug", "Task"}, Items(form.combotype))
        Assert.Equal("Core", form.combocomponent.Text)
        Assert.Equal("Role: User", form.stbRole.Text)
    End Sub

    <Fact>
    Public Sub AcceptSavesTheRequestCopiesItsFilesAndMailsTheAdministrator()
        ' The path is kept so the saved row can be queried after the save.
        Dim file = ApolloDatabase()
        Dim form = Open(file, "Apollo")
        Attach(form, NewFile("log.txt"))
        form.requesttitle.Text = "Crash on start"
        form.requestdescription.Text = "It stops at once."
        ' Only the severity is changed; every other list keeps its first item, which gives the
        ' Core, Design, Linux and Bug values checked on the saved row.
        form.comboseverity.SelectedItem = "High"
        ' The sink is opened before the save so that it catches the mail sent to the localhost
        ' SMTP host named in TBL_GLOBALS.
        Using sink As New SmtpSink
            Invoke(form, "cmdSave_Click", Nothing, EventArgs.Empty)
            Dim mail = sink.Wait(1)
            Assert.Single(mail)
            Assert.Contains("boss@example.org", mail(0))
            Assert.Contains("Crash on start", mail(0))
            Dim row = Query(file, "SELECT * FROM TBL_CHANGE").Rows(0)
            Assert.Contains("Request ID: " & row("ID").ToString, mail(0))
            ' Open is the Bug status with order 1, and the request is assigned to the project's
            ' Administrator.
            Assert.Equal("Open", row("Status"))
            Assert.Equal("boss", row("Assignee"))
            Assert.Equal(user, row("Initiator"))
            Assert.Equal("Apollo|Core|Design|Linux|High|Bug|Crash on start", String.Join("|", row("Project"), row("Component"), row("Phase"), row("Platform"), row("Severity"), row("Type"), row("Title")))
            Assert.Contains("It stops at once.", row("Description").ToString)
            Assert.Equal(Date.Today, Convert.ToDateTime(row("RaisedDate")).Date)
            ' One attached file sets the flag to 1, and the file is copied into a subfolder named
            ' after the new row's ID.
            Assert.Equal(1, CInt(row("Attachment")))
            Assert.True(IO.File.Exists(Path.Combine(attachmentFolder, row("ID").ToString, "log.txt")))
            ' A successful save clears the title so that the form is ready for the next request.
            Assert.Equal(String.Empty, form.requesttitle.Text)
            ' The next request has no files and is saved without the flag.
            form.requesttitle.Text = "Second"
            form.requestdescription.Text = "No files."
            Invoke(form, "cmdSave_Click", Nothing, EventArgs.Empty)
            ' Waiting for the second mail keeps the sink open until that save has sent its
            ' message.
            sink.Wait(2)
        End Using
        Assert.Equal(0, CInt(Query(file, "SELECT Attachment FROM TBL_CHANGE WHERE Title = 'Second'").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub AFailedSaveKeepsTheTextAndTheFiles()
        ' The table is dropped after seeding, so the form and its lists load normally and only the
        ' insert fails.
        Dim form = Open(ApolloDatabase("DROP TABLE TBL_CHANGE"), "Apollo")
        Attach(form, NewFile("log.txt"))
        form.requesttitle.Text = "Crash on start"
        form.requestdescription.Text = "It stops at once."
        ' The failed save is expected to show exactly two message boxes, each answered with OK.
        Using answers As New Dialogs(DialogResult.OK, DialogResult.OK)
            Invoke(form, "cmdSave_Click", Nothing, EventArgs.Empty)
            Assert.Equal(2, answers.Seen.Count)
        End Using
        Assert.Equal("Crash on start", form.requesttitle.Text)
        Assert.Contains("It stops at once.", form.requestdescription.Text)
        ' The text, the dirty flag, the attachments form and the count of one are all kept, so a
        ' second try can save the same request with the same files.
        Assert.True(CBool(Member(form, "IsDirty")))
        Assert.Equal(1, DirectCast(Member(form, "AttachmentForm"), frmAttachments).ListView1.Items.Count)
        Assert.Equal(1, Member(form, "Attachment"))
    End Sub

    <Fact>
    Public Sub AcceptStaysDisabledWithErrorMarksUntilTitleAndDescriptionAreGiven()
        Dim file = ApolloDatabase()
        Dim form = Open(file, "Apollo")
        ' With a title but no description, only the description carries an error; Accept stays
        ' disabled and carries its own message.
        form.requesttitle.Text = "Only a title"
        Assert.False(form.cmdaccept.Enabled)
        Assert.Equal(String.Empty, form.ErrorProvider1.GetError(form.title))
        Assert.Equal(declares.ResTxt.GetString("descriptionvalidation"), form.ErrorProvider1.GetError(form.description))
        Assert.Equal(declares.ResTxt.GetString("cmdacceptvalidation"), form.ErrorProvider1.GetError(form.cmdaccept))
        ' A single space counts as a blank title.
        form.requesttitle.Text = " "
        form.requestdescription.Text = "Only a description"
        Assert.False(form.cmdaccept.Enabled)
        Assert.Equal(declares.ResTxt.GetString("titlevalidation"), form.ErrorProvider1.GetError(form.title))
        ' Pressing save anyway shows the title message once and inserts no row.
        Using answers As New Dialogs(DialogResult.OK)
            Invoke(form, "cmdSave_Click", Nothing, EventArgs.Empty)
            Assert.Equal({declares.ResTxt.GetString("titlevalidation")}, answers.Seen)
        End Using
        Assert.Equal(0, Query(file, "SELECT * FROM TBL_CHANGE").Rows.Count)
        form.requesttitle.Text = "A title"
        Assert.True(form.cmdaccept.Enabled)
        Assert.Equal(String.Empty, form.ErrorProvider1.GetError(form.cmdaccept))
    End Sub

    <Fact>
    Public Sub AttachAddsAndRemovesFilesInBothViewsAndNeedsAnAttachmentFolder()
        Dim form = Open(ApolloDatabase(), "Apollo")
        ' The form is shown without its Load handler, so the test can check afterwards that
        ' attaching leaves the form enabled.
        ShowWithoutLoad(form, "frmNewRequest_Load")
        Dim kept = NewFile("kept.txt")
        Attach(form, NewFile("dropped.txt"))
        Assert.True(form.Enabled)
        ' The list stays across openings; Mono's file dialog is one form, so each opening has its own answers.
        Dim views As New List(Of View)
        ' On the second opening, Add takes kept.txt from the answer queued after this action. Item
        ' 0 is then dropped.txt, which was listed first, so removing it leaves only kept.txt.
        ' After that, both views are recorded in turn.
        Dim work As Action(Of Form) =
            Sub(dialog)
                Dim attachments = DirectCast(dialog, frmAttachments)
                attachments.MenuAdd.PerformClick()
                attachments.ListView1.Items(0).Selected = True
                attachments.cmdRemove.PerformClick()
                attachments.MenuDetails.PerformClick()
                views.Add(attachments.ListView1.View)
                attachments.MenuList.PerformClick()
                views.Add(attachments.ListView1.View)
                attachments.cmdOK.PerformClick()
            End Sub
        Using New Dialogs(work, Choose(kept))
            Invoke(form, "cmdAttach_Click", Nothing, EventArgs.Empty)
        End Using
        ' An Add cancelled in the file dialog lists nothing more.
        Using New Dialogs(DialogResult.Cancel)
            Invoke(Member(form, "AttachmentForm"), "DoAdd")
        End Using
        Dim list = DirectCast(Member(form, "AttachmentForm"), frmAttachments).ListView1
        Assert.Equal(1, list.Items.Count)
        Assert.Equal("kept.txt", list.Items(0).Text)
        ' The second column holds the full source path, the first the bare file name.
        Assert.Equal(kept, list.Items(0).SubItems(1).Text)
        Assert.Equal(New View() {View.Details, View.List}, views.ToArray)
        ' The count follows removals: two files were added and one was removed.
        Assert.Equal(1, Member(form, "Attachment"))

        ' Without the Attachment setting, attaching shows one message and never creates the
        ' attachments form.
        Dim noFolder = Open(ApolloDatabase("DELETE FROM TBL_GLOBALS WHERE AttributeName = 'Attachment'"), "Apollo")
        Using answers As New Dialogs(DialogResult.OK)
            Invoke(noFolder, "cmdAttach_Click", Nothing, EventArgs.Empty)
            Assert.Single(answers.Seen)
            Assert.StartsWith("Cannot attach files", answers.Seen(0))
        End Using
        Assert.Null(Member(noFolder, "AttachmentForm"))
    End Sub

    <Fact>
    Public Sub SavedDefaultsAreRestoredAtTheNextStart()
        Dim file = ApolloDatabase()
        Dim form = Open(file, "Apollo")
        form.combocomponent.SelectedItem = "UI"
        form.combophase.SelectedItem = "Test"
        form.comboplatform.SelectedItem = "Windows"
        form.comboseverity.SelectedItem = "Low"
        form.combotype.SelectedItem = "Task"
        Using answers As New Dialogs(DialogResult.OK)
            ' Saving the defaults stores the values chosen above and confirms with one message.
            Invoke(form, "MenuSaveDefault_Click", Nothing, EventArgs.Empty)
            Assert.Equal({declares.ResTxt.GetString("cmdsetdefaultmessage")}, answers.Seen)
        End Using
        ' NewRequest is reset so that the next Open sees only what LoadDefaults reads back; the
        ' Default argument then loses to the saved Apollo.
        declares.NewRequest = New declares.RequestInfo
        Dim again = Open(file, "Default")
        Assert.Equal("Apollo|UI|Test|Windows|Low|Task", String.Join("|", again.ComboProject.Text, again.combocomponent.Text, again.combophase.Text, again.comboplatform.Text, again.comboseverity.Text, again.combotype.Text))
    End Sub

    <Fact>
    Public Sub CancelWithChangesSavesOnYesDiscardsOnNoAndStaysOnCancel()
        Dim file = ApolloDatabase()
        Dim form = Open(file, "Apollo")
        form.requesttitle.Text = "Typed"
        form.requestdescription.Text = "Some text."
        ' Cancel in the save prompt leaves the form open.
        Using New Dialogs(DialogResult.Cancel)
            Invoke(form, "cmdClose_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.False(form.IsDisposed)
        ' No closes and disposes the form without writing a row.
        Using New Dialogs(DialogResult.No)
            Invoke(form, "cmdClose_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.True(form.IsDisposed)
        Assert.Equal(0, Query(file, "SELECT * FROM TBL_CHANGE").Rows.Count)

        form = Open(file, "Apollo")
        Attach(form, NewFile("spec.txt"))
        form.requesttitle.Text = "Saved on close"
        form.requestdescription.Text = "Some text."
        ' Yes saves before closing: one prompt, one mail, the row with its attachment flag, and
        ' the copied file.
        Using sink As New SmtpSink, answers As New Dialogs(DialogResult.Yes)
            Invoke(form, "cmdClose_Click", Nothing, EventArgs.Empty)
            sink.Wait(1)
            Assert.Single(answers.Seen)
        End Using
        Assert.True(form.IsDisposed)
        Dim row = Query(file, "SELECT * FROM TBL_CHANGE").Rows(0)
        Assert.Equal("Saved on close", row("Title"))
        Assert.Equal(1, CInt(row("Attachment")))
        Assert.True(IO.File.Exists(Path.Combine(attachmentFolder, row("ID").ToString, "spec.txt")))
    End Sub

    <Fact>
    Public Sub ATypeWithoutWorkflowStartsAtRaised()
        Dim file = ApolloDatabase()
        Dim form = Open(file, "Apollo")
        ' Task has no TBL_STATUS rows, so the save warns that there is no workflow and stores the
        ' status Raised.
        form.combotype.SelectedItem = "Task"
        form.requesttitle.Text = "Plan"
        form.requestdescription.Text = "No workflow yet."
        Using sink As New SmtpSink, answers As New Dialogs(DialogResult.OK)
            Invoke(form, "cmdSave_Click", Nothing, EventArgs.Empty)
            sink.Wait(1)
            Assert.StartsWith("Current request type has no workflow", answers.Seen(0))
        End Using
        Assert.Equal("Raised", Query(file, "SELECT Status FROM TBL_CHANGE").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub AProjectWithoutListsOfItsOwnShowsTheDefaultProjects()
        ' Gemini has rows in none of the list tables, so each list shows its Default project's
        ' single entry: General, Any, All, Normal and Request.
        Dim form = Open(ApolloDatabase("INSERT INTO TBL_PROJECT VALUES ('Gemini', 1)"), "Gemini")
        Assert.Equal("Gemini", form.ComboProject.Text)
        Assert.Equal("General|Any|All|Normal|Request", String.Join("|", Items(form.combocomponent).Concat(Items(form.combophase)).Concat(Items(form.comboplatform)).Concat(Items(form.comboseverity)).Concat(Items(form.combotype))))
    End Sub

End Class
