' Runs a Windows Forms window that takes in change requests one at a time and saves each through
' shared objects that are not declared in this class (ResTxt, DalnonoLib, UserProfile,
' DalnonoProj, DalnonoRequests, NewRequest). The constructor sets the UI culture and resource
' manager before the designer controls exist, so Localize can read every label from ResTxt. Load
' restores the window geometry, checks registration and the connection, builds the project and
' request objects, and fills the project list, whose selection change refills the other five
' lists. Accept hands the form to DoUpdate, which adds a header to the description, saves the
' request, copies the chosen files and may send mail. Closing writes the window geometry back to
' the registry.
Imports System.IO
Imports System.Resources
Imports System.Globalization
Imports System.Threading
Imports Microsoft.VisualBasic
Imports Microsoft.Win32
Imports DorneZo.General
Imports System.Data

''' <summary>
''' Form for entering one new request at a time; once Accept has saved it the title and
''' description are cleared and the form stays open for the next one.
''' </summary>
Public Class frmNewRequest
    ''' <summary>
    ''' Created on the first Attach click and reused after that, so its list keeps the chosen files
    ''' between dialog openings; DoUpdate reads the file paths from the second column of that list.
    ''' </summary>
    Private AttachmentForm As frmAttachments
    ''' <summary>
    ''' Set by every edit event in Field_Changed and cleared after Load and after a successful
    ''' Accept; Cancel asks whether to save only while it is True.
    ''' </summary>
    Private IsDirty As Boolean = False
    ''' <summary>
    ''' 1 when the attachment dialog last closed with at least one file in its list, otherwise 0. It
    ''' is passed to SaveRequests and copied into NewRequest.attachment, which DoUpdate checks
    ''' before it copies any files.
    ''' </summary>
    Private Attachment As Integer = 0
    ''' <summary>
    ''' Resized in DoUpdate to exactly the number of files in the attachment list.
    ''' </summary>
    Private Attachments() As String
    ''' <summary>
    ''' Entry point; Windows Forms controls and dialogs need the single-threaded apartment that
    ''' STAThread gives.
    ''' </summary>
    <STAThread()> Public Shared Sub Main()
        Application.Run(New frmNewRequest)
    End Sub

    Public Sub New()
        MyBase.New()
        Try
            Cursor = Cursors.AppStarting
            Dim myCurInput As InputLanguage = InputLanguage.DefaultInputLanguage
            ' The culture comes from the default input language and is set before the resource
            ' manager is made and the controls are built, so every later GetString call returns
            ' text for that culture. For example, an fr-FR input language makes ResTxt look up the
            ' French resources first.
            Thread.CurrentThread.CurrentUICulture = New CultureInfo(myCurInput.Culture.Name)
            ' Looks for "dalnono" resource files in the Resources folder under the program's start
            ' folder.
            ResTxt = ResourceManager.CreateFileBasedResourceManager("dalnono", Application.StartupPath & "\Resources", Nothing)
            ' The two-letter code (for example "fr") is passed to SelectHelpNameSpace in Load to
            ' choose the help file.
            IsoName = myCurInput.Culture.TwoLetterISOLanguageName
            'This call is required by the Windows Form Designer.
            Call InitializeComponent()
            ' Localize must come after InitializeComponent because it sets Text on the controls
            ' made there; if either step throws, the error is shown and the form is still built.
            Call Localize()
        Catch ex As Exception
            ' Error messages throughout the form join the exception source, the failing method's
            ' name and the message.
            MessageBox.Show(ex.Source & ex.TargetSite.Name & " " & ex.Message, Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Order of work: look up the initial state and assignee, build the full description, copy the
    ''' fields into NewRequest, save the request, copy the attachments, then mail. Any failure is
    ''' raised again as a plain Exception with only the message, which Accept and Cancel catch and
    ''' show.
    ''' </summary>
    Private Sub DoUpdate()
        Dim InitialState As String = String.Empty
        Dim Assignee As String = String.Empty
        Dim AssigneeEmail As String = String.Empty
        Dim fullDescription As String
        Dim RequestNumber As Integer = 0
        Cursor.Current = Cursors.WaitCursor
        Try
            ' InitialState, Assignee and AssigneeEmail start empty and are filled only by
            ' get_initial for the chosen type.
            Call DalnonoProj.get_initial(combotype.Text, InitialState, Assignee, AssigneeEmail, Environment.UserName, "")
            Try
                fullDescription = String.Empty
                ' Puts five header lines in front of the user's text, each made of a resource
                ' label and a value (action, the text "New Request", the current time, the user
                ' name, then an empty line ahead of the description). Writing the result back into
                ' the text box fires TextChanged, so Field_Changed sets IsDirty again.
                fullDescription = fullDescription & ResTxt.GetString("0114") & " " & "Create New Request" & vbNewLine
                fullDescription = fullDescription & ResTxt.GetString("0159") & " " & "New Request" & vbNewLine
                fullDescription = fullDescription & ResTxt.GetString("0028") & " " & Now.ToString & vbNewLine
                fullDescription = fullDescription & ResTxt.GetString("0053") & " " & Environment.UserName & vbNewLine
                fullDescription = fullDescription & ResTxt.GetString("0057") & " " & vbNewLine
                fullDescription = fullDescription & requestdescription.Text & vbNewLine
                requestdescription.Text = fullDescription
                ' Must run before SaveRequests and the attachment check below, because it copies
                ' the header-prefixed description and the current Attachment flag into NewRequest.
                Call SaveValues(Assignee, InitialState)
                ' Passes Now as the request date and an empty target release. The returned number
                ' names the request for CopyAttachment and Notify, and the Finally block uses it
                ' to tell a stored request from a failed save.
                RequestNumber = DalnonoRequests.SaveRequests(ComboProject.Text, combocomponent.Text, Assignee, combophase.Text, comboseverity.Text, comboplatform.Text, Now, requesttitle.Text, combotype.Text, String.Empty, requestdescription.Text, InitialState, Attachment, Environment.UserName)
            Catch ex As Exception
                MessageBox.Show(ex.Source & ex.TargetSite.Name & " " & ex.Message, Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                ' The error is shown here and then raised again with the ERR1003 resource text in
                ' front of it. Callers use the first seven characters of the message as the help
                ' keyword, so that resource text decides which help topic is linked.
                Throw New Exception(ResTxt.GetString("ERR1003") & ControlChars.CrLf & ex.Message)
            Finally
            End Try
            Try
            Catch ex As Exception
                Throw New Exception(ex.Message)
            Finally
            End Try
            ' Reads the copy of Attachment that SaveValues stored, not the field itself.
            If NewRequest.attachment = 1 Then
                Try
                    ' One slot per list item: three files give indices 0 to 2. Each slot takes the
                    ' text of the item's second column.
                    ReDim Attachments(AttachmentForm.ListView1.Items.Count - 1)
                    Dim row As Integer = 0
                    Dim ListItm As ListViewItem
                    For Each ListItm In AttachmentForm.ListView1.Items
                        Attachments(row) = ListItm.SubItems(1).Text
                        row += 1
                    Next
                    ' Copies the files under the new request number into the project's attachment
                    ' folder.
                    DalnonoLib.CopyAttachment(RequestNumber, Attachments, DalnonoProj.Attachment)
                Catch ex As Exception
                    Throw New Exception(ex.Message)
                Finally
                End Try
            End If
            ' Mail is sent only when both the assignee's e-mail from get_initial and the
            ' project's user e-mail are non-blank.
            If Not AssigneeEmail.Trim = String.Empty And Not DalnonoProj.UserEmail.Trim = String.Empty Then
                Try
                    ' Sends from the project's user address to the assignee's address through the
                    ' project's SMTP setting and names the project, title, database and request
                    ' number.
                    DalnonoLib.Notify(ComboProject.Text, DalnonoProj.UserEmail, requesttitle.Text, UserProfile.Database, RequestNumber, AssigneeEmail, DalnonoProj.SMTP)
                Catch ex As Exception
                    Throw New Exception(ex.Message)
                Finally
                End Try
            End If
        Catch ex As Exception
            ' Only the message survives this wrap, so the Source and TargetSite that callers show
            ' come from this method, not from the call that failed.
            Throw New Exception(ex.Message)
        Finally
            ' Runs whether or not the save succeeded: the shared connection is closed. Once the
            ' request is stored the attachment list is emptied, so the next request starts with
            ' no files; after a failed save the files stay for another try.
            If Not DalnonoConn.State = ConnectionState.Closed Then DalnonoConn.Close()
            If RequestNumber <> 0 Then
                If Not AttachmentForm Is Nothing Then AttachmentForm.ListView1.Items.Clear()
                Attachment = 0
            End If
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Stores the current entries in the shared NewRequest. The status is the initial state from
    ''' get_initial and the target release is always blank. The project, component, type, severity,
    ''' phase and platform kept here are what LoadProject and RestoreValues select again, so the
    ''' next request and the next opening of the form start from the same choices.
    ''' </summary>
    Private Sub SaveValues(ByVal assignee As String, ByVal status As String)
        'Store values
        NewRequest.assignee = assignee
        NewRequest.attachment = Attachment
        NewRequest.component = combocomponent.Text
        NewRequest.description = requestdescription.Text
        NewRequest.initiator = Environment.UserName
        NewRequest.phase = combophase.Text
        NewRequest.platform = comboplatform.Text
        NewRequest.project = ComboProject.Text
        NewRequest.severity = comboseverity.Text
        NewRequest.status = status
        NewRequest.targetrelease = String.Empty
        NewRequest.title = requesttitle.Text
        NewRequest.type = combotype.Text
    End Sub
    ''' <summary>
    ''' For each of the five lists, selects the item that exactly matches the stored value;
    ''' ComboBox.FindStringExact ignores case. When there is no match, the first item is chosen and
    ''' written back, so NewRequest always names an item that is in the list. Example: stored phase
    ''' "Test" with a list of "Design", "Build" selects "Design" and stores "Design". If a list is
    ''' empty, setting index 0 throws, and ComboProject_SelectedIndexChanged catches and shows that
    ''' error.
    ''' </summary>
    Private Sub RestoreValues()
        Dim myIndex As Integer
        myIndex = combocomponent.FindStringExact(NewRequest.component)
        If myIndex > -1 Then
            combocomponent.SelectedIndex = myIndex
        Else
            'Updated Component is not active for this phase
            combocomponent.SelectedIndex = 0
            NewRequest.component = combocomponent.Text
        End If
        myIndex = combotype.FindStringExact(NewRequest.type)
        If myIndex > -1 Then
            combotype.SelectedIndex = myIndex
        Else
            combotype.SelectedIndex = 0
            NewRequest.type = combotype.Text
        End If
        myIndex = comboseverity.FindStringExact(NewRequest.severity)
        If myIndex > -1 Then
            comboseverity.SelectedIndex = myIndex
        Else
            comboseverity.SelectedIndex = 0
            NewRequest.severity = comboseverity.Text
        End If
        myIndex = combophase.FindStringExact(NewRequest.phase)
        If myIndex > -1 Then
            combophase.SelectedIndex = myIndex
        Else
            combophase.SelectedIndex = 0
            NewRequest.phase = combophase.Text
        End If
        myIndex = comboplatform.FindStringExact(NewRequest.platform)
        If myIndex > -1 Then
            comboplatform.SelectedIndex = myIndex
        Else
            comboplatform.SelectedIndex = 0
            NewRequest.platform = comboplatform.Text
        End If
    End Sub
    ''' <summary>
    ''' Handles the five attribute lists and both text boxes. Accept is enabled only when the title
    ''' and the description both contain something other than spaces. Example: a title of "   " puts
    ''' the error icon on the title label and disables Accept.
    ''' </summary>
    Private Sub Field_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles comboseverity.SelectedIndexChanged, combotype.SelectedIndexChanged, comboplatform.SelectedIndexChanged, combophase.SelectedIndexChanged, combocomponent.SelectedIndexChanged, requesttitle.TextChanged, requestdescription.TextChanged
        IsDirty = True

        If Not requesttitle.Text.Trim = String.Empty Then
            ' An empty string removes the error icon from the control.
            ErrorProvider1.SetError(title, String.Empty)
        Else
            ErrorProvider1.SetError(title, ResTxt.GetString("titlevalidation"))
        End If
        If Not requestdescription.Text.Trim = String.Empty Then
            ErrorProvider1.SetError(description, String.Empty)
        Else
            ErrorProvider1.SetError(description, ResTxt.GetString("descriptionvalidation"))
        End If


        If Not requestdescription.Text.Trim = String.Empty And _
        Not requesttitle.Text.Trim = String.Empty Then
            cmdaccept.Enabled = True
            ErrorProvider1.SetError(cmdaccept, String.Empty)
        Else
            cmdaccept.Enabled = False
            ErrorProvider1.SetError(cmdaccept, ResTxt.GetString("cmdacceptvalidation"))
            ' Puts the icon to the left of the button instead of the default position.
            ErrorProvider1.SetIconAlignment(cmdaccept, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        End If
    End Sub
    ''' <summary>
    ''' Fills the list with active projects only, then selects the stored project or the first one.
    ''' Items.Clear leaves no selection, so setting either index fires
    ''' ComboProject_SelectedIndexChanged, which loads the other lists. If there is no active
    ''' project, setting index 0 throws and Load catches the error.
    ''' </summary>
    Private Sub LoadProject()
        Dim myIndex As Integer
        ComboProject.Items.Clear()
        Dim row As General.StandingData.TBL_PROJECTRow
        For Each row In DalnonoProj.standing.TBL_PROJECT.Rows
            If row.Active Then
                ComboProject.Items.Add(row.Project)
            End If
        Next
        myIndex = ComboProject.FindStringExact(NewRequest.project)
        If myIndex > -1 Then
            ComboProject.SelectedIndex = myIndex
        Else
            ComboProject.SelectedIndex = 0
            NewRequest.project = ComboProject.Text
        End If

    End Sub
    ''' <summary>
    ''' Each of the five lists holds the active rows of UserProfile.Project, which the caller sets
    ''' first. If the project has no such rows, the list uses the active rows of the project named
    ''' 'Default' instead. RestoreValues then reselects the earlier choices where they still exist.
    ''' </summary>
    Private Sub LoadCombo()
        combocomponent.Items.Clear()
        ' Single quotes are doubled so the DataTable.Select filter stays valid: a project named
        ' O'Hare becomes 'O''Hare'.
        Dim drResults() As DataRow = DalnonoProj.standing.TBL_COMPONENT.Select("Project = '" & Replace(UserProfile.Project, "'", "''") & "' and Active = True")
        Dim myRow As Data.DataRow
        Dim mycombocomponentRow As General.StandingData.TBL_COMPONENTRow
        For Each myRow In drResults
            mycombocomponentRow = CType(myRow, General.StandingData.TBL_COMPONENTRow)
            combocomponent.Items.Add(mycombocomponentRow.Component)
        Next
        ' The fallback runs only when the project's own active rows give nothing. A project with
        ' even one active component never uses the Default components.
        If combocomponent.Items.Count = 0 Then
            drResults = DalnonoProj.standing.TBL_COMPONENT.Select("Project = 'Default' and Active = True")
            For Each myRow In drResults
                mycombocomponentRow = CType(myRow, General.StandingData.TBL_COMPONENTRow)
                combocomponent.Items.Add(mycombocomponentRow.Component)
            Next
        End If

        combophase.Items.Clear()
        drResults = DalnonoProj.standing.TBL_PHASE.Select("project = '" & Replace(UserProfile.Project, "'", "''") & "' and Active = True")
        Dim mycombophaseRow As General.StandingData.TBL_PHASERow
        For Each myRow In drResults
            mycombophaseRow = CType(myRow, General.StandingData.TBL_PHASERow)
            combophase.Items.Add(mycombophaseRow.Phase)
        Next
        If combophase.Items.Count = 0 Then
            drResults = DalnonoProj.standing.TBL_PHASE.Select("project = 'Default' and Active = True")
            For Each myRow In drResults
                mycombophaseRow = CType(myRow, General.StandingData.TBL_PHASERow)
                combophase.Items.Add(mycombophaseRow.Phase)
            Next
        End If

        comboplatform.Items.Clear()
        drResults = DalnonoProj.standing.TBL_PLATFORM.Select("Project = '" & Replace(UserProfile.Project, "'", "''") & "' and Active = True")
        Dim mycomboplatformRow As General.StandingData.TBL_PLATFORMRow
        For Each myRow In drResults
            mycomboplatformRow = CType(myRow, General.StandingData.TBL_PLATFORMRow)
            comboplatform.Items.Add(mycomboplatformRow.Platform)
        Next
        If comboplatform.Items.Count = 0 Then
            drResults = DalnonoProj.standing.TBL_PLATFORM.Select("Project = 'Default' and Active = True")
            For Each myRow In drResults
                mycomboplatformRow = CType(myRow, General.StandingData.TBL_PLATFORMRow)
                comboplatform.Items.Add(mycomboplatformRow.Platform)
            Next
        End If

        comboseverity.Items.Clear()
        drResults = DalnonoProj.standing.TBL_SEVERITY.Select("Project = '" & Replace(UserProfile.Project, "'", "''") & "' and Active = True")
        Dim mycomboseverityRow As General.StandingData.TBL_SEVERITYRow
        For Each myRow In drResults
            mycomboseverityRow = CType(myRow, General.StandingData.TBL_SEVERITYRow)
            comboseverity.Items.Add(mycomboseverityRow.Severity)
        Next
        If comboseverity.Items.Count = 0 Then
            drResults = DalnonoProj.standing.TBL_SEVERITY.Select("Project = 'Default' and Active = True")
            For Each myRow In drResults
                mycomboseverityRow = CType(myRow, General.StandingData.TBL_SEVERITYRow)
                comboseverity.Items.Add(mycomboseverityRow.Severity)
            Next
        End If

        combotype.Items.Clear()
        drResults = DalnonoProj.standing.TBL_CHANGE_TYPE.Select("Project = '" & Replace(UserProfile.Project, "'", "''") & "' and Active = True")
        Dim mychange_typeRow As General.StandingData.TBL_CHANGE_TYPERow
        For Each myRow In drResults
            mychange_typeRow = CType(myRow, General.StandingData.TBL_CHANGE_TYPERow)
            combotype.Items.Add(mychange_typeRow.Type)
        Next

        If combotype.Items.Count = 0 Then
            drResults = DalnonoProj.standing.TBL_CHANGE_TYPE.Select("Project = 'Default' and Active = True")
            For Each myRow In drResults
                mychange_typeRow = CType(myRow, General.StandingData.TBL_CHANGE_TYPERow)
                combotype.Items.Add(mychange_typeRow.Type)
            Next
        End If
        ' Runs after all five lists are rebuilt, so choices made for the previous project carry
        ' over wherever the new project has the same items.
        RestoreValues()
    End Sub
    ''' <summary>
    ''' Labels, button captions and tooltips all come from ResTxt in the culture set by the
    ''' constructor. The one exception is the instruction line, which is fixed text.
    ''' </summary>
    Private Sub Localize()
        hlpcmw.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        ' F1 on the form opens the help index at this keyword. Accept and Cancel set it back to
        ' this value after showing an error.
        hlpcmw.SetHelpKeyword(Me, ResTxt.GetString("0224"))

        Me.Text = ResTxt.GetString("newrequestcaption")
        newrequesttitle.Text = "Enter a title, update the description, set the request attributes, attach supporting files and enter Accept to save your changes or Cancel to exit without saving."
        component.Text = ResTxt.GetString("component")
        phase.Text = ResTxt.GetString("phase")
        platform.Text = ResTxt.GetString("platform")
        project.Text = ResTxt.GetString("project")
        severity.Text = ResTxt.GetString("severity")
        title.Text = ResTxt.GetString("title")
        type.Text = ResTxt.GetString("type")
        description.Text = ResTxt.GetString("description")

        cmdsetdefault.Text = ResTxt.GetString("cmdsetdefault")
        ToolTip1.SetToolTip(cmdsetdefault, ResTxt.GetString("cmdsetdefaulttip"))
        cmdattach.Text = ResTxt.GetString("cmdattach")
        ToolTip1.SetToolTip(cmdattach, ResTxt.GetString("cmdattachtip"))
        cmdcancel.Text = ResTxt.GetString("cmdcancel")
        ToolTip1.SetToolTip(cmdcancel, ResTxt.GetString("cmdcanceltip"))
        cmdaccept.Text = ResTxt.GetString("cmdaccept")
        ToolTip1.SetToolTip(cmdaccept, ResTxt.GetString("cmdaccepttip"))
        cmdhelp.Text = ResTxt.GetString("cmdhelp")
        ToolTip1.SetToolTip(cmdhelp, ResTxt.GetString("cmdhelptip"))

        ToolTip1.SetToolTip(requesttitle, ResTxt.GetString("requesttitletip"))
        ToolTip1.SetToolTip(combocomponent, ResTxt.GetString("0213"))
        ToolTip1.SetToolTip(combophase, ResTxt.GetString("0214"))
        ToolTip1.SetToolTip(comboplatform, ResTxt.GetString("0215"))
        ToolTip1.SetToolTip(ComboProject, ResTxt.GetString("0216"))
        ToolTip1.SetToolTip(comboseverity, ResTxt.GetString("0217"))
        ToolTip1.SetToolTip(combotype, ResTxt.GetString("0218"))
        ToolTip1.SetToolTip(requestdescription, ResTxt.GetString("requestdescriptiontip"))
    End Sub
#Region "Close/Save"
    ''' <summary>
    ''' Repeats the checks from Field_Changed before saving.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdaccept.Click
        If requesttitle.Text.Trim = String.Empty Then
            MessageBox.Show(ResTxt.GetString("titlevalidation"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If requestdescription.Text.Trim = String.Empty Then
            MessageBox.Show(ResTxt.GetString("descriptionvalidation"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Try
            DoUpdate()
        Catch ex As Exception
            ' Switches the help keyword to the start of the error message while the error box is
            ' shown, then sets it back.
            hlpcmw.SetHelpKeyword(Me, ex.Message.Substring(0, 7))
            MessageBox.Show(ex.Source & ex.TargetSite.Name & " " & ex.Message, Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            hlpcmw.SetHelpKeyword(Me, ResTxt.GetString("0224"))
            ' The request was not saved: its text stays for another try.
            Exit Sub
        End Try
        ' Clearing the boxes fires TextChanged, which sets IsDirty and restores the error icons,
        ' so IsDirty has to be reset after these lines and not before.
        requesttitle.Text = String.Empty
        requestdescription.Text = String.Empty
        IsDirty = False
    End Sub

    ''' <summary>
    ''' With no unsaved edits the form just closes. Yes validates and saves, and the form then
    ''' closes after DoUpdate returns or after its error is shown. No stores the size and position
    ''' and closes. Cancel leaves the form open.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        If IsDirty Then
            Select Case MessageBox.Show("Do you want to save your changes?", Application.ProductName, System.Windows.Forms.MessageBoxButtons.YesNoCancel, System.Windows.Forms.MessageBoxIcon.Question)
                Case Windows.Forms.DialogResult.Yes
                    If requesttitle.Text.Trim = String.Empty Then
                        MessageBox.Show(ResTxt.GetString("titlevalidation"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                    If requestdescription.Text.Trim = String.Empty Then
                        MessageBox.Show(ResTxt.GetString("descriptionvalidation"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                    Try
                        ' Closes the attachment dialog before the save; DoUpdate still reads the
                        ' file list from AttachmentForm.
                        If Not AttachmentForm Is Nothing Then AttachmentForm.Close()
                        DoUpdate()
                    Catch ex As Exception
                        hlpcmw.SetHelpKeyword(Me, ex.Message.Substring(0, 7))
                        MessageBox.Show(ex.Source & ex.TargetSite.Name & " " & ex.Message, Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                        hlpcmw.SetHelpKeyword(Me, ResTxt.GetString("0224"))
                    End Try
                Case Windows.Forms.DialogResult.No
                    ' Stored under "New Request" key names; these differ from the
                    ' "Top"/"Left"/"Width"/"Height" keys that SaveRegistrySettings writes on every
                    ' close, including this one.
                    DalnonoLib.RegistryWrite(Me.Width, Application.ProductName, "New Request Width")
                    DalnonoLib.RegistryWrite(Me.Height, Application.ProductName, "New Request Height")
                    DalnonoLib.RegistryWrite(Me.Top, Application.ProductName, "New Request Top")
                    DalnonoLib.RegistryWrite(Me.Left, Application.ProductName, "New Request Left")
                    Me.Close()
                Case Windows.Forms.DialogResult.Cancel
                    Exit Sub
            End Select
        End If
        Me.Close()
    End Sub

#End Region

#Region "Attachment"

    ''' <summary>
    ''' Refuses to attach when the project's attachment folder is empty. Otherwise it shows the
    ''' reused dialog modally, owned by this form, and sets Attachment from what is left in its
    ''' list. Example: if the user removes every file, Attachment becomes 0 and DoUpdate skips the
    ''' copy.
    ''' </summary>
    Private Sub cmdAttach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdattach.Click
        Try
            If DalnonoProj.Attachment = String.Empty Then
                MessageBox.Show("Cannot attach files to request because the attachment folder is not configured correctly.  Please ask your administrator to configure the attachment folder.", Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Else
                If AttachmentForm Is Nothing Then AttachmentForm = New frmAttachments
                Me.AddOwnedForm(AttachmentForm)
                AttachmentForm.ShowDialog()
                If AttachmentForm.ListView1.Items.Count > 0 Then Attachment = 1 Else Attachment = 0
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Source & ex.TargetSite.Name & " " & ex.Message, Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub
#End Region


    ''' <summary>
    ''' DalnonoLib must exist before ReadRegistrySettings, which does nothing while it is Nothing.
    ''' An unregistered install exits, and a blank connection closes the form, before any
    ''' project data is loaded.
    ''' </summary>
    Private Sub frmNewRequest_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.AppStarting
            DalnonoLib = New dalnonoLibrary() 'required before any registry
            Call ReadRegistrySettings()
            Application.DoEvents()
            ' Chooses the help file cms.chm from the start folder, using the language code worked
            ' out in the constructor.
            DalnonoLib.SelectHelpNameSpace("cms.chm", hlpcmw, Application.StartupPath, IsoName)
            UserProfile = New dalnonoUserSettings(Application.ProductVersion)
            If Not UserProfile.DalnonoRegistered Then
                Application.Exit()
                Exit Sub
            End If
            If UserProfile.Connection.Trim = String.Empty Then
                MessageBox.Show("Cannot validate connection to DALNONO Repository.  Please define a valid connection and try again.", Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                Me.Close()
                Exit Sub
            End If
            Call LoadDefaults()
            If Not NewRequest.project Is Nothing Then
                If NewRequest.project.Trim = String.Empty Then
                    'First Time
                    NewRequest.project = UserProfile.Project
                Else
                    'Second and subsequent times
                    UserProfile.Project = NewRequest.project
                End If
            Else
                'First Time
                NewRequest.project = UserProfile.Project
            End If

            ' DalnonoProj is built for UserProfile.Project after the choice above, so it opens on
            ' the same project the list will select.
            DalnonoProj = New DALNONOProject(UserProfile.Project, UserProfile.Connection, Environment.UserName)
            stbUser.Text = "User: " & Environment.UserName
            stbRole.Text = "Role: " & DalnonoProj.UserRole
            ' When the connection string contains "Jet", Database holds a file path and only the
            ' file name is shown. For example, Database C:\data\req.mdb shows "DB:
            ' <server>:req.mdb". Other connections show the database value as it is.
            If UserProfile.Connection.IndexOf("Jet") >= 0 Then
                Dim myFI As New IO.FileInfo(UserProfile.Database)
                stbDatabase.Text = "DB: " & UserProfile.Server & ":" & myFI.Name
                myFI = Nothing
            Else
                stbDatabase.Text = "DB: " & UserProfile.Server & ":" & UserProfile.Database
            End If
            ' The tooltip always shows the full database value, even when the status text is
            ' shortened.
            stbDatabase.ToolTipText = UserProfile.Database

            ' All three error icons start on because the title and description are empty when the
            ' form opens.
            ErrorProvider1.SetError(cmdaccept, ResTxt.GetString("cmdacceptvalidation"))
            ErrorProvider1.SetError(title, ResTxt.GetString("titlevalidation"))
            ErrorProvider1.SetError(description, ResTxt.GetString("descriptionvalidation"))
            ' Created for the project chosen above, using the same connection as DalnonoProj.
            DalnonoRequests = New MaintainRequest(UserProfile.Project, UserProfile.Connection)
            IsDirty = False

            Call LoadProject()
            ' Selecting items in LoadProject fires Field_Changed, which sets IsDirty, so it has to
            ' be cleared again here.
            IsDirty = False
        Catch ex As Exception
            MessageBox.Show(ex.Source & ex.TargetSite.Name & " " & ex.Message, Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Points DalnonoProj at the new project and reloads the user's role for it. The project is
    ''' copied into UserProfile before LoadCombo because LoadCombo filters on UserProfile.Project,
    ''' and into NewRequest so that a later reload selects it again.
    ''' </summary>
    Private Sub ComboProject_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboProject.SelectedIndexChanged
        Try
            Cursor.Current = Cursors.WaitCursor
            DalnonoProj.ProjectName = ComboProject.Text
            DalnonoProj.GetRoles(Environment.UserName, ComboProject.Text)
            UserProfile.Project = ComboProject.Text
            NewRequest.project = ComboProject.Text
            stbRole.Text = "Role: " & DalnonoProj.UserRole

            Call LoadCombo()
        Catch ex As Exception
            MessageBox.Show(ex.Source & ex.TargetSite.Name & " " & ex.Message, Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdhelp.Click
        ' Sends an F1 key press, so the button opens the same help as F1 on the form.
        SendKeys.Send("{F1}")
    End Sub

    Private Sub MenuSaveDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsetdefault.Click
        Try
            ' Stores the six current choices as defaults, in the order project, component, phase,
            ' platform, type, severity.
            SaveDefaults(ComboProject.Text, combocomponent.Text, combophase.Text, comboplatform.Text, combotype.Text, comboseverity.Text)
            MessageBox.Show(ResTxt.GetString("cmdsetdefaultmessage"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show(ex.Source & ex.TargetSite.Name & " " & ex.Message, Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on every close, whichever button started it.
    ''' </summary>
    Private Sub frmNewRequest_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'Before app shutdown save registry entries
        Call SaveRegistrySettings()
    End Sub

    ''' <summary>
    ''' Errors are ignored so that a registry failure cannot stop the form from closing; nothing is
    ''' written if DalnonoLib was never created.
    ''' </summary>
    Private Sub SaveRegistrySettings()
        Try
            If Not DalnonoLib Is Nothing Then
                ' A minimized window writes nothing and leaves the earlier values in place, so the
                ' next start does not open minimized or with the size of a minimized window.
                If Not Me.WindowState = FormWindowState.Minimized Then
                    'save registry entries
                    DalnonoLib.RegistryWrite(Me.Top, Application.ProductName, "Top")
                    DalnonoLib.RegistryWrite(Me.Left, Application.ProductName, "Left")
                    DalnonoLib.RegistryWrite(Me.Width, Application.ProductName, "Width")
                    DalnonoLib.RegistryWrite(Me.Height, Application.ProductName, "Height")
                    ' The state is stored as its integer value and read back as an integer in
                    ' ReadRegistrySettings.
                    DalnonoLib.RegistryWrite(CInt(Me.WindowState), Application.ProductName, "WindowState")
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Each value has a default for a missing key: 0 for Top, Left and WindowState, and the
    ''' designer size for Width and Height. Errors are ignored, so the form keeps its designer size
    ''' and position.
    ''' </summary>
    Private Sub ReadRegistrySettings()
        Try
            If Not DalnonoLib Is Nothing Then
                Dim myInt As Int32 = 1
                DalnonoLib.RegistryRead(Me.Top, Application.ProductName, "Top", 0)
                DalnonoLib.RegistryRead(Me.Left, Application.ProductName, "Left", 0)
                DalnonoLib.RegistryRead(Me.Width, Application.ProductName, "Width", Me.Width)
                DalnonoLib.RegistryRead(Me.Height, Application.ProductName, "Height", Me.Height)
                DalnonoLib.RegistryRead(myInt, Application.ProductName, "WindowState", 0)
                ' Only the three FormWindowState values (0 Normal, 1 Minimized, 2 Maximized) are
                ' applied. A stored 2 opens the form maximized, while any other number, such as 5,
                ' leaves the current state unchanged.
                Select Case myInt
                    Case FormWindowState.Normal : Me.WindowState = FormWindowState.Normal
                    Case FormWindowState.Minimized : Me.WindowState = FormWindowState.Minimized
                    Case FormWindowState.Maximized : Me.WindowState = FormWindowState.Maximized
                End Select
            End If
        Catch
        End Try
    End Sub

End Class
