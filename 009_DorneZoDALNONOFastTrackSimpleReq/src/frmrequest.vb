' Loads one change request, named on the command line either by its number or by a .ftr file that
' gives server, database and request, into an edit form whose drop lists come from the project's
' standing data. The Load handler checks registration and the connection, then creates the project
' and request objects. It fills the lists with LoadCombo, copies the row into the controls with
' PopulateForm under the Loading guard, and then enables editing by status, role and assignee.
' Each change handler writes its value straight into ModifyRow, the shared TBL_CHANGE row, and
' marks the caption with an asterisk. Saving validates the lists, commits through MaintainRequest
' and sends a notice to the assignee; closing offers the same commit and stores the window bounds.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.IO
Imports System.Convert
Imports System.Globalization
Imports System.Configuration
Imports System.Reflection
Imports System.Resources
Imports System.Threading
Imports DorneZo.General.StandingData
Imports DorneZo.General
Imports DorneZo.General.RequestData
Imports System.Runtime.InteropServices


Public Class frmRequest

    ''' <summary>
    ''' Sets the UI culture from the default input language before anything reads ResTxt, so
    ''' resource lookups pick the matching culture file from the Resources folder under the start-up
    ''' path. An exception here is only shown in a message box, and construction goes on with
    ''' whatever was set before it.
    ''' </summary>
    Public Sub New()
        'This call is required by the Windows Form Designer.
        Dim ci As InputLanguage
        Try
            Cursor.Current = Cursors.AppStarting
            ci = InputLanguage.DefaultInputLanguage
            InitializeComponent()
            System.Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(ci.Culture.Name) ' get input language
            ResTxt = ResourceManager.CreateFileBasedResourceManager("dalnono", Application.StartupPath & "\Resources", Nothing) ' sets localization file
            IsoName = ci.Culture.TwoLetterISOLanguageName 'gets 2 letter language name
            DalnonoLib = New DorneZo.General.dalnonoLibrary 'initializes dornezo library
            DalnonoLib.SelectHelpNameSpace("cms.chm", dalnonoHelp, Application.StartupPath, IsoName) ' for localization
        Catch Excpt As Exception
            MessageBox.Show(Excpt.Message)
        End Try
    End Sub

    ''' <summary>
    ''' One attachments dialog, created near the end of Load and reused for every Attach click. Its
    ''' list is emptied after each copy, so each click starts with no pending files.
    ''' </summary>
    Private attach As frmAttachments
    ''' <summary>
    ''' Set by ValidateForm when any checked drop list holds a value outside its items. The save
    ''' handler reads it straight after calling ValidateForm, and a True value skips the commit.
    ''' </summary>
    Private gbErrors As Boolean
    ''' <summary>
    ''' Full file paths taken from the dialog's second column. The array is resized on each Attach
    ''' click to exactly the number of listed files.
    ''' </summary>
    Private attachments() As String
    Private mbDataChanged As Boolean
    ''' <summary>
    ''' While True, every change handler returns at once. This lets code fill the controls without
    ''' marking the caption, enabling Accept or writing to ModifyRow. BuildForm sets it before
    ''' reloading the lists, and PopulateForm clears it in its Finally block.
    ''' </summary>
    Private Loading As Boolean
    ''' <summary>
    ''' Parsed from the first command-line argument. It stays 0 when there is no argument and is -1
    ''' when the argument is neither a number nor a .ftr file.
    ''' </summary>
    Private RequestID As Integer
    ''' <summary>
    ''' Set to True by EnableAll(False); nothing in this form sets it back to False.
    ''' </summary>
    Private ReadOnlyRequest As Boolean
    ''' <summary>
    ''' The request row that the change handlers edit directly. It is looked up by RequestID at the
    ''' end of Load, after pending changes are rejected, so HasChanges in the close and save
    ''' handlers reflects only user edits.
    ''' </summary>
    Private ModifyRow As TBL_CHANGERow

    ''' <summary>
    ''' Lists the files in the request's attachment folder into txtAttach and enables Browse only
    ''' when that folder exists. BuildForm calls it on load, and cmdAttach_Click calls it after
    ''' copying new files.
    ''' </summary>
    Private Sub LoadAttachments(ByVal id As Integer)
        Dim attach As String
        Dim files() As String
        Dim tmp As String
        Dim info As FileInfo
        Dim attachcount As Integer
        Dim strAttachments As String
        Try
            attachcount = 0
            attach = String.Empty
            tmp = String.Empty
            strAttachments = String.Empty
            ' The folder is the project attachment root plus the request number, for example a
            ' root of C:\att and id 42 give C:\att\42.
            attach = DalnonoProject.Attachment & "\" & id.ToString
            If Directory.Exists(attach) Then
                files = Directory.GetFiles(attach)
                cmdBrowse.Enabled = True
                ' Only file names are kept, each preceded by a space: files a.txt and b.doc give "
                ' a.txt b.doc". Subfolders are not listed.
                For Each tmp In files
                    info = New FileInfo(tmp)
                    strAttachments = strAttachments & " " & info.Name
                    info = Nothing
                Next tmp
                txtAttach.Text = strAttachments
            Else
                cmdBrowse.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Switching project moves the request to that project. It updates the row, the user profile
    ''' and the project object, then reloads every project-dependent list and revalidates, so old
    ''' values that the new project lacks are flagged at once. Unlike the other list handlers, it
    ''' neither marks the caption nor enables Accept.
    ''' </summary>
    Private Sub ComboProject_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboProject.SelectedIndexChanged
        Try
            If Not Loading Then
                ' FindStringExact returns -1 for typed text that matches no item, so a free-typed
                ' project is flagged and never written to the row.
                If ComboProject.FindStringExact(ComboProject.Text) < 0 Then
                    ErrorProvider1.SetError(lblProject, "Please select a valid value from the drop list.")
                Else
                    ErrorProvider1.SetError(lblProject, String.Empty)
                    ModifyRow.Project = ComboProject.Text
                    UserProfile.Project = ComboProject.Text
                    DalnonoProject.ProjectName = ComboProject.Text
                    ' LoadCombo reads UserProfile.Project, so the profile has to be updated first.
                    LoadCombo()
                    ValidateForm()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Refills the type, status, assignee, component, phase, platform, severity and target release
    ''' lists from the standing-data tables for UserProfile.Project. Most lists fall back to the
    ''' rows of the 'Default' project when the current project has none. The current text of each
    ''' combo is not reset here, so a value missing from the new items is later reported by
    ''' ValidateForm.
    ''' </summary>
    Private Sub LoadCombo()
        Dim prow As DorneZo.General.StandingData.TBL_CHANGE_TYPERow
        Dim pcomp As DorneZo.General.StandingData.TBL_COMPONENTRow
        Dim pphase As DorneZo.General.StandingData.TBL_PHASERow
        Dim pplatf As DorneZo.General.StandingData.TBL_PLATFORMRow
        Dim pproject As String
        Dim psev As DorneZo.General.StandingData.TBL_SEVERITYRow
        Dim pstaff As DorneZo.General.StandingData.TBL_STAFFRow
        Dim pstat As DorneZo.General.StandingData.TBL_STATUSRow
        Dim ptarget As DorneZo.General.StandingData.TBL_RELEASERow
        Dim ptype As String
        Dim initial_assignee As String
        Try
            ' Statuses depend on the request's type, so a request row must already be loaded. With
            ' an empty table, this line throws and the error box is shown with every list left as
            ' it was.
            ptype = DalnonoRequests.Requests.TBL_CHANGE(0).Type
            pproject = UserProfile.Project
            'load active types
            ComboType.Items.Clear()
            ' Same pattern for each list: first the active rows of the current project, then, only
            ' if none were found, the active rows of 'Default'. For example, a project with no
            ' active types but two active Default types gets those two.
            For Each prow In DalnonoProject.standing.TBL_CHANGE_TYPE.Select("Project = '" & pproject & "' and Active = True")
                ComboType.Items.Add(prow.Type)
            Next
            'if no active types, load default types
            If ComboType.Items.Count = 0 Then
                For Each prow In DalnonoProject.standing.TBL_CHANGE_TYPE.Select("Project = 'Default' and Active = True")
                    ComboType.Items.Add(prow.Type)
                Next
            End If
            'load status combobox
            ComboStatus.Items.Clear()
            ' Statuses are ordered by their Sequence column and filtered by project and type but
            ' not by Active; the fallback uses the Default project with the same type.
            For Each pstat In DalnonoProject.standing.TBL_STATUS.Select("Project = '" & UserProfile.Project & "' and Type = '" & ptype & "'", "Sequence")
                ComboStatus.Items.Add(pstat.Status)
            Next
            If ComboStatus.Items.Count = 0 Then
                For Each pstat In DalnonoProject.standing.TBL_STATUS.Select("Project = 'Default' and type = '" & ptype & "'", "Sequence")
                    ComboStatus.Items.Add(pstat.Status)
                Next
            End If
            initial_assignee = ""
            ComboAssignee.Items.Clear()
            ' In the DataTable filter, AND binds tighter than OR. The expression therefore selects
            ' every staff row of the current project whatever its Active flag, plus only the
            ' active rows of 'Default'.
            For Each pstaff In DalnonoProject.standing.TBL_STAFF.Select("Project = '" & pproject & "' or Project = 'Default' and Active = True")
                initial_assignee = pstaff.Id
                ' The same staff Id can appear under both projects, so an Id is added only if no
                ' item already matches it exactly. FindStringExact ignores case here.
                If ComboAssignee.FindStringExact(initial_assignee) < 0 Then
                    ComboAssignee.Items.Add(pstaff.Id)
                End If
            Next
            'load active components for the project
            ComboComponent.Items.Clear()
            For Each pcomp In DalnonoProject.standing.TBL_COMPONENT.Select("Project = '" & pproject & "' and Active = True")
                ComboComponent.Items.Add(pcomp.Component)
            Next
            'if no active components, load the default components
            If ComboComponent.Items.Count = 0 Then
                For Each pcomp In DalnonoProject.standing.TBL_COMPONENT.Select("Project = 'Default' and Active = True")
                    ComboComponent.Items.Add(pcomp.Component)
                Next
            End If
            'load combophase
            ComboPhase.Items.Clear()
            For Each pphase In DalnonoProject.standing.TBL_PHASE.Select("Project = '" & pproject & "' and Active = True")
                ComboPhase.Items.Add(pphase.Phase)
            Next
            'if no active phases, load the default ones
            If ComboPhase.Items.Count = 0 Then
                For Each pphase In DalnonoProject.standing.TBL_PHASE.Select("Project = 'Default' and Active = True")
                    ComboPhase.Items.Add(pphase.Phase)
                Next
            End If
            'load active platforms
            ComboPlatform.Items.Clear()
            For Each pplatf In DalnonoProject.standing.TBL_PLATFORM.Select("Project = '" & pproject & "' and Active = True")
                ComboPlatform.Items.Add(pplatf.Platform)
            Next
            'if no active platforms, load the default ones
            If ComboPlatform.Items.Count = 0 Then
                For Each pplatf In DalnonoProject.standing.TBL_PLATFORM.Select("Project = 'Default' and Active = True")
                    ComboPlatform.Items.Add(pplatf.Platform)
                Next
            End If
            'load active severities
            ComboSeverity.Items.Clear()
            For Each psev In DalnonoProject.standing.TBL_SEVERITY.Select("Project = '" & pproject & "' and Active = True")
                ComboSeverity.Items.Add(psev.Severity)
            Next
            'if no active ones, load the default ones
            If ComboSeverity.Items.Count = 0 Then
                For Each psev In DalnonoProject.standing.TBL_SEVERITY.Select("Project = 'Default' and Active = True")
                    ComboSeverity.Items.Add(psev.Severity)
                Next
            End If
            'load combo targetrelease
            ComboTargetRelease.Items.Clear()
            ' Target releases follow the same project-then-Default rule. ValidateForm treats a
            ' blank release as allowed, so an empty list still lets a request with no release
            ' pass.
            For Each ptarget In DalnonoProject.standing.TBL_RELEASE.Select("Project = '" & pproject & "' and Active = True")
                ComboTargetRelease.Items.Add(ptarget.Release)
            Next
            'load combotargetrelease
            If ComboTargetRelease.Items.Count = 0 Then
                For Each ptarget In DalnonoProject.standing.TBL_RELEASE.Select("Project = 'Default' and Active = True")
                    ComboTargetRelease.Items.Add(ptarget.Release)
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Called once from Load after the project objects exist; it changes only the form caption
    ''' label and the three status bar tooltips.
    ''' </summary>
    Private Sub localize()
        Try
            ' The numbers are keys into the file-based dalnono resource set, so the text changes with
            ' the UI culture.
            lbl_header_2.Text = ResTxt.GetString("0325")  'caption
            stbId.ToolTipText = ResTxt.GetString("0240") 'request
            stbRaised.ToolTipText = ResTxt.GetString("0241")  'raised by
            stbDate.ToolTipText = ResTxt.GetString("0242")  'date raised
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the error icons on seven labels. The status, assignee, title and description labels
    ''' and the Accept button keep any error they have.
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
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Asks about unsaved edits only when the request dataset exists and reports changes. Yes
    ''' commits and then closes, No closes and drops the edits, and Cancel returns to the form.
    ''' Closing raises frmRequest_Closing, which stores the window bounds.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Dim save As Integer
        Try
            If Not DalnonoRequests Is Nothing Then
                If DalnonoRequests.Requests.HasChanges Then
                    save = MessageBox.Show("This request has unsaved modifications.  Please select Yes to save and exit, No to abandon changes and exit or Cancel to return to request.", Application.ProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
                    If save = DialogResult.Yes Then
                        DalnonoRequests.CommitRequest()
                        ' Resetting the caption to the bare number removes the asterisk that marks
                        ' unsaved edits.
                        Me.Text = RequestID.ToString
                    End If
                    If save = DialogResult.Cancel Then
                        Exit Sub
                    End If
                End If
            End If
            ' This line is also reached when DalnonoRequests was never created, for example when
            ' start-up stopped early.
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing when the dataset has no changes, even if Accept is enabled. Otherwise it
    ''' validates first and commits only when no list is in error. After the commit it looks up the
    ''' assignee's e-mail for the selected project and sends a notice with the title, database and
    ''' request number.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAccept.Click
        Dim email As String
        Try
            If DalnonoRequests.Requests.HasChanges Then
                Call ValidateForm()
                If Not gbErrors Then
                    DalnonoRequests.CommitRequest()
                    email = String.Empty
                    ' The address is looked up from the assignee and project shown in the combos,
                    ' which at this point match what was just committed.
                    email = DalnonoProject.GetEmail(ComboAssignee.Text, ComboProject.Text)
                    DalnonoLib.Notify(ComboProject.Text, DalnonoProject.UserEmail, txtTitle.Text, _
                        UserProfile.Database, RequestID, email, DalnonoProject.SMTP)
                    ' Clearing the asterisk, disabling Accept and resetting mbDataChanged returns
                    ' the form to its unmodified look until the next edit.
                    Me.Text = RequestID.ToString
                    cmdAccept.Enabled = False
                    mbDataChanged = False
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the reused attachments dialog and, if it lists any files, marks the request as changed
    ''' and sets the row's Attachment flag to 1. It then copies the files into the request's folder
    ''' through the library and reloads the attachment list. A dialog closed with no items leaves
    ''' everything unchanged.
    ''' </summary>
    Private Sub cmdAttach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAttach.Click
        Dim i As Integer
        Dim ItemCount As Integer
        Dim Item As ListViewItem
        Try
            attach.ShowDialog()
            If attach.ListView1.Items.Count > 0 Then
                Me.Text = RequestID.ToString & "*"

                cmdAccept.Enabled = True
                ErrorProvider1.SetError(cmdAccept, "")
                ModifyRow.Attachment = 1
                ItemCount = attach.ListView1.Items.Count
                ' ReDim to count minus one gives exactly one slot per item; three listed files
                ' give indexes 0 to 2. The counter i is a local, so it starts at 0 on every click.
                ReDim attachments(ItemCount - 1)
                For Each Item In attach.ListView1.Items
                    ' The second column of each row holds the file path that CopyAttachment
                    ' receives.
                    attachments(i) = Item.SubItems(1).Text
                    i = i + 1
                Next Item
                DalnonoLib.CopyAttachment(RequestID, attachments, DalnonoProject.Attachment)
                ' The items are cleared so the next Attach dialog starts empty; its columns stay.
                ' Reloading then shows the copied files in txtAttach.
                attach.ListView1.Items.Clear()
                LoadAttachments(RequestID)
            End If
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the request's attachment folder in Explorer. Shell is called without waiting, so the
    ''' form stays responsive.
    ''' </summary>
    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim Pid As Integer
        ' The path is wrapped in double quotes so a folder name with spaces reaches Explorer as
        ' one argument.
        Pid = Shell("explorer.exe """ & DalnonoProject.Attachment & "\" & RequestID.ToString & """", AppWinStyle.NormalFocus, False)
    End Sub

    ''' <summary>
    ''' Reads the project of a request straight from the database with its own OleDb connection,
    ''' built from UserProfile.Connection and independent of the request dataset. On an error it
    ''' shows the message and returns Nothing.
    ''' </summary>
    Private Function GetProject(ByVal id As Integer) As String
        Dim holdconn As New OleDbConnection
        Dim holdcmd As New OleDbCommand
        Try
            holdconn.ConnectionString = UserProfile.Connection
            holdcmd.Connection = holdconn
            holdcmd.CommandText = "select project from tbl_change where id = " & id.ToString
            holdcmd.CommandType = CommandType.Text
            holdconn.Open()
            ' ExecuteScalar returns the first column of the first row as an Object, which is
            ' converted to the String return type. A missing id gives no row and therefore no
            ' value.
            Return holdcmd.ExecuteScalar
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The connection is closed in Finally, so it is released whether the query succeeded
            ' or failed.
            If holdconn.State = ConnectionState.Open Then
                holdconn.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Turns the first command-line argument into a request number. A plain number such as "1234"
    ''' is returned as 1234. Any other text is treated as a file path: a .ftr file sets the server
    ''' and database on the user profile and gives the id on its third line. Anything else returns
    ''' -1.
    ''' </summary>
    Private Function ParseArgument(ByVal argument As String) As Integer
        Dim intRequestID As Integer
        Try
            'check to see if the command line program sent the request number
            intRequestID = Convert.ToInt32(argument)
            'if this works then we know and return the id
            If IsNumeric(intRequestID) Then
                Return intRequestID
            End If
        Catch
            'the command line program did not send the request number
            'we will assume it sent a file with fasttrack request configuration
            'open the file
            Dim fileinfo As FileInfo
            Dim inputfile As StreamReader
            'check extension
            fileinfo = New FileInfo(argument)
            ' Only the exact extension ".ftr" is read; any other file returns -1 without being
            ' opened.
            If fileinfo.Extension = ".ftr" Then
                inputfile = fileinfo.OpenText
                Using inputfile
                    ' The file holds three lines in a fixed order: server, database, request
                    ' number. A third line that is not a number throws from inside this Catch
                    ' block, and that exception reaches the Load handler's error box.
                    UserProfile.Server = inputfile.ReadLine
                    UserProfile.Database = inputfile.ReadLine
                    intRequestID = Convert.ToInt32(inputfile.ReadLine)
                    Return intRequestID
                End Using
            Else
                'the file supplied does not have the fasttrack configuration extension
            End If
            ' -1 tells the Load handler not to try loading any request.
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Start-up sequence: culture, resources, library and help, then the user settings. Next come
    ''' the registration check, the command-line argument, the connection check, the saved window
    ''' bounds, and the project and request objects. Only after that is the request loaded and the
    ''' form enabled or locked. Any exception shows its message and disables the form through
    ''' killall.
    ''' </summary>
    Private Sub frmRequest_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As InputLanguage
        Dim allargs() As String
        Try
            ' set cursor
            Cursor.Current = Cursors.AppStarting

            'Application Initialization
            i = InputLanguage.DefaultInputLanguage
            System.Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(i.Culture.Name) ' get input language
            ResTxt = ResourceManager.CreateFileBasedResourceManager("dalnono", Application.StartupPath & "\Resources", Nothing) ' sets localization file
            IsoName = i.Culture.TwoLetterISOLanguageName 'gets 2 letter language name
            DalnonoLib = New DorneZo.General.dalnonoLibrary 'initializes dornezo library
            DalnonoLib.SelectHelpNameSpace("cms.chm", dalnonoHelp, Application.StartupPath, IsoName) ' for localization
            ' The settings object must exist before the registration check and before
            ' ParseArgument, which writes server and database into it.
            UserProfile = New DorneZo.General.dalnonoUserSettings(Application.ProductVersion) 'loads information from settings file
            If Not UserProfile.DalnonoRegistered Then
                'Application not registered
                MessageBox.Show("Cannot verify application registration details. Please register this product and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' Application.Exit only asks the message loop to end, so Exit Sub is needed to
                ' stop the rest of the set-up from running.
                Application.Exit()
                Exit Sub
            End If

            'see if the process command line passed an argument to the program: a .ftr file names
            'the server and database, so it is read before the connection is checked and used
            allargs = Environment.GetCommandLineArgs
            ' Element 0 is the program path, so an upper bound above 0 means at least one real
            ' argument was given; only the first is used.
            If allargs.GetUpperBound(0) > 0 Then RequestID = ParseArgument(allargs(1))

            If UserProfile.Connection.Trim = String.Empty Then
                MessageBox.Show("Cannot validate connection to DALNONO Repository.  Please define a valid connection and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                Exit Sub
            End If

            ' Bounds are restored during Load, before the form is first shown, so it appears at
            ' the stored position and size.
            ReadRegistrySettings()

            ' Both objects have to exist before BuildForm, which loads the request through
            ' DalnonoRequests and fills the lists from DalnonoProject's standing data.
            DalnonoProject = New DorneZo.General.DALNONOProject(UserProfile.Project, UserProfile.Connection, Environment.UserName)
            DalnonoRequests = New MaintainRequest(UserProfile.Project, UserProfile.Connection)

            'localize application
            Call localize()

            'load the request based on the argument from the command line
            If allargs.GetUpperBound(0) > 0 Then
                If Not RequestID = -1 Then
                    'if everything is valid, try to load the request data to the form
                    If Not BuildForm(RequestID) Then
                        Call killall()
                    Else
                        Call ValidateForm()
                        cmdHold.Enabled = True
                        cmdReject.Enabled = True
                    End If
                End If
            Else
                'there was no argument from the command line
                Call killall() 'disable most of the fields
            End If
            Cursor.Current = Cursors.Default

            ' The attachments dialog is created only here, so the Attach button depends on Load
            ' having reached this line.
            attach = New frmAttachments
            DalnonoRequests.Requests.HasChanges()
            ' Filling the form can leave edits on the row. Rejecting them makes the dataset start
            ' clean, so HasChanges later reports only what the user changed.
            DalnonoRequests.Requests.RejectChanges()
            ' FindByID is looked up after RejectChanges so ModifyRow refers to the row in its
            ' restored state.
            ModifyRow = DalnonoRequests.Requests.TBL_CHANGE.FindByID(RequestID)
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call killall()
        End Try
    End Sub

    ''' <summary>
    ''' Loads request ID into the dataset and shows it. Returns False only when no row is found.
    ''' Otherwise it switches the profile to the request's project, reloading the project and other
    ''' lists if the project differs from the one shown. It then fills the controls, updates the
    ''' status bar, decides who may edit, lists the attachments and scrolls the description to its
    ''' end.
    ''' </summary>
    Private Function BuildForm(ByVal ID As Integer) As Boolean
        Dim assignee As String
        Dim raisedby As String
        Dim initial_raised As Date
        Try
            DalnonoRequests.LoadRequests(ID)
            ' An unknown number leaves the table empty, so the user is told and False makes Load
            ' lock the form.
            If DalnonoRequests.Requests.TBL_CHANGE.Rows.Count = 0 Then
                MessageBox.Show("Cannot find request number " & RequestID.ToString & ". Please enter a valid number and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                BuildForm = False
                Exit Function
            End If
            ' The result is set to True before the remaining steps, so an exception after this
            ' point is shown but still returns True.
            BuildForm = True
            'this section makes sure that the project shown is the correct project.
            UserProfile.Project = DalnonoRequests.Requests.TBL_CHANGE(0).Project
            ' The roles and the project list are reloaded only when the request belongs to a
            ' project other than the one displayed; for the same project the existing lists are
            ' kept.
            If UserProfile.Project <> ComboProject.Text Then
                DalnonoProject.GetRoles(Environment.UserName, UserProfile.Project)
                stbRole.Text = "Role: " & DalnonoProject.UserRole
                ' Loading stays True through LoadProject and LoadCombo so that filling
                ' ComboProject does not run its change handler; PopulateForm clears it.
                Loading = True
                Call LoadProject()
                ComboProject.Text = UserProfile.Project
                Call LoadCombo()
            End If
            ' The ByRef arguments come back filled from the row: the initiator, raised date and
            ' assignee, plus project, status and type in the shared StateStruct.
            PopulateForm(StateStruct, raisedby, initial_raised, assignee)
            ' Error icons are cleared unless the request is open and assigned to the current user.
            ' For example, a Closed request, or an open one assigned to someone else, starts with
            ' no list errors shown; the assignee's own open request keeps the icons from
            ' LoadCombo.
            If Not (Not StateStruct.currentstate = "Closed" And assignee = Environment.UserName) Then
                Call UnsetErrorProvider()
            End If
            Call UpdateStatusBar(StateStruct, raisedby, initial_raised, assignee)
            ' EnableForm has to run after PopulateForm, because it compares the user with the
            ' assignee text now in ComboAssignee.
            Call EnableForm(StateStruct.currentstate, assignee)
            Call LoadAttachments(ID)
            ' Accept starts disabled; only a later edit through a change handler turns it back on.
            cmdAccept.Enabled = False
            ScrollDown()
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Selecting from the text end and scrolling to the caret shows the last part of a long
    ''' description first.
    ''' </summary>
    Private Sub ScrollDown()
        Try
            txtdescription.Select(txtdescription.TextLength, 1)
            txtdescription.ScrollToCaret()
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Chooses edit rights in a fixed order, and the first rule that matches wins. A Closed request
    ''' is locked for everyone, including administrators. An Administrator may edit any other
    ''' request. Otherwise the user may edit only when their login matches the assignee shown. When
    ''' no rule applies, the controls keep their current state.
    ''' </summary>
    Private Sub EnableForm(ByVal CurrentState As String, ByVal CurrentAssignee As String)
        'used when opening the form for the first time.
        Try
            'the request is closed, disable editing the request
            If StateStruct.currentstate = "Closed" Then
                Call EnableAll(False)
                ErrorProvider1.SetError(cmdAccept, "You may not modify a closed request.")
                ErrorProvider1.SetIconAlignment(cmdAccept, ErrorIconAlignment.MiddleLeft)
                ' The description stays enabled but read-only, so a locked request can still be
                ' scrolled and its text copied.
                txtdescription.Enabled = True
                txtdescription.ReadOnly = True
                Exit Sub
            End If
            'the user is administrator, always enable editing
            If DalnonoProject.UserRole = "Administrator" Then
                Call EnableAll(True)
                ErrorProvider1.SetError(cmdAccept, String.Empty)
                ErrorProvider1.SetIconAlignment(cmdAccept, ErrorIconAlignment.MiddleLeft)
                txtdescription.Enabled = True
                txtdescription.ReadOnly = False
                Exit Sub
            End If
            'the user is the assigned request, enable editing
            If Environment.UserName = ComboAssignee.Text Then
                Call EnableAll(True)
                ErrorProvider1.SetError(cmdAccept, String.Empty)
                ErrorProvider1.SetIconAlignment(cmdAccept, ErrorIconAlignment.MiddleLeft)
                txtdescription.Enabled = True
                txtdescription.ReadOnly = False
                Exit Sub
            End If
            'the request has a left over assignee, disable editing
            If Not Environment.UserName = CurrentAssignee Then
                Call EnableAll(False)
                ErrorProvider1.SetError(cmdAccept, "You may not modify a request that is not assigned to you.")
                ErrorProvider1.SetIconAlignment(cmdAccept, ErrorIconAlignment.MiddleLeft)
                txtdescription.Enabled = True
                txtdescription.ReadOnly = True
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Disables every editing control, including the description and the browse button. It does not
    ''' set ReadOnlyRequest, and it leaves the Hold and Reject buttons as they are.
    ''' </summary>
    Private Sub killall()
        Try
            Dim enabled As Boolean = False
            ComboProject.Enabled = enabled
            ComboComponent.Enabled = enabled
            ComboAssignee.Enabled = enabled
            ComboStatus.Enabled = enabled
            ComboPhase.Enabled = enabled
            ComboPlatform.Enabled = enabled
            ComboSeverity.Enabled = enabled
            ComboTargetRelease.Enabled = enabled
            ComboType.Enabled = enabled
            txtTitle.Enabled = enabled
            txtdescription.Enabled = enabled
            cmdAccept.Enabled = enabled
            cmdAttach.Enabled = enabled
            cmdBrowse.Enabled = enabled
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Turns the lists, Accept and Attach on or off together. The title and description stay
    ''' enabled but switch between editable and read-only. Browse is only ever turned off here, when
    ''' no attachments are listed, and is never turned on.
    ''' </summary>
    Private Sub EnableAll(ByVal Status As Boolean)
        Try
            If Status = False Then
                ReadOnlyRequest = True
            End If
            ComboProject.Enabled = Status
            ComboComponent.Enabled = Status
            ComboAssignee.Enabled = Status
            ComboStatus.Enabled = Status
            ComboPhase.Enabled = Status
            ComboPlatform.Enabled = Status
            ComboSeverity.Enabled = Status
            ComboTargetRelease.Enabled = Status
            ComboType.Enabled = Status
            If Status = True Then
                txtTitle.ReadOnly = False
                txtdescription.ReadOnly = False
            Else
                txtTitle.ReadOnly = True
                txtdescription.ReadOnly = True
            End If
            cmdAccept.Enabled = Status
            cmdAttach.Enabled = Status
            If txtAttach.Text.Trim = String.Empty Then
                cmdBrowse.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the request number, initiator, raised date and user role into the status bar; the
    ''' State and currentassignee arguments are not read.
    ''' </summary>
    Private Sub UpdateStatusBar(ByVal State As DorneZo.General.DALNONOProject.c_state, _
            ByVal initiator As String, _
            ByVal raiseddate As Date, _
                ByVal currentassignee As String)
        Try
            ' The "0000" pattern pads to at least four digits: 42 shows as ID: 0042, while 12345
            ' shows in full.
            stbId.Text = "ID: " & Format(RequestID, "0000")
            stbRaised.Text = "Initiator: " & initiator
            stbDate.Text = "Date: " & raiseddate
            stbRole.Text = "Role: " & DalnonoProject.UserRole
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the loaded request into the controls and hands the initiator, raised date, assignee
    ''' and state back through the ByRef arguments. Loading is True throughout, so no change handler
    ''' writes back into the row, and Finally clears the guard even on an error.
    ''' </summary>
    Private Sub PopulateForm(ByRef State As DorneZo.General.DALNONOProject.c_state, _
        ByRef initiator As String, _
            ByRef raiseddate As Date, _
                ByRef currentassignee As String)
        Try
            Loading = True
            ' Every row in the table is visited and each overwrites the controls, so the last row
            ' wins; loading a single request id normally leaves one row.
            For Each requestrow As TBL_CHANGERow In DalnonoRequests.Requests.TBL_CHANGE.Rows
                ComboProject.Text = requestrow.Project
                Me.Text = requestrow.ID.ToString
                txtTitle.Text = requestrow.Title
                ComboAssignee.Text = requestrow.Assignee
                ComboStatus.Text = requestrow.Status
                ComboComponent.Text = requestrow.Component
                ComboPhase.Text = requestrow.Phase
                ComboPlatform.Text = requestrow.Platform
                ComboSeverity.Text = requestrow.Severity
                ComboTargetRelease.Text = requestrow.TargetRelease
                txtdescription.Text = requestrow.Description
                ComboType.Text = requestrow.Type
                currentassignee = requestrow.Assignee
                initiator = requestrow.Initiator
                raiseddate = requestrow.RaisedDate
                State.project = requestrow.Project
                State.currentstate = requestrow.Status
                State.type = requestrow.Type
            Next requestrow
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Loading = False
        End Try
    End Sub

    ''' <summary>
    ''' Lists only the projects marked Active; a request whose project is inactive therefore shows a
    ''' project that ValidateForm reports as not in the list.
    ''' </summary>
    Private Sub LoadProject()
        Dim prow As DorneZo.General.StandingData.TBL_PROJECTRow
        Try
            'add code for loading combo project
            ComboProject.Items.Clear() 'clears comboproject items
            For Each prow In DalnonoProject.standing.TBL_PROJECT.Rows
                If prow.Active Then
                    ComboProject.Items.Add(prow.Project)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ' Sends an F1 key press to the form, giving the same help request as pressing F1 there.
        SendKeys.Send("{F1}")
    End Sub

    ''' <summary>
    ''' Shared pattern for every list handler below. Ignore changes while Loading, mark the caption
    ''' with an asterisk, and enable Accept while clearing its error. Then check the text against
    ''' the list items. Only a value found in the list is written into ModifyRow; an unlisted value
    ''' shows an error icon and leaves the row unchanged.
    ''' </summary>
    Private Sub ComboType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboType.SelectedIndexChanged
        Try
            If Not Loading Then
                Me.Text = RequestID.ToString & "*"
                cmdAccept.Enabled = True
                ErrorProvider1.SetError(cmdAccept, "")
                If ComboType.FindStringExact(ComboType.Text) < 0 Then
                    ErrorProvider1.SetError(lblType, "Please select a valid value from the drop list.")
                Else
                    ErrorProvider1.SetError(lblType, String.Empty)
                    ModifyRow.Type = ComboType.Text
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the type handler, for the platform field.
    ''' </summary>
    Private Sub ComboPlatform_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboPlatform.SelectedIndexChanged
        Try
            If Not Loading Then
                Me.Text = RequestID.ToString & "*"
                cmdAccept.Enabled = True
                ErrorProvider1.SetError(cmdAccept, "")
                If ComboPlatform.FindStringExact(ComboPlatform.Text) < 0 Then
                    ErrorProvider1.SetError(lblPlatform, "Please select a valid value from the drop list.")
                Else
                    ErrorProvider1.SetError(lblPlatform, String.Empty)
                    ModifyRow.Platform = ComboPlatform.Text
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the type handler, for the component field.
    ''' </summary>
    Private Sub ComboComponent_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboComponent.SelectedIndexChanged
        Try
            If Not Loading Then
                Me.Text = RequestID.ToString & "*"
                cmdAccept.Enabled = True
                ErrorProvider1.SetError(cmdAccept, "")
                If ComboComponent.FindStringExact(ComboComponent.Text) < 0 Then
                    ErrorProvider1.SetError(lblComponent, "Please select a valid value from the drop list.")
                Else
                    ErrorProvider1.SetError(lblComponent, String.Empty)
                    ModifyRow.Component = ComboComponent.Text
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the type handler, for the phase field.
    ''' </summary>
    Private Sub ComboPhase_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboPhase.SelectedIndexChanged
        Try
            If Not Loading Then
                Me.Text = RequestID.ToString & "*"
                cmdAccept.Enabled = True
                ErrorProvider1.SetError(cmdAccept, "")
                If ComboPhase.FindStringExact(ComboPhase.Text) < 0 Then
                    ErrorProvider1.SetError(lblPhase, "Please select a valid value from the drop list.")
                Else
                    ErrorProvider1.SetError(lblPhase, String.Empty)
                    ModifyRow.Phase = ComboPhase.Text
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the type handler, for the target release field.
    ''' </summary>
    Private Sub ComboTargetRelease_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboTargetRelease.SelectedIndexChanged
        Try
            If Not Loading Then
                Me.Text = RequestID.ToString & "*"
                cmdAccept.Enabled = True
                ErrorProvider1.SetError(cmdAccept, "")
                If ComboTargetRelease.FindStringExact(ComboTargetRelease.Text) < 0 Then
                    ErrorProvider1.SetError(lblTargetRelease, "Please select a valid value from the drop list.")
                Else
                    ErrorProvider1.SetError(lblTargetRelease, String.Empty)
                    ModifyRow.TargetRelease = ComboTargetRelease.Text
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the type handler, for the severity field.
    ''' </summary>
    Private Sub ComboSeverity_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboSeverity.SelectedIndexChanged
        Try
            If Not Loading Then
                Me.Text = RequestID.ToString & "*"
                cmdAccept.Enabled = True
                ErrorProvider1.SetError(cmdAccept, "")
                If ComboSeverity.FindStringExact(ComboSeverity.Text) < 0 Then
                    ErrorProvider1.SetError(lblSeverity, "Please select a valid value from the drop list.")
                Else
                    ErrorProvider1.SetError(lblSeverity, String.Empty)
                    ModifyRow.Severity = ComboSeverity.Text
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the type handler, for the status field. Hold and Reject also write the
    ''' status directly, because their new text is usually not one of the listed items.
    ''' </summary>
    Private Sub ComboStatus_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboStatus.SelectedIndexChanged
        Try
            If Not Loading Then
                Me.Text = RequestID.ToString & "*"
                cmdAccept.Enabled = True
                ErrorProvider1.SetError(cmdAccept, "")
                If ComboStatus.FindStringExact(ComboStatus.Text) < 0 Then
                    ErrorProvider1.SetError(lblStatus, "Please select a valid value from the drop list.")
                Else
                    ErrorProvider1.SetError(lblStatus, String.Empty)
                    ModifyRow.Status = ComboStatus.Text
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the type handler, for the assignee field; ValidateForm does not check this
    ''' list on save.
    ''' </summary>
    Private Sub ComboAssignee_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboAssignee.SelectedIndexChanged
        Try
            If Not Loading Then
                Me.Text = RequestID.ToString & "*"
                cmdAccept.Enabled = True
                ErrorProvider1.SetError(cmdAccept, "")
                If ComboAssignee.FindStringExact(ComboAssignee.Text) < 0 Then
                    ErrorProvider1.SetError(lblAssignee, "Please select a valid value from the drop list.")
                Else
                    ErrorProvider1.SetError(lblAssignee, String.Empty)
                    ModifyRow.Assignee = ComboAssignee.Text
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the target release, phase, platform, component, type, severity and project lists,
    ''' showing or clearing an error icon for each and setting gbErrors if any value is not an item.
    ''' Status and assignee are not checked, so a status set by Hold or Reject passes.
    ''' </summary>
    Private Sub ValidateForm()
        Try
            gbErrors = False
            ' A blank target release is allowed, and in that case its error icon is left
            ' unchanged. A filled-in release must be in the list. Every other checked field must
            ' match an item, so a blank phase fails.
            If ComboTargetRelease.Text.Trim <> String.Empty Then
                If ComboTargetRelease.FindStringExact(ComboTargetRelease.Text) < 0 Then
                    ErrorProvider1.SetError(lblTargetRelease, "Please select a valid value from the drop list.")
                    gbErrors = True
                Else
                    ErrorProvider1.SetError(lblTargetRelease, String.Empty)
                End If
            End If
            If ComboPhase.FindStringExact(ComboPhase.Text) < 0 Then
                ErrorProvider1.SetError(lblPhase, "Please select a valid value from the drop list.")
                gbErrors = True
            Else
                ErrorProvider1.SetError(lblPhase, String.Empty)
            End If
            If ComboPlatform.FindStringExact(ComboPlatform.Text) < 0 Then
                ErrorProvider1.SetError(lblPlatform, "Please select a valid value from the drop list.")
                gbErrors = True
            Else
                ErrorProvider1.SetError(lblPlatform, String.Empty)
            End If
            If ComboComponent.FindStringExact(ComboComponent.Text) < 0 Then
                ErrorProvider1.SetError(lblComponent, "Please select a valid value from the drop list.")
                gbErrors = True
            Else
                ErrorProvider1.SetError(lblComponent, String.Empty)
            End If
            If ComboType.FindStringExact(ComboType.Text) < 0 Then
                ErrorProvider1.SetError(lblType, "Please select a valid value from the drop list.")
                gbErrors = True
            Else
                ErrorProvider1.SetError(lblType, String.Empty)
            End If
            If ComboSeverity.FindStringExact(ComboSeverity.Text) < 0 Then
                ErrorProvider1.SetError(lblSeverity, "Please select a valid value from the drop list.")
                gbErrors = True
            Else
                ErrorProvider1.SetError(lblSeverity, String.Empty)
            End If
            If ComboProject.FindStringExact(ComboProject.Text) < 0 Then
                ErrorProvider1.SetError(lblProject, "Please select a valid value from the drop list.")
                gbErrors = True
            Else
                ErrorProvider1.SetError(lblProject, String.Empty)
            End If
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A blank or all-space title shows an error and disables Accept without writing to the row.
    ''' Any other text marks the change and is written to ModifyRow as typed, spaces included.
    ''' </summary>
    Private Sub txtTitle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTitle.TextChanged
        Try
            If Not Loading Then
                If txtTitle.Text.Trim = String.Empty Then
                    ErrorProvider1.SetError(lblTitle, "Title cannot be blank. Please enter a valid title")
                    cmdAccept.Enabled = False
                Else
                    Me.Text = RequestID.ToString & "*"
                    cmdAccept.Enabled = True
                    ErrorProvider1.SetError(cmdAccept, "")
                    ErrorProvider1.SetError(lblTitle, String.Empty)
                    ModifyRow.Title = txtTitle.Text
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same rule as the title, for the description.
    ''' </summary>
    Private Sub txtDescription_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtdescription.TextChanged
        Try
            If Not Loading Then
                If txtdescription.Text.Trim = String.Empty Then
                    ErrorProvider1.SetError(lblDescription, "Description cannot be blank. Please enter a valid title")
                    cmdAccept.Enabled = False
                Else
                    Me.Text = RequestID.ToString & "*"
                    cmdAccept.Enabled = True
                    ErrorProvider1.SetError(cmdAccept, "")
                    ErrorProvider1.SetError(lblDescription, String.Empty)
                    ModifyRow.Description = txtdescription.Text
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs for every close, whether from the Close button or the window frame, and stores the
    ''' window bounds; pending request edits are not checked here.
    ''' </summary>
    Private Sub frmRequest_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            Call SaveRegistrySettings()
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the suffix -Hold to the current status, for example Open becomes Open-Hold. A status
    ''' that already contains Hold or Reject is refused. The button is enabled only after a request
    ''' loads.
    ''' </summary>
    Private Sub cmdHold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHold.Click
        Try
            Dim newstatus As String
            newstatus = String.Empty
            newstatus = ComboStatus.Text
            ' IndexOf matches anywhere in the text and is case-sensitive, so Open-Rejected is
            ' refused but a status spelled in lower case is not.
            If newstatus.IndexOf("Hold") >= 0 Then
                MessageBox.Show("Cannot put on hold a held request.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            If newstatus.IndexOf("Reject") >= 0 Then
                MessageBox.Show("Cannot put on hold a rejected request.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            newstatus = newstatus & "-Hold"
            ' Under Mono a text outside the list keeps the selection, so choosing the old state
            ' again would raise no SelectedIndexChanged: the selection is cleared first, quietly.
            Loading = True
            ComboStatus.SelectedIndex = -1
            Loading = False
            ComboStatus.Text = newstatus
            cmdAccept.Enabled = True
            ErrorProvider1.SetError(cmdAccept, "")
            Me.Text = RequestID.ToString & "*"
            ' The new status is usually not a list item, so the status handler would not store it;
            ' writing ModifyRow directly makes the save see the change.
            ModifyRow.Status = ComboStatus.Text
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as Hold but with the suffix -Rejected; Open becomes Open-Rejected. Held or
    ''' already rejected statuses are refused.
    ''' </summary>
    Private Sub cmdReject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReject.Click
        Try
            Dim newstatus As String
            newstatus = String.Empty
            newstatus = ComboStatus.Text
            If newstatus.IndexOf("Hold") >= 0 Then
                MessageBox.Show("Cannot reject a held request.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            If newstatus.IndexOf("Reject") >= 0 Then
                MessageBox.Show("Cannot reject a rejected request.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            newstatus = newstatus & "-Rejected"
            Loading = True
            ComboStatus.SelectedIndex = -1
            Loading = False
            ComboStatus.Text = newstatus
            cmdAccept.Enabled = True
            ErrorProvider1.SetError(cmdAccept, "")
            Me.Text = RequestID.ToString & "*"
            ModifyRow.Status = ComboStatus.Text
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Skips everything while minimized, so the previously stored bounds stay in place. Otherwise
    ''' it writes top, left, width, height and window state under the product name. A form closed
    ''' before the library was created stores nothing.
    ''' </summary>
    Private Sub SaveRegistrySettings()
        'this is called when closing the program so that settings like size
        'position and window state can be saved in the registry
        Try
            If Not DalnonoLib Is Nothing Then
                If Me.WindowState = FormWindowState.Minimized Then Exit Sub
                DalnonoLib.RegistryWrite(Me.Top, Application.ProductName, "Top")
                DalnonoLib.RegistryWrite(Me.Left, Application.ProductName, "Left")
                DalnonoLib.RegistryWrite(Me.Width, Application.ProductName, "Width")
                DalnonoLib.RegistryWrite(Me.Height, Application.ProductName, "Height")
                DalnonoLib.RegistryWrite(Me.WindowState, Application.ProductName, "WindowState")
            End If
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the stored top, left, width and height, using 0 for the position and the current size
    ''' as defaults. It then applies the stored window state, with 0 as its default. Called from
    ''' Load before the form is shown.
    ''' </summary>
    Private Sub ReadRegistrySettings()
        'it is similar to the option above with the difference that is retrieves the
        'information from the registry if necessary.
        Dim state As Integer
        Try
            If Not DalnonoLib Is Nothing Then
                'restore the height, width, left, top of the window if these settings have been
                'previously stored
                state = 1
                DalnonoLib.RegistryRead(Me.Top, Application.ProductName, "Top", 0)
                DalnonoLib.RegistryRead(Me.Left, Application.ProductName, "Left", 0)
                DalnonoLib.RegistryRead(Me.Width, Application.ProductName, "Width", Me.Width)
                DalnonoLib.RegistryRead(Me.Height, Application.ProductName, "Height", Me.Height)
                DalnonoLib.RegistryRead(state, Application.ProductName, "WindowState", 0)
                ' FormWindowState values are Normal 0, Minimized 1 and Maximized 2; any other
                ' stored number leaves the window state as it is.
                Select Case state
                    Case FormWindowState.Normal
                        Me.WindowState = FormWindowState.Normal
                    Case FormWindowState.Minimized
                        Me.WindowState = FormWindowState.Minimized
                    Case FormWindowState.Maximized
                        Me.WindowState = FormWindowState.Maximized
                End Select
            End If
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
