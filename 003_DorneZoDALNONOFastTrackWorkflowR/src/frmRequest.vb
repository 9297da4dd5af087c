' Windows form that shows one workflow request at a time, lets its assignee edit the title,
' description and drop-list attributes, and moves the request between states with Progress,
' Regress, Assign, Reject and Hold. Load sets the UI culture, resources, help file, window
' position and user profile, reads an optional request ID from the command line, and then calls
' BuildForm. BuildForm and RefreshForm run the same sequence: load the request, PopulateForm,
' point the project object at the request's project, validate or clear error icons, GetStatus into
' StateStruct, update the status bar, EnableForm and list attachments. RequestID, StateStruct and
' ControlsLocked are shared by every handler. While ControlsLocked is True the change handlers
' return at once, so text that code puts into the controls is not written back. Edits go to
' UpdateAttribute as they happen and are saved by CommitRequest from Accept, Close or the save
' prompt before navigation.
Option Strict Off
Option Explicit On 
Imports DorneZo.General

Public Class frmRequest

    ''' <summary>
    ''' The request every handler acts on. It starts at 1 and is replaced by the command-line
    ''' argument, by ValidateID, and by Previous and Next before they call BuildForm. The caption,
    ''' status bar and attachment folder path are all built from it.
    ''' </summary>
    Private RequestID As Integer = 1
    ''' <summary>
    ''' E-mail of the assignee chosen in Assign, Regress or Progress. It is looked up with GetEmail
    ''' just before Notify is called with it.
    ''' </summary>
    Private AssigneeEmail As String = String.Empty
    ''' <summary>
    ''' Default assignee that Progress hands to frmAssign: empty when the next state is Closed, the
    ''' current Windows user when the state has no auto assignee, and the auto assignee otherwise.
    ''' </summary>
    Private NextAssignee As String = String.Empty
    ''' <summary>
    ''' Set after each GetStatus: True when StateStruct.autoassignee is blank or spaces, False when
    ''' the next state has an auto assignee.
    ''' </summary>
    Private NoAutoAssignee As Boolean = False
    ''' <summary>
    ''' True when this user may not edit the loaded request. EnableForm sets it either way, and
    ''' EnableAll(False) also sets it. The description double-click handler checks it because the
    ''' description box stays enabled on read-only requests.
    ''' </summary>
    Private ReadOnlyRequest As Boolean = False
    ''' <summary>
    ''' Guard flag set only through LockControls. The title and combo change handlers return at once
    ''' while it is True, so values filled in by PopulateForm or LoadCombo are not sent to
    ''' UpdateAttribute.
    ''' </summary>
    Private ControlsLocked As Boolean = False
    ''' <summary>
    ''' The last request loaded by BuildForm. -1 means none yet, and cmdGoto then clears txtID after
    ''' a failed lookup.
    ''' </summary>
    Private CurrentID As Integer = -1
    ''' <summary>
    ''' Builds the designer controls and gives StateStruct known empty strings before any request is
    ''' loaded.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Win Form Designer.
        Try
            InitializeComponent()
            ' Each StateStruct string is set to empty so that the Trim, IndexOf and InStr tests in
            ' the handlers have a value to work on before the first GetStatus fills them.
            StateStruct.assigneemail = String.Empty
            StateStruct.autoassignee = String.Empty
            StateStruct.project = String.Empty
            StateStruct.type = String.Empty
            StateStruct.currentstate = String.Empty
            StateStruct.nextstate = String.Empty
            StateStruct.autoprompt = String.Empty
            StateStruct.previousstate = String.Empty
        Catch ex As Exception
            ' A failure here is only shown in a message box, and the constructor still returns a
            ' form.
            MessageBox.Show(ex.Message)

        End Try
        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Requests Form Activity"
    '-----------------------------------------------------------------------------------------------------
    ' Form Level Activity
    '-----------------------------------------------------------------------------------------------------
    Private Sub frmRequest_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The command-line arguments are read once and tested twice: first to parse RequestID, and
        ' again after the project object exists to decide whether to build the form.
        Dim cmds() As String

        Try
            'Get the current culture 
            Dim ci As InputLanguage = InputLanguage.DefaultInputLanguage
            ' The UI culture is taken from the default input language, so ResTxt and the help
            ' namespace pick resources for that language.
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(ci.Culture.Name)

            'Get the resource manager assembly
            ResTxt = System.Resources.ResourceManager.CreateFileBasedResourceManager("dalnono", Application.StartupPath + "\Resources", Nothing)
            ' The two-letter language code is passed with the help file name so the library can
            ' select a help file for that language.
            IsoName = ci.Culture.TwoLetterISOLanguageName

            ' Create a new library
            DalnonoLib = New DorneZo.General.dalnonoLibrary
            ' Set DALNONO helpfile name
            DalnonoLib.SelectHelpNameSpace("cms.chm", HLPCMW, Application.StartupPath, IsoName)

            ' Load Window attributes from registry settings
            ReadRegistrySettings()

            ' Set cursor 
            Me.Cursor = Cursors.AppStarting
            ' DoEvents lets the AppStarting cursor paint before the slower registry, resource and
            ' profile work.
            Application.DoEvents()

            ' Localize tooltip stings etc
            Localize()

            ' Read user profile
            UserProfile = New DorneZo.General.dalnonoUserSettings(Application.ProductVersion)

            ' Check if the user is registered to use DALNONO Workflow tool
            If Not UserProfile.DalnonoRegistered Then
                ' An unregistered user leaves here, before any connection check or request load.
                ' The Finally block still restores the cursor.
                Application.Exit()
                Exit Sub
            End If

            ' A .ftr file names the server and database, so the argument is read before the
            ' connection is checked and used. Element 0 is the program path, so an upper bound
            ' above 0 means a request argument was given.
            cmds = Environment.GetCommandLineArgs
            ' Only the first argument is used. ParseArgument returning -1 sends the form down the
            ' read-only branch below instead of loading anything.
            If cmds.GetUpperBound(0) > 0 Then RequestID = GeneralFunctions.ParseArgument(cmds(1))

            ' Check if the user is successfully connected to the requests management
            ' database.
            If UserProfile.Connection.Trim = String.Empty Then
                ' A blank connection string ends startup before DALNONOProj is created, so no
                ' handler that needs the project object can run with an empty connection.
                MessageBox.Show("Cannot validate connection to DALNONO Repository.  Please define a valid connection and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                Exit Sub
            End If

            ' Set project object
            DALNONOProj = New DorneZo.General.DALNONOProject(UserProfile.Project, UserProfile.Connection, Environment.UserName)

            ' Without an argument no request is loaded. The editing controls are disabled and the
            ' user must type an ID and press Goto.
            If cmds.GetUpperBound(0) > 0 Then
                Try
                    If RequestID <> -1 Then
                        ' The lock taken here does not last through the whole load. BuildForm
                        ' calls PopulateForm and LockControls(False) internally, and those clear
                        ' it. An unknown request leaves the form as it is without an argument.
                        LockControls(True)
                        ' When the ID does not exist, BuildForm has already shown its "Cannot
                        ' find" message. EnableAll(False) then disables every editing command.
                        If Not BuildForm(RequestID) Then EnableAll(False)
                        LockControls(False)
                    Else
                        ' A -1 argument only marks the request read-only. No controls are disabled
                        ' and no request is loaded.
                        ReadOnlyRequest = True
                    End If
                Catch exp As Exception
                    ' The error is re-raised with only its message. The outer Catch shows that
                    ' message and the Finally restores the cursor, so the form stays open.
                    Throw New Exception(exp.Message)
                End Try
            Else
                ' DALNONOProj already exists at this point, so the role test inside EnableAll can
                ' read UserRole.
                EnableAll(False)
            End If

        Catch exp As Exception
            MessageBox.Show(exp.Message)

        Finally
            ' Restore cursor
            Me.Cursor = Cursors.Arrow

        End Try

    End Sub
    ''' <summary>
    ''' Close checks for unsaved edits only when a request has ever been loaded, because
    ''' DalnonoRequests is created by the first successful BuildForm. Yes commits and closes, No
    ''' closes without committing, and Cancel returns to the form.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            If Not (DalnonoRequests Is Nothing) Then
                If DalnonoRequests.Requests.HasChanges Then
                    Dim Ans As Integer = 1
                    Ans = MessageBox.Show("This request has unsaved modifications.  Please select Yes to save and exit, No to abandon changes and exit or Cancel to return to request.", Application.ProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
                    If Ans = DialogResult.Yes Then
                        DalnonoRequests.CommitRequest()
                        ' Rewriting the caption drops the trailing "*" that the edit handlers add.
                        Me.Text = "Workflow Request: " + RequestID.ToString
                    End If
                    If Ans = DialogResult.Cancel Then
                        Exit Sub
                    End If
                End If
            End If

            Me.Close()

        Catch exp As Exception
            MessageBox.Show(exp.Message)

        End Try
    End Sub
    ''' <summary>
    ''' Accept runs ValidateForm first, so an invalid drop-list value blocks the save and marks
    ''' every bad field. It commits only when the data set reports changes, and then greys itself
    ''' out until the next edit enables it again.
    ''' </summary>
    Private Sub cmdAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAccept.Click

        If Not ValidateForm() Then
            MessageBox.Show("Please correct validation errors and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If DalnonoRequests.Requests.HasChanges Then
            DalnonoRequests.CommitRequest()
            Me.Text = "Workflow Request: " + RequestID.ToString
            cmdAccept.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Uses the same validation gate as Accept and Regress, then hands the state change to
    ''' Progress.
    ''' </summary>
    Private Sub cmdProgress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProgress.Click
        Dim newassignee As String = String.Empty
        Dim comment As String = String.Empty

        If Not ValidateForm() Then
            MessageBox.Show("Please correct validation errors and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Progress()

    End Sub
    ''' <summary>
    ''' Reassigns the request without changing its state. frmAssign opens with the current project
    ''' and user. On OK the new assignee and comment are written, the assignee is e-mailed, and the
    ''' form is reloaded.
    ''' </summary>
    Private Sub cmdAssign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAssign.Click
        Dim Ans As Integer = 1
        Dim comment As String
        Dim assignee As String
        Dim txt As String

        If Not ValidateForm() Then
            MessageBox.Show("Please correct validation errors and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        txt = "Modify the assignee, update the comment and press Accept.  You will not be able to modify this request once reassigned."
        Dim frmA As New frmAssign(ComboProject.Text, _
                                  Environment.UserName, _
                                  True, _
                                  False, _
                                  txt)
        assignee = String.Empty
        comment = String.Empty
        frmA.ShowDialog()
        If Not frmA.cancel Then
            ' The "*" marks the change until RefreshForm, through PopulateForm, rewrites the
            ' caption from the loaded row.
            Me.Text = "Workflow Request: " + RequestID.ToString + "*"
            assignee = frmA.ComboAssignee.Text
            comment = frmA.comment + vbNewLine
            ' The e-mail lookup here takes the project from UserProfile.Project, whereas Regress
            ' and Progress pass ComboProject.Text. The two agree after a project change because
            ' that handler sets UserProfile.Project.
            AssigneeEmail = DALNONOProj.GetEmail(assignee, UserProfile.Project)
            DalnonoRequests.UpdateAssignee(RequestID, assignee, comment, Environment.UserName)
            ' Notify receives the project, the sender's e-mail, the title, the database, the
            ' request ID, the recipient's e-mail and the SMTP setting.
            DalnonoLib.Notify(ComboProject.Text, DALNONOProj.UserEmail, txtTitle.Text, UserProfile.Database, RequestID, _
                AssigneeEmail, DALNONOProj.SMTP)
            cmdAccept.Enabled = False
            ' Reloading runs EnableForm again. When the new assignee is not the current user, the
            ' form becomes read-only, as the dialog text warns.
            Call RefreshForm(RequestID)
        End If
        ' The dialog is disposed whether it was accepted or cancelled.
        frmA.Dispose()
        frmA = Nothing

    End Sub
    ''' <summary>
    ''' Adds files to the request. It needs a configured attachment folder, collects full paths from
    ''' the attachments dialog, copies them into the request's folder, lists the folder again and
    ''' flags the request as having attachments.
    ''' </summary>
    Private Sub cmdAttach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAttach.Click
        Dim I As Integer = 0
        Dim j As Integer = 0
        Dim item As ListViewItem
        Dim frm As frmAttachments
        Dim AttachReq() As String

        Try
            If DALNONOProj.Attachment = String.Empty Then
                MessageBox.Show("Cannot attach files to request because the attachment folder is not configured correctly.  Please ask your administrator to configure the attachment folder.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            frm = New frmAttachments
            frm.ShowDialog()
            ' If the dialog closes with an empty list, nothing is copied and the request is not
            ' flagged.
            If frm.ListView1.Items.Count > 0 Then
                I = frm.ListView1.Items.Count

                ' The array is sized from the item count. For example, three items give ReDim
                ' AttachReq(2), which has indexes 0 to 2, one per item in list order.
                ReDim AttachReq(I - 1)

                For Each item In frm.ListView1.Items
                    ' The path comes from the second column of each row, SubItems(1), not from the
                    ' item text.
                    AttachReq(j) = item.SubItems(1).Text
                    j += 1
                Next
                ' Files go under the attachment root for RequestID. LoadAttachments then reads
                ' Attachment + "\" + RequestID, so the new names appear straight away.
                DalnonoLib.CopyAttachment(RequestID, AttachReq, DALNONOProj.Attachment)
                Call LoadAttachments()
                ' The attachment flag is passed to UpdateAttachment only after the copy and the
                ' reload have run without an exception.
                DalnonoRequests.UpdateAttachment(RequestID, True, Environment.UserName)
            End If
            frm.Dispose()
            frm = Nothing

        Catch exp As Exception
            MessageBox.Show(exp.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Opens Explorer on the request's attachment folder. The path is built the same way as in
    ''' LoadAttachments. Passing txtID through Convert.ToInt32 drops leading zeros, so "0042" opens
    ''' the folder named "42", matching RequestID.ToString.
    ''' </summary>
    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim PID As Integer = 0

        PID = Shell("explorer.exe """ + DALNONOProj.Attachment + "\" + Convert.ToInt32(txtID.Text).ToString + """", AppWinStyle.NormalFocus)


    End Sub
    ''' <summary>
    ''' Saves or keeps pending edits, checks the typed ID, and loads it. When the load fails, the
    ''' text box and RequestID go back to the request still on screen.
    ''' </summary>
    Private Sub cmdGoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGoto.Click
        Dim Ans As Integer = 1
        ' RequestID is captured before ValidateID replaces it with the typed value, so a failed
        ' load can restore it.
        Dim current_id As Integer = RequestID

        Try
            If Not DalnonoRequests Is Nothing Then
                If DalnonoRequests.Requests.HasChanges() Then
                    Dim response As Integer = 1
                    ' Only Yes and No are offered. No continues without committing, and the
                    ' following load replaces what the form shows.
                    response = MessageBox.Show("Do you wish to save your changes?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                    If response = DialogResult.Yes Then
                        DalnonoRequests.CommitRequest()
                        Me.Text = "Workflow Request: " + RequestID.ToString
                    End If
                End If
            End If

        Catch exp As Exception
            MessageBox.Show(exp.Message)
        End Try

        ' ValidateID returns False for blank, non-numeric or non-positive text. In those cases
        ' nothing is loaded and the cursor is not changed.
        If ValidateID() Then
            ' The attachment text is cleared first because LoadAttachments leaves it untouched
            ' when the new request has no folder, which would otherwise keep showing the previous
            ' request's files.
            txtAttach.Text = String.Empty
            Me.Cursor = Cursors.WaitCursor
            Try
                ' On failure txtID goes back to the last ID loaded, or is emptied if none was.
                If Not BuildForm(RequestID) Then
                    If CurrentID = -1 Then
                        txtID.Text = String.Empty
                    Else
                        txtID.Text = CurrentID.ToString
                    End If
                    ' The failed load emptied the data set: the shown request is loaded again, as
                    ' Next and Previous do. stbId keeps its designer text "ID:" until one is shown.
                    RequestID = current_id
                    ' For example, after request 7 has been shown, stbId reads "0007", which
                    ' contains no "ID", so RefreshForm(7) refills the form.
                    If stbId.Text.IndexOf("ID") < 0 Then RefreshForm(RequestID)
                Else
                    CurrentID = RequestID
                End If
            Catch exp As Exception
                MessageBox.Show(exp.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
            Me.Cursor = Cursors.Arrow
        End If

    End Sub
#End Region
#Region " Requests Toolbar Activity"
    '-----------------------------------------------------------------------------------------------------
    ' Command Bar activity
    '-----------------------------------------------------------------------------------------------------
    Private Sub cmdReject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReject.Click
        ' Reject is refused when the current state name contains "Hold" or "Reject" anywhere,
        ' because this is a substring test. EnableAll keeps the button off for users whose role is
        ' not Administrator.
        Dim currentstate As String = StateStruct.currentstate

        If currentstate.IndexOf("Hold") >= 0 Then
            MessageBox.Show("Cannot reject a held request.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If currentstate.IndexOf("Reject") >= 0 Then
            MessageBox.Show("Cannot reject a rejected request.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' After the reject call the form is reloaded, so the status bar and enabled controls
        ' follow the new state.
        DalnonoRequests.RejectRequest(RequestID, DALNONOProj.Administrator, Environment.UserName)

        Call RefreshForm(RequestID)

    End Sub
    ''' <summary>
    ''' Uses the same two substring guards as Reject, then asks the request object to hold the
    ''' request and reloads the form.
    ''' </summary>
    Private Sub cmdHold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHold.Click
        Dim currentstate As String

        currentstate = StateStruct.currentstate
        If currentstate.IndexOf("Hold") >= 0 Then
            MessageBox.Show("Cannot put on hold a held request.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If currentstate.IndexOf("Reject") >= 0 Then
            MessageBox.Show("Cannot put on hold a rejected request.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        DalnonoRequests.HoldRequest(RequestID, DALNONOProj.Administrator, Environment.UserName)
        RefreshForm(RequestID)

    End Sub
    ''' <summary>
    ''' Moves the request back one state. Rejected, held and Closed requests are refused, as are
    ''' invalid fields and a request whose previous state equals its current one. The user gives a
    ''' reason and an assignee, the request is moved to previousstate, the assignee is e-mailed, and
    ''' the form is reloaded.
    ''' </summary>
    Private Sub cmdRegress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegress.Click
        Dim revalidate As Boolean = False
        Dim reassign As Boolean = True
        Dim reason As String
        Dim newassignee As String

        ' InStr is 1-based and returns 0 when the text is absent, so a result greater than 0 means
        ' "Rejected" occurs somewhere in the state name.
        If InStr(StateStruct.currentstate, "Rejected") > 0 Then
            MessageBox.Show("Cannot regress a rejected request", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If InStr(StateStruct.currentstate, "Hold") > 0 Then
            MessageBox.Show("Cannot regress a held request", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Closed is tested by exact equality, unlike the substring tests above.
        If StateStruct.currentstate = "Closed" Then
            MessageBox.Show("Cannot regress a closed request", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If Not ValidateForm() Then
            MessageBox.Show("Please correct validation errors and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' previousstate comes from the last GetStatus. Equal current and previous states are taken
        ' to mean the request is at its first state.
        If StateStruct.currentstate = StateStruct.previousstate Then
            MessageBox.Show("Cannot regress a request that is at the initial state.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim txt As String = "Please explain why you are regressing this request."
        Dim frmA As New frmAssign(ComboProject.Text, _
                                  Environment.UserName, _
                                  reassign, _
                                  revalidate, _
                                  txt)
        reason = String.Empty
        newassignee = String.Empty
        frmA.ShowDialog()
        Dim assignee As String = String.Empty
        If Not frmA.cancel Then
            reason = frmA.TextComment.Text + vbNewLine
            assignee = frmA.ComboAssignee.Text
            ' The dialog is disposed and cleared as soon as its values are read, so the disposal
            ' after the If block only acts on the cancel path.
            frmA.Dispose()
            frmA = Nothing
            AssigneeEmail = DALNONOProj.GetEmail(assignee, ComboProject.Text)
            ' The same ProgressRequest call that Progress uses moves the request backwards here,
            ' with previousstate as the target state.
            DalnonoRequests.ProgressRequest(RequestID, Environment.UserName, StateStruct.currentstate, _
                                        StateStruct.previousstate, assignee, AssigneeEmail, reason)
            DalnonoLib.Notify(ComboProject.Text, DALNONOProj.UserEmail, txtTitle.Text, UserProfile.Database, RequestID, _
                AssigneeEmail, DALNONOProj.SMTP)
            RefreshForm(RequestID)
        End If
        If Not frmA Is Nothing Then frmA.Dispose()
        frmA = Nothing

    End Sub
    ''' <summary>
    ''' Saves or keeps pending edits, then loads the ID one below the typed one. For example, with
    ''' "5" it tries 4, and if 4 is missing it shows the not-found message and loads 5 again.
    ''' </summary>
    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        Dim current_id As Integer = 1

        Try
            If Not DalnonoRequests Is Nothing Then
                If DalnonoRequests.Requests.HasChanges() Then
                    Dim response As Integer = 1
                    response = MessageBox.Show("Do you wish to save your changes?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                    If response = DialogResult.Yes Then
                        DalnonoRequests.CommitRequest()
                        Me.Text = "Workflow Request: " + RequestID.ToString
                    End If
                End If
            End If

        Catch exp As Exception
            MessageBox.Show(exp.Message)
        End Try

        If ValidateID() Then
            Try
                txtAttach.Text = String.Empty
                If txtID.Text.Trim() <> String.Empty Then
                    current_id = Convert.ToInt32(txtID.Text)
                    ' At ID 1 nothing is loaded, so navigation never goes below 1.
                    If current_id > 1 Then
                        RequestID = current_id - 1
                        txtID.Text = RequestID.ToString
                        ' A failed BuildForm has left the request table empty, so the previous ID
                        ' is built again to refill both the data set and the form.
                        If Not BuildForm(RequestID) Then
                            RequestID = current_id
                            BuildForm(RequestID)
                        End If
                    End If
                End If
            Catch exp As Exception
                ' After an error, RequestID and the text box are put back to the ID that was typed
                ' before the move.
                MessageBox.Show(exp.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                RequestID = current_id
                txtID.Text = RequestID
            End Try
        End If


    End Sub
    ''' <summary>
    ''' Like Previous but one ID higher, with no upper limit. For example, from 10 it tries 11, and
    ''' if 11 is missing it shows the message and rebuilds 10.
    ''' </summary>
    Private Sub cmdnext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdnext.Click
        Dim current_id As Integer = 1

        Try
            If Not DalnonoRequests Is Nothing Then
                If DalnonoRequests.Requests.HasChanges() Then
                    Dim response As Integer = 1
                    response = MessageBox.Show("Do you wish to save your changes?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                    If response = DialogResult.Yes Then
                        DalnonoRequests.CommitRequest()
                        Me.Text = "Workflow Request: " + RequestID.ToString
                    End If
                End If
            End If

        Catch exp As Exception
            MessageBox.Show(exp.Message)
        End Try

        If ValidateID() Then
            Try
                txtAttach.Text = String.Empty
                If txtID.Text.Trim() <> String.Empty Then
                    current_id = Convert.ToInt32(txtID.Text)
                    RequestID = current_id + 1
                    txtID.Text = RequestID.ToString

                    If Not BuildForm(RequestID) Then
                        RequestID = current_id
                        BuildForm(RequestID)
                    End If
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                RequestID = current_id
                txtID.Text = RequestID.ToString

            End Try
        End If

    End Sub
    ''' <summary>
    ''' Sends an F1 keystroke, so help is shown exactly as if the user had pressed the key.
    ''' </summary>
    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        SendKeys.Send("{F1}")

    End Sub

#End Region
#Region "Requests Attributes Activity"
    '-----------------------------------------------------------------------------------------------------
    ' Attributes Activity
    '-----------------------------------------------------------------------------------------------------
    Private Sub textDescription_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescription.DoubleClick
        ' A double-click on the description appends a timestamped-style comment entry instead of
        ' allowing free editing. Read-only and Closed requests are ignored. A blank reply changes
        ' nothing. Otherwise the entry is appended on a new line, written as the Description
        ' attribute, scrolled into view, and Accept is enabled.
        Dim comment As String = String.Empty

        If ReadOnlyRequest Then
            Exit Sub
        End If

        If StateStruct.currentstate = "Closed" Then
            Exit Sub
        End If

        ' The value tested below is whatever PromptUser leaves in comment.
        DalnonoRequests.PromptUser("Enter description updates", Environment.UserName, _
                                Environment.UserName, comment, True)
        If comment.Trim <> String.Empty Then
            ' The text appended to the description is comment as left by BuildComments, which also
            ' receives the action label, the current state and the user.
            DalnonoRequests.BuildComments(comment, "Edit Description", StateStruct.currentstate, Environment.UserName)
            txtDescription.Text += vbNewLine + comment
            DalnonoRequests.UpdateAttribute(RequestID, "Description", txtDescription.Text, _
                Environment.UserName)
            ScrollDown()
            cmdAccept.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Changes the request's project. Text that is not in the list only shows an error icon. A
    ''' valid choice writes the attribute, makes the new project the default in UserProfile and
    ''' DALNONOProj, and refills the other drop lists for that project.
    ''' </summary>
    Private Sub ComboProject_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboProject.SelectedIndexChanged
        If ControlsLocked Then
            Exit Sub
        End If

        If ComboProject.FindStringExact(ComboProject.Text) < 0 Then
            ErrorProvider1.SetError(lblProject, "Please select a valid value from the drop list.")
        Else
            ' The form stays locked while LoadCombo clears and refills the lists, because clearing
            ' a list can raise its SelectedIndexChanged handler, which would otherwise write
            ' values.
            LockControls(True)
            ErrorProvider1.SetError(lblProject, String.Empty)
            DalnonoRequests.UpdateAttribute(RequestID, "Project", ComboProject.Text, Environment.UserName)
            UserProfile.Project = ComboProject.Text
            DALNONOProj.ProjectName = ComboProject.Text
            LoadCombo()
            LockControls(False)
            ' The result of ValidateForm is not used here. It marks any current value that is
            ' missing from the new project's lists.
            ValidateForm()
        End If

    End Sub
    ''' <summary>
    ''' Every keystroke marks the caption and enables Accept. A blank title only shows an error and
    ''' is not written, so the data set keeps the last non-blank title.
    ''' </summary>
    Private Sub txtTitle_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle.TextChanged
        If ControlsLocked Then
            Exit Sub
        End If

        Me.Text = "Workflow Request: " + RequestID.ToString + "*"
        cmdAccept.Enabled = True
        If txtTitle.Text.Trim = String.Empty Then
            ErrorProvider1.SetError(lblTitle, "Title cannot be blank. Please enter a valid title")
        Else
            DalnonoRequests.UpdateAttribute(RequestID, "Title", txtTitle.Text, Environment.UserName)
            ErrorProvider1.SetError(lblTitle, String.Empty)
        End If

    End Sub
    ''' <summary>
    ''' FindStringExact returns -1 when the text matches no list item exactly, ignoring case. Only
    ''' values that are in the list are written to the Type attribute.
    ''' </summary>
    Private Sub ComboType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboType.SelectedIndexChanged
        If ControlsLocked Then
            Exit Sub
        End If

        Me.Text = "Workflow Request: " + RequestID.ToString + "*"
        cmdAccept.Enabled = True
        If ComboType.FindStringExact(ComboType.Text) < 0 Then
            ErrorProvider1.SetError(lblType, "Please select a valid value from the drop list.")
        Else
            ErrorProvider1.SetError(lblType, String.Empty)
            DalnonoRequests.UpdateAttribute(RequestID, "Type", ComboType.Text, Environment.UserName)
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as Type, for the Platform attribute.
    ''' </summary>
    Private Sub ComboPlatform_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboPlatform.SelectedIndexChanged
        If ControlsLocked Then
            Exit Sub
        End If

        Me.Text = "Workflow Request: " + RequestID.ToString + "*"
        cmdAccept.Enabled = True
        If ComboPlatform.FindStringExact(ComboPlatform.Text) < 0 Then
            ErrorProvider1.SetError(lblPlatform, "Please select a valid value from the drop list.")
        Else
            ErrorProvider1.SetError(lblPlatform, String.Empty)
            DalnonoRequests.UpdateAttribute(RequestID, "Platform", ComboPlatform.Text, Environment.UserName)
        End If

    End Sub
    ''' <summary>
    ''' Same pattern as Type, for the Component attribute.
    ''' </summary>
    Private Sub ComboComponent_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboComponent.SelectedIndexChanged
        If ControlsLocked Then
            Exit Sub
        End If

        Me.Text = "Workflow Request: " + RequestID.ToString + "*"
        cmdAccept.Enabled = True
        If ComboComponent.FindStringExact(ComboComponent.Text) < 0 Then
            ErrorProvider1.SetError(lblComponent, "Please select a valid value from the drop list.")
        Else
            ErrorProvider1.SetError(lblComponent, String.Empty)
            DalnonoRequests.UpdateAttribute(RequestID, "Component", ComboComponent.Text, Environment.UserName)
        End If

    End Sub
    ''' <summary>
    ''' Same pattern as Type, for the Phase attribute.
    ''' </summary>
    Private Sub ComboPhase_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboPhase.SelectedIndexChanged
        If ControlsLocked Then
            Exit Sub
        End If

        Me.Text = "Workflow Request: " + RequestID.ToString + "*"
        cmdAccept.Enabled = True
        If ComboPhase.FindStringExact(ComboPhase.Text) < 0 Then
            ErrorProvider1.SetError(lblPhase, "Please select a valid value from the drop list.")
        Else
            ErrorProvider1.SetError(lblPhase, String.Empty)
            DalnonoRequests.UpdateAttribute(RequestID, "Phase", ComboPhase.Text, Environment.UserName)
        End If

    End Sub

    ''' <summary>
    ''' Same pattern as Type. An empty target release is flagged here, although ValidateForm accepts
    ''' it blank.
    ''' </summary>
    Private Sub ComboTargetRelease_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboTargetRelease.SelectedIndexChanged
        If ControlsLocked Then
            Exit Sub
        End If

        Me.Text = "Workflow Request: " + RequestID.ToString + "*"
        cmdAccept.Enabled = True
        If ComboTargetRelease.FindStringExact(ComboTargetRelease.Text) < 0 Then
            ErrorProvider1.SetError(lblTargetRelease, "Please select a valid value from the drop list.")
        Else
            ErrorProvider1.SetError(lblTargetRelease, String.Empty)
            DalnonoRequests.UpdateAttribute(RequestID, "TargetRelease", ComboTargetRelease.Text, Environment.UserName)
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as Type, for the Severity attribute.
    ''' </summary>
    Private Sub ComboSeverity_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboSeverity.SelectedIndexChanged
        If ControlsLocked Then
            Exit Sub
        End If

        Me.Text = "Workflow Request: " + RequestID.ToString + "*"
        cmdAccept.Enabled = True
        If ComboSeverity.FindStringExact(ComboSeverity.Text) < 0 Then
            ErrorProvider1.SetError(lblSeverity, "Please select a valid value from the drop list.")
        Else
            ErrorProvider1.SetError(lblSeverity, String.Empty)
            DalnonoRequests.UpdateAttribute(RequestID, "Severity", ComboSeverity.Text, Environment.UserName)
        End If

    End Sub

#End Region
#Region " Form Logic "
    '-----------------------------------------------------------------------------------------------------
    ' Form logic
    '-----------------------------------------------------------------------------------------------------

    Private Sub frmRequest_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Only the window settings are saved on closing. Unsaved request edits are handled by the
        ' Close button, and an error here does not cancel the close.
        Try
            ' Save window settings
            SaveRegistrySettings()

        Catch exp As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name + ": " + exp.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Skipped when the library was never created, for example when startup stopped early, and
    ''' skipped when the form is minimized, so the values from the last non-minimized close remain.
    ''' The only window states stored are therefore Normal and Maximized.
    ''' </summary>
    Private Sub SaveRegistrySettings()
        ' Save window settings
        Try
            If Not DalnonoLib Is Nothing Then
                If Not Me.WindowState = FormWindowState.Minimized Then
                    DalnonoLib.RegistryWrite(Me.Top, Application.ProductName, "Top")
                    DalnonoLib.RegistryWrite(Me.Left, Application.ProductName, "Left")
                    DalnonoLib.RegistryWrite(Me.Width, Application.ProductName, "Width")
                    DalnonoLib.RegistryWrite(Me.Height, Application.ProductName, "Height")
                    DalnonoLib.RegistryWrite(CInt(Me.WindowState), Application.ProductName, "WindowState")
                End If
            End If

        Catch exp As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name + ": " + exp.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
    ''' <summary>
    ''' Restores the position and size saved by SaveRegistrySettings. Top and Left default to 0.
    ''' Width and Height default to the designer size.
    ''' </summary>
    Private Sub ReadRegistrySettings()
        ' Read window settings
        Dim value As Integer
        Try
            If Not DalnonoLib Is Nothing Then
                value = 1
                ' Top
                DalnonoLib.RegistryRead(Me.Top, Application.ProductName, "Top", 0)
                ' Left
                DalnonoLib.RegistryRead(Me.Left, Application.ProductName, "Left", 0)
                ' Width
                DalnonoLib.RegistryRead(Me.Width, Application.ProductName, "Width", Me.Width)
                ' Height
                DalnonoLib.RegistryRead(Me.Height, Application.ProductName, "Height", Me.Height)
                ' Read Window state
                DalnonoLib.RegistryRead(value, Application.ProductName, "WindowState", 0)
                ' FormWindowState values are Normal 0, Minimized 1 and Maximized 2. The default
                ' passed for WindowState is 0, which gives Normal. Any other stored number matches
                ' no case and leaves the designer state.
                Select Case value
                    Case FormWindowState.Normal : Me.WindowState = FormWindowState.Normal
                    Case FormWindowState.Minimized : Me.WindowState = FormWindowState.Minimized
                    Case FormWindowState.Maximized : Me.WindowState = FormWindowState.Maximized
                End Select
            End If

        Catch exp As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name + ": " + exp.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Sets the guard flag and shows a wait or arrow cursor. Calls do not nest: any
    ''' LockControls(False) clears the flag, including the one in PopulateForm's Finally block.
    ''' </summary>
    Private Sub LockControls(ByVal Value As Boolean)
        Try
            ControlsLocked = Value
            If ControlsLocked Then
                Me.Cursor = Cursors.WaitCursor
                ' DoEvents lets the cursor change paint before the work that follows.
                Application.DoEvents()
            Else
                Me.Cursor = Cursors.Arrow
                Application.DoEvents()
            End If
        Catch exp As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name + ": " + exp.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
    ''' <summary>
    ''' Returns True only for text that parses as an integer greater than 0, and in that case sets
    ''' RequestID. Blank text returns False without a message.
    ''' </summary>
    Private Function ValidateID() As Boolean
        If txtID.Text.Trim <> String.Empty Then
            If Integer.TryParse(txtID.Text, Nothing) Then
                ' Zero or a negative number clears the box and returns False.
                If Convert.ToInt32(txtID.Text) <= 0 Then
                    MessageBox.Show("Request ID must be larger than zero.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    txtID.Text = String.Empty
                    Return False
                End If
                RequestID = Convert.ToInt32(txtID.Text)
                Return True
            Else
                ' For example, typing "abc" after viewing request 12 puts "12" back in the box.
                ' Before any request has been shown, stbId still holds its designer text with
                ' "ID", so the box is emptied instead.
                MessageBox.Show("Please enter a numeric request number.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                If stbId.Text.IndexOf("ID") >= 0 Then
                    txtID.Text = String.Empty
                Else
                    txtID.Text = RequestID.ToString
                End If
            End If
        End If
        Return False

    End Function
    ''' <summary>
    ''' Reloads the current request after a state or assignee change. It does not test for a missing
    ''' row, create DalnonoRequests, reload roles or drop lists, or set txtID, so it relies on an
    ''' earlier successful BuildForm.
    ''' </summary>
    Private Function RefreshForm(ByVal ID As Integer) As Boolean
        Dim currentAssignee As String = String.Empty
        Dim Initiator As String = String.Empty
        Dim RaisedDate As Date
        Dim project As String = String.Empty

        DalnonoRequests.LoadRequests(ID)
        Call PopulateForm(StateStruct, Initiator, RaisedDate, currentAssignee)
        ' The project object follows whatever project the reloaded row shows.
        DALNONOProj.ProjectName = ComboProject.Text
        LockControls(False)
        ' Validation icons are shown only when the request is open and assigned to the current
        ' user. Otherwise they are cleared, because EnableForm disables those controls for this
        ' user.
        If StateStruct.currentstate <> "Closed" And currentAssignee = Environment.UserName Then
            Call ValidateForm()
        Else
            Call UnsetErrorProvider()
        End If
        ' Called after PopulateForm has put the project, current state and type into StateStruct.
        ' nextstate, previousstate, autoassignee and autoprompt are read only after this call, by
        ' the status bar, Progress and Regress.
        DALNONOProj.GetStatus(StateStruct)
        ' The status bar is written after GetStatus so the next state and the auto-assign fields
        ' match the loaded request.
        Call UpdateStatusBar(StateStruct, Initiator, RaisedDate, currentAssignee)
        If StateStruct.autoassignee.Trim <> String.Empty Then
            NoAutoAssignee = False
        Else
            NoAutoAssignee = True
        End If
        EnableForm(StateStruct.currentstate, currentAssignee)
        LoadAttachments()
        ' Accept is disabled last because EnableAll(True), inside EnableForm, turns it on, and a
        ' fresh load has nothing to save.
        cmdAccept.Enabled = False
        ScrollDown()
    End Function
    ''' <summary>
    ''' Loads a request by ID. When the ID is missing it shows a message and returns False, leaving
    ''' the controls as they were but the request table empty. When the ID exists it returns True
    ''' and fills the whole form, setting txtID and CurrentID. Because True is set before the rest
    ''' runs, a later exception reaches the caller instead of producing False.
    ''' </summary>
    Private Function BuildForm(ByVal ID As Integer) As Boolean
        Dim currentAssignee As String = String.Empty
        Dim Initiator As String = String.Empty
        Dim RaisedDate As Date
        Dim project As String = String.Empty

        ' Load request from data store
        If DalnonoRequests Is Nothing Then
            ' DalnonoRequests is created on the first load only, using the profile's project and
            ' connection.
            DalnonoRequests = New MaintainRequest(UserProfile.Project, UserProfile.Connection)
        End If

        ' A row count of zero after loading is the only sign that the ID does not exist.
        DalnonoRequests.LoadRequests(ID)
        If DalnonoRequests.Requests.TBL_CHANGE.Rows.Count = 0 Then
            MessageBox.Show("Cannot find request number " + ID.ToString + ". Please enter a valid number and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If
        BuildForm = True

        ' Setting txtID raises txtID_TextChanged, which enables Goto, Next and Previous.
        txtID.Text = ID.ToString
        CurrentID = ID
        Call PopulateForm(StateStruct, Initiator, RaisedDate, currentAssignee)
        ' This first status-bar update shows the ID, state, assignee, initiator and date right
        ' away. Next-state and auto-assign fields still hold the previous request's values until
        ' the second update after GetStatus.
        Call UpdateStatusBar(StateStruct, Initiator, RaisedDate, currentAssignee)

        ' LoadProject, which fills the project list, is called only on this branch, when no
        ' project object exists yet.
        If DALNONOProj Is Nothing Then
            DALNONOProj = New DorneZo.General.DALNONOProject(ComboProject.Text, UserProfile.Connection, Environment.UserName)
            ' GetRoles is called before EnableForm, which reads the resulting UserRole through
            ' EnableAll to switch Reject and Hold.
            DALNONOProj.GetRoles(Environment.UserName, ComboProject.Text)
            LockControls(True)
            LoadProject()
            LoadCombo()
            LockControls(False)
        Else
            ' The project object follows the loaded request's project before roles and lists are
            ' read, since LoadCombo filters by DALNONOProj.ProjectName.
            DALNONOProj.ProjectName = ComboProject.Text
            DALNONOProj.GetRoles(Environment.UserName, ComboProject.Text)
            LockControls(True)
            LoadCombo()
            LockControls(False)
        End If
        ' Same rule as in RefreshForm: validation icons only for an open request held by the
        ' current user.
        If StateStruct.currentstate <> "Closed" And currentAssignee = Environment.UserName Then
            Call ValidateForm()
        Else
            Call UnsetErrorProvider()
        End If
        DALNONOProj.GetStatus(StateStruct)
        Call UpdateStatusBar(StateStruct, Initiator, RaisedDate, currentAssignee)
        If StateStruct.autoassignee.Trim <> String.Empty Then
            NoAutoAssignee = False
        Else
            NoAutoAssignee = True
        End If
        EnableForm(StateStruct.currentstate, currentAssignee)
        LoadAttachments()
        cmdAccept.Enabled = False
        ScrollDown()
    End Function
    ''' <summary>
    ''' Selecting from the text length moves the caret to the end, and ScrollToCaret brings into
    ''' view the last lines, where description updates are appended.
    ''' </summary>
    Private Sub ScrollDown()
        txtDescription.Select(txtDescription.TextLength, 1)
        txtDescription.ScrollToCaret()
    End Sub
    ''' <summary>
    ''' Decides editability from StateStruct.currentstate and the assignee. A Closed request, or one
    ''' assigned to someone else, becomes read-only with the reason shown as an error icon on
    ''' Accept. Otherwise everything is enabled.
    ''' </summary>
    Private Sub EnableForm(ByVal CurrentState As String, ByVal CurrentAssignee As String)
        If StateStruct.currentstate = "Closed" Then
            ReadOnlyRequest = True
            EnableAll(False)
            stbAutoPrompt.Text = String.Empty
            stbAutoPrompt.ToolTipText = String.Empty

            stbAutoAssign.Text = String.Empty
            stbAutoAssign.ToolTipText = "Next Assignee"
            ErrorProvider1.SetError(cmdAccept, "You may not modify a closed request.")
            ErrorProvider1.SetIconAlignment(cmdAccept, ErrorIconAlignment.MiddleLeft)
            ' The description box stays enabled on read-only requests so it can be scrolled. Its
            ' double-click handler refuses edits through ReadOnlyRequest and the Closed test.
            txtDescription.Enabled = True
            Exit Sub
        End If
        ' The comparison is an ordinary case-sensitive string test, so "jsmith" and "JSmith" count
        ' as different users.
        If Environment.UserName <> CurrentAssignee Then
            ReadOnlyRequest = True
            EnableAll(False)
            stbAutoPrompt.Text = String.Empty
            stbAutoPrompt.ToolTipText = String.Empty

            stbAutoAssign.Text = String.Empty
            stbAutoAssign.ToolTipText = "Next Assignee"
            ErrorProvider1.SetError(cmdAccept, "You may not modify a request that is not assigned to you.")
            ErrorProvider1.SetIconAlignment(cmdAccept, ErrorIconAlignment.MiddleLeft)
            txtDescription.Enabled = True
            Exit Sub
        End If
        EnableAll(True)
        ReadOnlyRequest = False
        txtDescription.Enabled = True
        ' Clearing the Accept icon removes any reason shown for a previously loaded read-only
        ' request.
        ErrorProvider1.SetError(cmdAccept, String.Empty)

    End Sub
    ''' <summary>
    ''' Switches the editing controls together. False also sets ReadOnlyRequest, but True does not
    ''' clear it, because EnableForm does that. The Type and Project lists are not switched here.
    ''' </summary>
    Private Sub EnableAll(ByVal Status As Boolean)
        Try
            If Not Status Then
                ReadOnlyRequest = True
            End If
            ComboComponent.Enabled = Status
            ComboPhase.Enabled = Status
            ComboPlatform.Enabled = Status
            ComboSeverity.Enabled = Status
            ComboTargetRelease.Enabled = Status
            If Status Then
                txtTitle.ReadOnly = False
            Else
                txtTitle.ReadOnly = True
            End If

            cmdProgress.Enabled = Status
            cmdRegress.Enabled = Status
            cmdAccept.Enabled = Status
            cmdAssign.Enabled = Status
            cmdAttach.Enabled = Status
            cmdReject.Enabled = Status
            cmdHold.Enabled = Status

            ' Blank attachment text turns Browse off. This method never turns it on.
            ' LoadAttachments does that when the request's folder exists.
            If txtAttach.Text.Trim = String.Empty Then
                cmdBrowse.Enabled = False
            End If
            ' Reject and Hold stay off for any role other than Administrator, even when Status is
            ' True.
            If DALNONOProj.UserRole <> "Administrator" Then
                cmdReject.Enabled = False
                cmdHold.Enabled = False
            End If
        Catch exp As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name + ": " + exp.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
    ''' <summary>
    ''' Writes the loaded request's details and next-step hints to the status bar from StateStruct
    ''' and the given values.
    ''' </summary>
    Private Sub UpdateStatusBar(ByVal State As DorneZo.General.DALNONOProject.c_state, ByVal initiator As String, ByVal raiseddate As Date, ByVal currentassignee As String)
        Try
            ' IDs are padded to four digits: 42 shows as "0042", while 12345 keeps all five
            ' digits. Once written, the text no longer contains "ID", which ValidateID and Goto
            ' use to tell that a request has been shown.
            stbId.Text = Format(RequestID, "0000")
            stbCurrentStatus.Text = StateStruct.currentstate
            stbAssignee.Text = currentassignee
            stbInitiator.Text = initiator
            ' With Option Strict Off, the date is converted to text using the current culture's
            ' format.
            stbDate.Text = raiseddate
            stbNextStatus.Text = StateStruct.nextstate

            If StateStruct.autoassignee.Trim <> String.Empty Then
                stbAutoAssign.Text = StateStruct.autoassignee
                stbAutoAssign.ToolTipText = "This request will be auto assigned to " + StateStruct.autoassignee
            Else
                stbAutoAssign.Text = String.Empty
                stbAutoAssign.ToolTipText = String.Empty
            End If
            stbAutoAssign.Text = StateStruct.autoassignee
            ' A non-empty auto prompt shows the word "AutoPrompt", with the prompt itself as the
            ' tooltip.
            If StateStruct.autoprompt <> String.Empty Then
                stbAutoPrompt.Text = "AutoPrompt"
                stbAutoPrompt.ToolTipText = StateStruct.autoprompt

            Else
                stbAutoPrompt.Text = String.Empty
                stbAutoPrompt.ToolTipText = String.Empty
            End If

        Catch exp As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name + ": " + exp.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Copies the loaded TBL_CHANGE row into the controls and returns the assignee, initiator,
    ''' raised date, project, state and type through ByRef parameters. If the table held several
    ''' rows, the last one would win. The form is locked while it fills, and the Finally block
    ''' unlocks it even on error.
    ''' </summary>
    Private Sub PopulateForm(ByRef State As DALNONOProject.c_state, ByRef initiator As String, _
            ByRef raiseddate As Date, ByRef currentassignee As String)
        Dim row As RequestData.TBL_CHANGERow
        Dim Exp As Exception

        Try
            LockControls(True)
            For Each row In DalnonoRequests.Requests.TBL_CHANGE.Rows()
                ' Combo text is set directly, so a value missing from the list is still shown and
                ' is then flagged by ValidateForm.
                ComboProject.Text = row.Project
                Me.Text = "Workflow Request: " + row.ID.ToString
                txtTitle.Text = row.Title
                ComboComponent.Text = row.Component
                ComboPhase.Text = row.Phase
                ComboPlatform.Text = row.Platform
                ComboSeverity.Text = row.Severity
                ComboTargetRelease.Text = row.TargetRelease
                txtDescription.Text = row.Description
                ComboType.Text = row.Type
                currentassignee = row.Assignee
                initiator = row.Initiator
                raiseddate = row.RaisedDate
                State.project = row.Project
                State.currentstate = row.Status
                State.type = row.Type
            Next

        Catch Exp
            MessageBox.Show(Exp.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            LockControls(False)
        End Try

    End Sub
    ''' <summary>
    ''' Fills the project list with active projects from the standing data.
    ''' </summary>
    Private Sub LoadProject()
        Dim row As StandingData.TBL_PROJECTRow
        Dim Exp As Exception

        Try
            ComboProject.Items.Clear()
            For Each row In DALNONOProj.standing.TBL_PROJECT.Select("Active = True")
                ComboProject.Items.Add(row.Project)
            Next

        Catch Exp
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name + ": " + Exp.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try


    End Sub
    ''' <summary>
    ''' Refills the Type, Component, Phase, Platform, Severity and Target Release lists with active
    ''' rows for DALNONOProj.ProjectName, so callers set that name first. For each list, when the
    ''' project has no rows, the rows of the project named "Default" are used instead.
    ''' </summary>
    Private Sub LoadCombo()
        Dim row As StandingData.TBL_CHANGE_TYPERow
        Dim row1 As StandingData.TBL_COMPONENTRow
        Dim row2 As StandingData.TBL_PHASERow
        Dim row3 As StandingData.TBL_PLATFORMRow
        Dim row4 As StandingData.TBL_SEVERITYRow
        Dim row5 As StandingData.TBL_RELEASERow
        Dim project As String

        Dim type As String

        Try
            ' Reading row 0 needs a loaded request. With an empty table it throws before any list
            ' is cleared, and the catch shows the error.
            type = DalnonoRequests.Requests.TBL_CHANGE(0).Type
            ' Single quotes are doubled for the filter expression. For example, O'Brien becomes
            ' O''Brien inside 'Project = ...'.
            project = Replace(DALNONOProj.ProjectName, "'", "''")
            ComboType.Items.Clear()
            For Each row In DALNONOProj.standing.TBL_CHANGE_TYPE.Select("Project = '" + project + "'and Active = True")
                ComboType.Items.Add(row.Type)
            Next
            ' The fallback applies per list, so one project can have its own phases and still use
            ' the default severities.
            If ComboType.Items.Count = 0 Then
                For Each row In DALNONOProj.standing.TBL_CHANGE_TYPE.Select("Project = 'Default' and Active = True")
                    ComboType.Items.Add(row.Type)
                Next
            End If

            ComboComponent.Items.Clear()
            For Each row1 In DALNONOProj.standing.TBL_COMPONENT.Select("Project = '" + project + "' and Active = True")
                ComboComponent.Items.Add(row1.Component)
            Next
            If ComboComponent.Items.Count = 0 Then
                For Each row1 In DALNONOProj.standing.TBL_COMPONENT.Select("Project = 'Default' and Active = True")
                    ComboComponent.Items.Add(row1.Component)
                Next
            End If

            ComboPhase.Items.Clear()
            For Each row2 In DALNONOProj.standing.TBL_PHASE.Select("Project = '" + project + "' and Active = True")
                ComboPhase.Items.Add(row2.Phase)
            Next
            If ComboPhase.Items.Count = 0 Then
                For Each row2 In DALNONOProj.standing.TBL_PHASE.Select("Project = 'Default' and Active = True")
                    ComboPhase.Items.Add(row2.Phase)
                Next
            End If

            ComboPlatform.Items.Clear()
            For Each row3 In DALNONOProj.standing.TBL_PLATFORM.Select("Project = '" + project + "' and Active = True")
                ComboPlatform.Items.Add(row3.Platform)
            Next
            If ComboPlatform.Items.Count = 0 Then
                For Each row3 In DALNONOProj.standing.TBL_PLATFORM.Select("Project = 'Default' and Active = True")
                    ComboPlatform.Items.Add(row3.Platform)
                Next
            End If

            ComboSeverity.Items.Clear()
            For Each row4 In DALNONOProj.standing.TBL_SEVERITY.Select("Project = '" + project + "' and Active = True")
                ComboSeverity.Items.Add(row4.Severity)
            Next
            If ComboSeverity.Items.Count = 0 Then
                For Each row4 In DALNONOProj.standing.TBL_SEVERITY.Select("Project = 'Default' and Active = True")
                    ComboSeverity.Items.Add(row4.Severity)
                Next
            End If

            ComboTargetRelease.Items.Clear()
            For Each row5 In DALNONOProj.standing.TBL_RELEASE.Select("Project = '" + project + "' and Active = True")
                ComboTargetRelease.Items.Add(row5.Release)
            Next
            If ComboTargetRelease.Items.Count = 0 Then
                For Each row5 In DALNONOProj.standing.TBL_RELEASE.Select("Project = 'Default' and Active = True")
                    ComboTargetRelease.Items.Add(row5.Release)
                Next
            End If

        Catch exp As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name + ": " + exp.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try


    End Sub
    ''' <summary>
    ''' Sets the fixed English header text and the status-bar tooltips. Tooltips are read from the
    ''' resource manager created at load. ResourceManager.GetString returns Nothing for a missing
    ''' key, which leaves that tooltip empty.
    ''' </summary>
    Private Sub Localize()
        Dim exp As Exception

        Try
            lbl_header_2.Text = "Use the Progress command to move the request to the next state. "
            lbl_header_2.Text += "Use the Regress command to move the request to the previous state. "
            lbl_header_2.Text += "Use the Assign command to assign the request to another user. "
            lbl_header_2.Text += "Modify attributes and Accept to save your changes."

            stbId.ToolTipText = ResTxt.GetString("0240")
            stbInitiator.ToolTipText = ResTxt.GetString("0241")
            stbDate.ToolTipText = ResTxt.GetString("0242")
            stbAssignee.ToolTipText = ResTxt.GetString("0243")
            stbCurrentStatus.ToolTipText = ResTxt.GetString("0244")

        Catch exp
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name + ": " + exp.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
    ''' <summary>
    ''' Checks the five attribute lists and marks every invalid one rather than stopping at the
    ''' first. Target Release may be blank. Phase, Platform, Component and Severity must match a
    ''' list item. Type and Project are not checked here. Returns True only when all checks pass.
    ''' </summary>
    Private Function ValidateForm() As Boolean
        Try
            ValidateForm = True
            If ComboTargetRelease.Text <> String.Empty Then
                If ComboTargetRelease.FindStringExact(ComboTargetRelease.Text) < 0 Then
                    ErrorProvider1.SetError(lblTargetRelease, "Please select a valid value from the drop list.")
                    ValidateForm = False
                Else
                    ErrorProvider1.SetError(lblTargetRelease, String.Empty)
                End If
            End If
            If ComboPhase.FindStringExact(ComboPhase.Text) < 0 Then
                ErrorProvider1.SetError(lblPhase, "Please select a valid value from the drop list.")
                ValidateForm = False
            Else
                ErrorProvider1.SetError(lblPhase, String.Empty)
            End If
            If ComboPlatform.FindStringExact(ComboPlatform.Text) < 0 Then
                ErrorProvider1.SetError(lblPlatform, "Please select a valid value from the drop list.")
                ValidateForm = False
            Else
                ErrorProvider1.SetError(lblPlatform, String.Empty)
            End If
            If ComboComponent.FindStringExact(ComboComponent.Text) < 0 Then
                ErrorProvider1.SetError(lblComponent, "Please select a valid value from the drop list.")
                ValidateForm = False
            Else
                ErrorProvider1.SetError(lblComponent, String.Empty)
            End If
            If ComboSeverity.FindStringExact(ComboSeverity.Text) < 0 Then
                ErrorProvider1.SetError(lblSeverity, "Please select a valid value from the drop list.")
                ValidateForm = False
            Else
                ErrorProvider1.SetError(lblSeverity, String.Empty)
            End If

        Catch exp As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name + ": " + exp.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try


    End Function
    ''' <summary>
    ''' Clears the icons on all seven attribute labels. The Accept icon is managed by EnableForm.
    ''' </summary>
    Private Sub UnsetErrorProvider()
        Try
            ErrorProvider1.SetError(lblTargetRelease, String.Empty)
            ErrorProvider1.SetError(lblPhase, String.Empty)
            ErrorProvider1.SetError(lblPlatform, String.Empty)
            ErrorProvider1.SetError(lblComponent, String.Empty)
            ErrorProvider1.SetError(lblType, String.Empty)
            ErrorProvider1.SetError(lblSeverity, String.Empty)
            ErrorProvider1.SetError(lblProject, String.Empty)

        Catch exp As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name + ": " + exp.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Lists the file names in Attachment\RequestID as one space-separated string with a leading
    ''' space. For example, a.doc and b.txt give " a.doc b.txt". An existing but empty folder still
    ''' enables Browse. A missing folder disables Browse and leaves txtAttach unchanged, so callers
    ''' clear it first.
    ''' </summary>
    Private Sub LoadAttachments()
        Dim strDir As String            ' Name of attachment dir
        Dim as_Files() As String        ' Array of file names in dir
        Dim as_File As String           ' Attachment path+file
        Dim attach As String            ' Attachment File Name
        Dim fs1 As System.IO.FileInfo
        Dim I As Integer = 0

        Try
            I = 0
            strDir = String.Empty
            as_File = String.Empty
            attach = String.Empty

            strDir = DALNONOProj.Attachment + "\" + RequestID.ToString
            If System.IO.Directory.Exists(strDir) Then
                as_Files = System.IO.Directory.GetFiles(strDir)
                cmdBrowse.Enabled = True
                attach = String.Empty
                For Each as_File In as_Files
                    fs1 = New System.IO.FileInfo(as_File)
                    attach = attach + " " + fs1.Name
                    fs1 = Nothing
                Next
                txtAttach.Text = attach
            Else
                cmdBrowse.Enabled = False
            End If

        Catch exp As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name + ": " + exp.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Moves the request forward. A rejected request is unrejected and a held one is unheld, both
    ''' without a dialog. A Closed request is refused. Otherwise frmAssign collects a comment and
    ''' assignee, the request is moved from currentstate to nextstate, the assignee is e-mailed, and
    ''' the form is reloaded.
    ''' </summary>
    Private Sub Progress()
        Dim query As String
        Dim revalidate As Boolean
        Dim comment As String
        Dim reassign As Boolean
        Dim showprompt As Boolean
        Dim rsp As String

        comment = String.Empty
        query = String.Empty
        rsp = String.Empty
        reassign = True
        showprompt = True
        revalidate = True

        ' Check current state for reject, and unreject if choice is yes
        txtID.Text = RequestID.ToString
        ' The Rejected test runs before the Hold test, and each returns right after reloading, so
        ' one press undoes exactly one of them.
        If InStr(StateStruct.currentstate, "Rejected") > 0 Then
            DalnonoRequests.UnrejectRequest(RequestID, DALNONOProj.Administrator, Environment.UserName)
            RefreshForm(RequestID)
            Exit Sub
        End If

        If InStr(StateStruct.currentstate, "Hold") > 0 Then
            DalnonoRequests.UnholdRequest(RequestID, DALNONOProj.Administrator, Environment.UserName)
            RefreshForm(RequestID)
            Exit Sub
        End If
        ' Closed is matched exactly. A state name that only contains "Closed" would continue to
        ' the prompt.
        If StateStruct.currentstate = "Closed" Then
            MessageBox.Show("Cannot progress a closed request", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' When the next state is Closed, the closure text is written into StateStruct.autoprompt.
        ' This makes the autoprompt test below set showprompt True, and the text stays there until
        ' the next GetStatus.
        If StateStruct.nextstate = "Closed" Then
            query = _
            "Please enter closure comment and the press Accept to close this request.  If you press Cancel then the progress command will be aborted."
            StateStruct.autoprompt = query
            NextAssignee = String.Empty
            showprompt = True
            reassign = True
        Else
            ' Four prompts are chosen. Without an auto prompt, the user is asked for a comment,
            ' plus a reassignment when no auto assignee exists. With an auto prompt, that prompt
            ' is followed by either a reassign request or a notice naming the auto assignee.
            If StateStruct.autoprompt = String.Empty Then
                If StateStruct.autoassignee.Trim = String.Empty Then
                    query = "Please enter a comment, re-assign the request and press Accept.  If you press Cancel then the progress command will be aborted."
                Else
                    query = "Please enter a comment and press Accept.  If you press Cancel then the progress command will be aborted."
                End If
            Else
                If StateStruct.autoassignee.Trim = String.Empty Then
                    query = StateStruct.autoprompt + vbNewLine + "Re-assign the request and press Accept.  If you press Cancel then the progress command will be aborted."
                Else
                    query = StateStruct.autoprompt + vbNewLine + "This request will be auto assigned to " + StateStruct.autoassignee + ". If you press Cancel then the progress command will be aborted."
                End If
            End If

            ' This test does not trim, unlike the prompt test above. With no auto assignee, the
            ' default is the current user and reassign is False. Otherwise the auto assignee
            ' becomes the default and reassign is True.
            If StateStruct.autoassignee = String.Empty Then
                NextAssignee = Environment.UserName
                reassign = False
            Else
                NextAssignee = StateStruct.autoassignee
                reassign = True
            End If
        End If
        ' The prompt is shown only when autoprompt has non-blank text, which includes the closure
        ' text set above.
        If StateStruct.autoprompt.Trim = String.Empty Then
            showprompt = False
        Else
            showprompt = True
        End If
        Dim frmA As New frmAssign(ComboProject.Text, _
                                  NextAssignee, _
                                  showprompt, _
                                  reassign, _
                                  query)

        ' revalidate is always True here, so the assignee list in the dialog stays enabled
        ' whatever the state settings.
        frmA.ComboAssignee.Enabled = revalidate

        frmA.ShowDialog()
        If Not frmA.cancel Then
            comment = frmA.TextComment.Text + vbNewLine
            rsp = frmA.ComboAssignee.Text
            frmA.Dispose()
            frmA = Nothing
            AssigneeEmail = DALNONOProj.GetEmail(rsp, ComboProject.Text)
            ' The assignee is whatever the dialog's list holds when accepted, which may differ
            ' from the default NextAssignee.
            DalnonoRequests.ProgressRequest(RequestID, Environment.UserName, StateStruct.currentstate, StateStruct.nextstate, rsp, AssigneeEmail, comment)
            DalnonoLib.Notify(ComboProject.Text, DALNONOProj.UserEmail, txtTitle.Text, UserProfile.Database, RequestID, AssigneeEmail, DALNONOProj.SMTP)
            RefreshForm(RequestID)
        End If
        If Not frmA Is Nothing Then frmA.Dispose()

    End Sub
#End Region


    ''' <summary>
    ''' Goto, Next and Previous are enabled only while the ID box has non-blank text. Because of
    ''' this, those buttons always give ValidateID some text to check.
    ''' </summary>
    Private Sub txtID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtID.TextChanged
        Try
            If txtID.Text.Trim = String.Empty Then
                cmdGoto.Enabled = False
                cmdnext.Enabled = False
                cmdPrevious.Enabled = False
            Else
                cmdGoto.Enabled = True
                cmdnext.Enabled = True
                cmdPrevious.Enabled = True
            End If

        Catch exp As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name + ": " + exp.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


End Class
