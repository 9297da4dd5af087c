' Main browser window for change requests. On load it takes the UI culture and the help file from
' the default input language, restores the window layout from the registry and builds UserProfile;
' when a connection is set, it creates DalnonoRequests and DalnonoProject, fills the filter tree
' and fills the request list. Picking a tree node can switch the project and builds a DataView row
' filter, and PopulateListView copies the filtered rows into lvRequests, where picking an item
' shows its text in the preview pane. Menu and toolbar commands either change request status
' through DalnonoRequests and reload, or start executables from the startup folder. Editors
' started by the New and Open commands reload the list when they exit. Closing writes the window
' layout and preview height back to the registry.
Imports System.IO
Imports System.Drawing.Printing
Imports System.Threading
Imports System.Globalization
Imports System.Resources
Imports DorneZo.General

Public Class frmcmw

#Region " Declares "
    ''' <summary>
    ''' Only DocumentName is set on this PrintDocument here; Print hands the selected IDs to
    ''' frmRequestReport instead of printing through it.
    ''' </summary>
    Private WithEvents pdoc As New PrintDocument

#End Region

    Private PreviewPaneHeight As Integer = 100
    ''' <summary>
    ''' File name of the request editor that RunOpenRequest starts from the startup folder. It is
    ''' loaded from the DALNONO/RequestProcess registry value at load, and the Simple and Workflow
    ''' menu items switch it.
    ''' </summary>
    Private RequestProcess As String
    ''' <summary>
    ''' -1 matches no column index, so the first click on any column starts an ascending sort rather
    ''' than toggling.
    ''' </summary>
    Private sortColumn As Integer = -1
    ''' <summary>
    ''' Last open height of the preview pane. A pane height of 0 means hidden, so this keeps the
    ''' height to restore when the pane is toggled back on, and to save on close.
    ''' </summary>
    Private PreviewPan As Integer
    Public curProc As System.Diagnostics.Process = Diagnostics.Process.GetCurrentProcess

    ''' <summary>
    ''' Points the project object at UserProfile.Project and reloads requests only when the project
    ''' differs from the Static LastProject, which starts empty and keeps its value between calls.
    ''' The status bar is refreshed in every case that does not throw.
    ''' </summary>
    Private Sub DoProject()
        Static LastProject As String = String.Empty
        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            dalnonoProject.ProjectName = UserProfile.Project
            If UserProfile.Project <> LastProject Then
                DalnonoRequests.LoadRequests(UserProfile.Project)
            End If
            UpdateStatusBar()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
            MessageBox.Show("DoProject: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region " Initialization "
    ''' <summary>
    ''' Errors here are shown rather than thrown, so the form is still constructed and Load can run.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.AppStarting
            'Required for Windows Form Designer support
            InitializeComponent()
            pdoc.DocumentName = "Fast Track Report"
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
            MessageBox.Show("FrmDalnono.New: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Only a count of exactly 1 is singular: 0 gives "0 Items", 1 gives "1 Item", 5 gives "5
    ''' Items".
    ''' </summary>
    Private Sub UpdateItemStatus(ByVal count As Integer)
        If count = 1 Then
            Items.Text = count.ToString + " Item"
        Else
            Items.Text = count.ToString + " Items"
        End If
    End Sub

    ''' <summary>
    ''' The splash is shown before the Try, so the Finally closes it on every path, including the
    ''' early Exit Sub for an unregistered copy.
    ''' </summary>
    Private Sub dalnono_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim frmtmp As New frmSplash
        frmtmp.Show()
        Try

            AddOwnedForm(frmtmp)
            Dim Lang As InputLanguage
            ' The UI culture, help path and later resources all follow the default input language.
            ' For example, an English layout gives IsoName "en" and the help file help\en\cms.chm
            ' under the startup folder.
            Lang = InputLanguage.DefaultInputLanguage
            IsoName = Lang.Culture.TwoLetterISOLanguageName
            dalnonoHelp.HelpNamespace = Application.StartupPath & "\help\" & IsoName & "\cms.chm"

            Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(Lang.Culture.Name)
            ' ResTxt reads the "dalnono" resource set from the Resources folder under the startup
            ' path; About passes it on to frmAbout.
            ResTxt = ResourceManager.CreateFileBasedResourceManager("dalnono", Application.StartupPath & "\Resources", Nothing)
            localize()
            ' This must come before ReadRegistrySettings, which reads nothing while DalnonoLib is
            ' Nothing.
            DalnonoLib = New dalnonoLibrary
            Cursor = Cursors.AppStarting
            ReadRegistrySettings()
            Application.DoEvents()
            ' UserProfile has to exist before the registration and connection checks below, and
            ' before any handler that reads it.
            UserProfile = New dalnonoUserSettings(Application.ProductVersion)

            If UserProfile.DalnonoRegistered = False Then
                ' BeginInvoke queues Close to run after Load returns instead of closing in the
                ' middle of Load; the Finally block still closes the splash and resets the cursor.
                Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
                Exit Sub
            End If

            ' With no connection the form stays open but disabled apart from the File and Help
            ' menus. This lets the user choose a connection through MenuConnection_Click, which
            ' enables everything again.
            If UserProfile.Connection.Trim = String.Empty Then
                MessageBox.Show("Cannot verify connection to DALNONO repository.  Please use the DALNONO Connection command to select a valid connection.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                frmtmp.Close()
                StandardViews.Enabled = False
                FormStatus(False)
            Else
                FormStatus(True)
                StandardViews.Enabled = True
                ' The profile is refreshed before the request and project objects are built from
                ' its project and connection.
                UserProfile.Refresh()
                DalnonoRequests = New MaintainRequest(UserProfile.Project, UserProfile.Connection)
                DalnonoProject = New DALNONOProject(UserProfile.Project, UserProfile.Connection, Environment.UserName)
                ' The DALNONO/RequestProcess key read here is the same one the Simple and Workflow
                ' request menu items write; WorkflowRequest.exe is the default passed in.
                UserProfile.RegistryRead(RequestProcess, "DALNONO", "RequestProcess", "WorkflowRequest.exe")


                ' ConfigureLayout applies the PreviewPan height read by ReadRegistrySettings. The
                ' list is filled before its count is shown, and the tree is built only afterwards.
                ConfigureLayout()
                PopulateListView()
                UpdateItemStatus(DalnonoRequests.dvRequests.Count)
                BuildTree(StandardViews)
                ExpandTree(StandardViews)
                UpdateStatusBar()
                ' The ErrorProvider places its icon beside the status bar with "Help" as its text.
                ErrorProvider1.SetError(StatusBar1, "Help")
            End If
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
            MessageBox.Show("Loading: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            frmtmp.Close()
            Cursor = Cursors.Arrow
        End Try
    End Sub

#Region " Main File Menu Items "
    ''' <summary>
    ''' File and Help stay enabled whatever the status, so Connection and Exit can still be reached
    ''' when no repository is connected.
    ''' </summary>
    Private Sub FormStatus(ByVal Status As Boolean)
        MenuFile.Enabled = True
        MenuEdit.Enabled = Status
        MenuTools.Enabled = Status
        MenuHelp.Enabled = True
        ToolBar1.Enabled = Status
        lvRequests.Enabled = Status
        StandardViews.Enabled = Status
    End Sub
    Private Sub PreviewPane()
        ' A height of 0 hides the pane. For example, with the pane at 150, hiding sets 0; the
        ' Resize handler ignores 0, so PreviewPan stays 150 and the next toggle restores 150.
        If PanelPreviewPane.Height = 0 Then
            PanelPreviewPane.Height = PreviewPan
        Else
            PanelPreviewPane.Height = 0
        End If
    End Sub
    Private Sub Print()
        Dim id As Integer
        Dim itm As ListViewItem
        Dim s As String = "["
        ' When nothing is selected but the list has rows, the first row is selected, so the report
        ' is never opened with an empty selection.
        If lvRequests.SelectedItems.Count = 0 And lvRequests.Items.Count > 0 Then
            lvRequests.Items(0).Selected = True
            lvRequests.Items(0).EnsureVisible()
        End If
        If lvRequests.SelectedItems.Count > 0 Then
            Dim FrmPrint As frmRequestReport
            For Each itm In lvRequests.SelectedItems
                ' The item text is the zero-padded ID, so "0012" converts back to 12.
                id = Convert.ToInt32(itm.Text)
                s = s & id & ","

            Next
            ' IDs are joined into a bracketed list closed by a trailing 0. For example, selecting
            ' 12 and 45 gives "[12,45,0 ]", and the 0 follows the last comma.
            s = s & "0 ]"
            FrmPrint = New frmRequestReport(s)
            FrmPrint.ShowDialog()
        Else
            MessageBox.Show("Please select items(s) to print and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
    ''' <summary>
    ''' Starts the reporter without tracking it (EnableRaisingEvents is False), so its exit causes
    ''' no reload here.
    ''' </summary>
    Private Sub RunDALNONOReporter()
        Dim p As Process
        Try
            p = New Process
            p.EnableRaisingEvents = False
            p.StartInfo.FileName = Application.StartupPath & "\DALNONOReporter.exe"
            p.Start()
        Catch
            MessageBox.Show("Cannot start " & p.StartInfo.FileName & ". Please re-install or repair to correct this problem", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as RunDALNONOReporter, for LibraryIndex.exe in the startup folder.
    ''' </summary>
    Private Sub RunLibraryIndex()
        Dim p As Process
        Try
            p = New Process
            p.EnableRaisingEvents = False
            p.StartInfo.FileName = Application.StartupPath & "\LibraryIndex.exe"
            p.Start()
        Catch
            MessageBox.Show("Cannot start " & p.StartInfo.FileName & ". Please re-install or repair to correct this problem", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    'Help File Menu Items
    Private Sub Contents()
        ' The help keyword is set first, and then an F1 keypress is simulated so the help provider
        ' opens the file at that keyword.
        dalnonoHelp.SetHelpKeyword(Me, "Fast Track Browser Form")
        SendKeys.Send("{F1}")
    End Sub
    Private Sub About()
        Dim frmAbout As New frmAbout(Application.ProductName, UserProfile.Licensee, Application.ProductVersion, ResTxt)
        frmAbout.Show()
    End Sub
    ''' <summary>
    ''' Reloads every request for the current project and rebuilds the list. It is Public and is
    ''' also run through Invoke from the editor exit handlers. With a blank connection it returns
    ''' before touching DalnonoRequests.
    ''' </summary>
    Public Sub RefreshRequests()
        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            If UserProfile.Connection.Trim = String.Empty Then
                Exit Sub
            End If
            DalnonoRequests.LoadRequests(UserProfile.Project)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            PopulateListView()
        Catch ex As Exception
            MessageBox.Show("RefreshRequesets: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub RunNewRequest()
        Dim p As New Process
        Try

            p.StartInfo.FileName = Application.StartupPath & "\NewRequest.exe"
            ' EnableRaisingEvents must be True for Exited to fire; when the new-request program
            ' closes, RefreshNew reloads the list.
            p.EnableRaisingEvents = True
            AddHandler p.Exited, AddressOf RefreshNew
            p.Start()
        Catch ex As Exception
            MessageBox.Show("Cannot start " & p.StartInfo.FileName & ". Please re-install or repair to correct this problem", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
    Private Sub GetDescription(ByVal id As Integer)
        Try
            ' FindByID looks up by primary key. If the row is not found, or Title or Description
            ' is null in the typed row, the access throws and the message box reports it.
            Dim row As DorneZo.General.RequestData.TBL_CHANGERow = DalnonoRequests.Requests.TBL_CHANGE.FindByID(id)
            Preview.Text = "Title: " & row.Title & ControlChars.CrLf
            Preview.Text = Preview.Text & "Description: " & ControlChars.CrLf
            Preview.Text = Preview.Text & row.Description
        Catch ex As Exception
            MessageBox.Show("GetDescription: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub RunOpenRequest()
        Dim p As New Process
        Dim itm As ListViewItem
        Dim id As Integer
        Try
            ' With nothing selected, the first row is selected, which also raises
            ' SelectedIndexChanged and fills the preview. An empty list only shows a warning, and
            ' the loop then starts nothing.
            If lvRequests.SelectedItems.Count = 0 Then
                If lvRequests.Items.Count = 0 Then
                    MessageBox.Show("This view has no items to edit.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    lvRequests.Items(0).Selected = True
                End If
            End If
            ' One editor process is started per selected request, with its numeric ID as the only
            ' argument. Each one calls RefreshUpdate when it exits, so three open editors cause
            ' three reloads as they close. An error stops the loop at that item.
            For Each itm In lvRequests.SelectedItems
                id = Convert.ToInt32(itm.Text)
                p = New Process
                p.StartInfo.FileName = Application.StartupPath & "\" & RequestProcess
                p.StartInfo.Arguments = id.ToString
                p.EnableRaisingEvents = True
                AddHandler p.Exited, AddressOf RefreshUpdate
                p.Start()
            Next
        Catch
            MessageBox.Show("Cannot start " & p.StartInfo.FileName & ". Please re-install or repair to correct this problem", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
    Private Sub MenuNewRequest_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            RunNewRequest()
        Catch ex As Exception
            MessageBox.Show("MenuNewRequest: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub MenuRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            RefreshRequests()
        Catch ex As Exception
            MessageBox.Show("MenuRefresh: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Layout is saved on every close, including the queued close of an unregistered copy.
    ''' </summary>
    Private Sub dalnono_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        SaveRegistrySettings()
    End Sub
    Private Sub MenuPreviewPane_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            PreviewPane()
        Catch ex As Exception
            MessageBox.Show("PreviewPane: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub ConfigureLayout()
        Try
            ' The pane opens at the remembered height, 100 unless the registry holds another
            ' value.
            PanelPreviewPane.Height = PreviewPan
            UpdateStatusBar()
        Catch ex As Exception
            ' Only the message is kept, and dalnono_Load reports it as "Loading:".
            Throw New Exception(ex.Message)
        End Try
    End Sub
    Private Sub localize()
        Try
            ' Only the window title is set here, from the product name.
            Text = Application.ProductName

        Catch ex As Exception
            MessageBox.Show("Browser.Localize: ", ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub PanelPreviewPane_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelPreviewPane.Resize

        Try
            ' Only non-zero heights are kept, so hiding the pane (height 0) does not erase the
            ' height to restore. Dragging the pane to a new height updates it.
            If PanelPreviewPane.Height > 0 Then
                PreviewPan = PanelPreviewPane.Height
            End If
        Catch ex As Exception
            MessageBox.Show("PanelResize: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "Standard View Selection Code"
    ''' <summary>
    ''' Node Tags carry project names. Four node shapes refresh the view: a child of a "Type" node,
    ''' a child of the first root, a deeper leaf, and a root leaf. Each switches the project only
    ''' when the Tag differs from the Static LastProject. A node that has children and sits in none
    ''' of these positions leaves the list as it was.
    ''' </summary>
    Private Sub StandardViews_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles StandardViews.AfterSelect
        Static LastProject As String
        UpdateMenu(False)
        Try
            dalnonoHelp.SetHelpKeyword(Me, e.Node.Text + " Filter")
            If e.Node.Parent IsNot Nothing Then
                If e.Node.Parent.Text = "Type" Then

                    ' LastProject starts as Nothing, and VB compares a Nothing string as equal to
                    ' "", so a first node whose Tag is empty does not switch the project.
                    If LastProject <> CStr(e.Node.Tag) Then
                        LastProject = e.Node.Tag
                        UserProfile.Project = e.Node.Tag
                        DoProject()

                    End If
                    RefreshStandardView()
                    Exit Sub
                ElseIf e.Node.Parent Is StandardViews.Nodes(0) Then

                    If LastProject <> CStr(e.Node.Tag) Then
                        LastProject = e.Node.Tag
                        UserProfile.Project = e.Node.Tag
                        DoProject()
                    End If
                    RefreshStandardView()
                    Exit Sub
                ElseIf e.Node.GetNodeCount(True) = 0 Then
                    If LastProject <> CStr(e.Node.Tag) Then
                        LastProject = e.Node.Tag
                        UserProfile.Project = e.Node.Tag
                        DoProject()
                    End If
                    RefreshStandardView()
                    Exit Sub
                End If
            Else

                ' Root nodes reset the help keyword to the form's general topic, replacing the
                ' per-node keyword set above.
                dalnonoHelp.SetHelpKeyword(Me, "Fast Track Browser Form")
                If e.Node.GetNodeCount(True) = 0 Then
                    If LastProject <> CStr(e.Node.Tag) Then
                        LastProject = e.Node.Tag
                        UserProfile.Project = e.Node.Tag
                        DoProject()
                    End If
                    RefreshStandardView()
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("SelectStrandardView: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a quoted literal in a DataView filter. For
    ''' example, O'Neil becomes O''Neil. Nothing is returned unchanged.
    ''' </summary>
    Private Function FilterValue(ByVal value As String) As String
        If value Is Nothing Then
            Return value
        End If
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Builds the RowFilter expression from where the selected node sits in the tree, applies it to
    ''' dvRequests and rebuilds the list. Errors are rethrown with the message only, for
    ''' StandardViews_AfterSelect to report.
    ''' </summary>
    Private Sub RefreshStandardView()
        'Note that there are diferent levels of standard views
        'When inbox is selected display all open requests assigned to current user
        Dim strSQL As String
        Dim strfilter As String
        Dim strType As String
        Try
            strfilter = StandardViews.SelectedNode.Text

            dalnonoHelp.SetHelpKeyword(Me, strfilter & " Filter")
            Select Case strfilter
                Case "Inbox"

                    ' Open requests assigned to the Windows user. For user1 this gives "Assignee
                    ' like 'user1' and Status not like 'Closed' and ...", which also excludes
                    ' statuses ending in Rejected or Hold.
                    strSQL = "Assignee like '" & FilterValue(System.Environment.UserName) & "' and Status not like 'Closed' and status not like '%Rejected' and not status like '%Hold'"
                    UpdateMenu(True)
                Case Else
                    UpdateMenu(False)
                    If StandardViews.SelectedNode.Parent Is StandardViews.Nodes(0) Then
                        dalnonoHelp.SetHelpKeyword(Me, "Project Filter")
                        ' A child of the first root filters on its own text as the project name.
                        strSQL = "project like '" & FilterValue(StandardViews.SelectedNode.Text) & "'"

                    ElseIf StandardViews.SelectedNode.Parent.Parent.Parent.Text = "Type" Then
                        ' The parent's text is used as a column name and is not quoted. The
                        ' grandparent's text is the request type.
                        strType = StandardViews.SelectedNode.Parent.Text

                        dalnonoHelp.SetHelpKeyword(Me, strType & " Filter")
                        If strfilter = "Held Requests" Then
                            strSQL = "Type like '" & FilterValue(StandardViews.SelectedNode.Parent.Parent.Text) & "' and " & strType & " like '%Hold'"

                        ElseIf strfilter = "Rejected Requests" Then
                            strSQL = "Type like '" & FilterValue(StandardViews.SelectedNode.Parent.Parent.Text) & "' and " & strType & " like '%Rejected'"
                        Else
                            ' For a node "Open" under "Status" under "Bug" under "Type", this
                            ' gives "Type like 'Bug' and Status like 'Open'". "Held Requests" and
                            ' "Rejected Requests" match by suffix instead, with '%Hold' and
                            ' '%Rejected'.
                            strSQL = "Type like '" & FilterValue(StandardViews.SelectedNode.Parent.Parent.Text) & "' and " & strType & " like '" & FilterValue(strfilter) & "'"
                        End If

                    Else
                        strType = StandardViews.SelectedNode.Parent.Text

                        dalnonoHelp.SetHelpKeyword(Me, strType & " Filter")

                        ' Filters on TargetRelease include closed requests; filters on any other
                        ' column add "status not like 'Closed'".
                        If strType = "TargetRelease" Then
                            strSQL = strType & " like '" & FilterValue(strfilter) & "'"
                        Else
                            strSQL = strType & " like '" & FilterValue(strfilter) & "' and status not like 'Closed'"
                        End If
                    End If
            End Select
            DalnonoRequests.dvRequests.RowFilter = strSQL
            PopulateListView()
            UpdateItemStatus(DalnonoRequests.dvRequests.Count)
            lblView.Text = strfilter
            ' The label shows the node text, and its tooltip shows the raw filter expression,
            ' which helps when checking why rows are missing.
            ToolTip1.SetToolTip(lblView, strSQL)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub
    Private Sub PopulateListView()

        Dim i As Integer = 0

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' The sorter is cleared so each insert does not re-sort, and the list follows the DataView
        ' order until a column is clicked again.
        lvRequests.ListViewItemSorter = Nothing

        lvRequests.BeginUpdate()
        lvRequests.Items.Clear()

        While i < DalnonoRequests.dvRequests.Count
            Try
                Dim rowData As DataRow = DalnonoRequests.dvRequests.Item(i).Row
                ' The ID is formatted as at least four digits: 7 becomes "0007", and 12345 stays
                ' "12345". Other code converts the text back with Convert.ToInt32.
                Dim item As ListViewItem = lvRequests.Items.Add(Format(rowData("ID"), "0000"))

                ' Sub-items are added in column order: Project, Assignee, Type, Status, Severity,
                ' Phase, Component, Platform, Title. colStatus.Index is used elsewhere to read
                ' Status, so this order must match the ListView columns. DBNull values become
                ' empty strings.
                If IsDBNull(rowData("Project")) Then
                    item.SubItems.Add(String.Empty)
                Else
                    item.SubItems.Add(CStr(rowData("Project")))
                End If

                If IsDBNull(rowData("Assignee")) Then
                    item.SubItems.Add(String.Empty)
                Else
                    item.SubItems.Add(CStr(rowData("Assignee")))
                End If

                If IsDBNull(rowData("Type")) Then
                    item.SubItems.Add(String.Empty)
                Else
                    item.SubItems.Add(CStr(rowData("Type")))
                End If

                If IsDBNull(rowData("Status")) Then
                    item.SubItems.Add(String.Empty)
                Else
                    item.SubItems.Add(CStr(rowData("Status")))
                End If

                If IsDBNull(rowData("Severity")) Then
                    item.SubItems.Add(String.Empty)
                Else
                    item.SubItems.Add(CStr(rowData("Severity")))
                End If

                If IsDBNull(rowData("Phase")) Then
                    item.SubItems.Add(String.Empty)
                Else
                    item.SubItems.Add(CStr(rowData("Phase")))
                End If

                If IsDBNull(rowData("Component")) Then
                    item.SubItems.Add(String.Empty)
                Else
                    item.SubItems.Add(CStr(rowData("Component")))
                End If

                If IsDBNull(rowData("Platform")) Then
                    item.SubItems.Add(String.Empty)
                Else
                    item.SubItems.Add(CStr(rowData("Platform")))
                End If

                If IsDBNull(rowData("Title")) Then
                    item.SubItems.Add(String.Empty)
                Else
                    item.SubItems.Add(CStr(rowData("Title")))
                End If
            Catch ex As Exception
                MessageBox.Show("Browser.PopulateListView: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            i += 1
        End While

        ' Selecting the first row fills the preview pane through SelectedIndexChanged.
        If lvRequests.Items.Count > 0 Then
            lvRequests.Items(0).Selected = True
        End If

        lvRequests.EndUpdate()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub UpdateMenu(ByVal status As Boolean)
        Try
        Catch ex As Exception
            MessageBox.Show("Updatemenu: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region
    Private Sub MenuComment_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuComment.Click
        Dim id As Integer
        Dim itm As ListViewItem
        Dim desc As String
        Try
            For Each itm In lvRequests.SelectedItems
                id = Convert.ToInt32(itm.Text)
                ' UpdateDescription runs for each selected request; CommitRequest is called once
                ' after the loop, and then the list is reloaded.
                DalnonoRequests.UpdateDescription(id, desc, Environment.UserName)
            Next
            DalnonoRequests.CommitRequest()
            RefreshRequests()
        Catch ex As Exception
            MessageBox.Show("MenuComment: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub MenuHold_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuHold.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim id As Integer
        Dim itm As ListViewItem
        Try
            For Each itm In lvRequests.SelectedItems
                id = Convert.ToInt32(itm.Text)
                ' Each selected request is put on hold, with the project Administrator passed
                ' along with the current user. The list is reloaded once after the loop.
                DalnonoRequests.HoldRequest(id, dalnonoProject.Administrator, Environment.UserName)
            Next
            RefreshRequests()
        Catch ex As Exception
            MessageBox.Show("MenuHold: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    Private Sub MenuReject_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuReject.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim id As Integer
        Dim itm As ListViewItem
        Try
            For Each itm In lvRequests.SelectedItems
                id = Convert.ToInt32(itm.Text)
                ' Same flow as MenuHold_Click, using RejectRequest.
                DalnonoRequests.RejectRequest(id, dalnonoProject.Administrator, Environment.UserName)
            Next
            RefreshRequests()
        Catch ex As Exception
            MessageBox.Show("MenuReject: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    Private Sub MenuProgress_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuProgress.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim id As Integer
        Dim status As String
        Dim itm As ListViewItem
        Try
            For Each itm In lvRequests.SelectedItems
                id = Convert.ToInt32(itm.Text)
                ' The status is read from the list row, not the dataset. InStr returns 0 when the
                ' text is absent, so "On Hold" is unheld, "Rejected" is unrejected, and any other
                ' status is skipped.
                status = itm.SubItems(colStatus.Index).Text
                If InStr(status, "Hold") > 0 Then
                    DalnonoRequests.UnholdRequest(id, dalnonoProject.Administrator, Environment.UserName)
                ElseIf InStr(status, "Reject") > 0 Then
                    DalnonoRequests.UnrejectRequest(id, dalnonoProject.Administrator, Environment.UserName)
                End If
            Next
            RefreshRequests()
        Catch ex As Exception
            MessageBox.Show("MenuProgress: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
#Region " Toolbar/Menu Code"
    Private Sub MenuNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuNew.Click
        RunNewRequest()
    End Sub

    Private Sub MenuOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuOpen.Click
        RunOpenRequest()
    End Sub
    Private Sub MenuPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuPrint.Click
        Print()
    End Sub


    Private Sub MenuExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuExit.Click
        Close()
    End Sub
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' Dispatches on the button's Tag string; a Tag matching no case does nothing. The
        ' "Preview" tag prints.
        Select Case CStr(e.Button.Tag)
            Case "Close"
                Close()
            Case "Preview"
                Print()
            Case "New"
                RunNewRequest()
            Case "Edit"
                RunOpenRequest()
            Case "PreviewPane"
                PreviewPane()
            Case "Refresh"
                RefreshRequests()
            Case "LibraryIndex"
                RunLibraryIndex()
            Case "DALNONOReporter"
                RunDALNONOReporter()
        End Select
    End Sub
#End Region
    Private Sub MenuAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuAbout.Click
        About()
    End Sub
    Private Sub MenuCMontheWeb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCMontheWeb.Click
        DalnonoLib.CmsOnTheWeb()
    End Sub

    Private Sub MenuCMUsingDALNONO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCMUsingDALNONO.Click
        DalnonoLib.CmUsingDalnono()
    End Sub
    Private Sub MenuSupport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuSupport.Click
        DalnonoLib.Support()
    End Sub

    Private Sub menuCMStore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuCMStore.Click
        DalnonoLib.Store()
    End Sub

    Private Sub menuOpenRequest_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        RunOpenRequest()
    End Sub

    Private Sub lvRequests_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvRequests.SelectedIndexChanged
        Dim id As Integer
        Dim itm As ListViewItem
        ' With several rows selected, id ends as the last one in SelectedItems. With no selection
        ' id stays 0 and the preview keeps its previous text.
        For Each itm In lvRequests.SelectedItems
            id = Convert.ToInt32(itm.Text)
        Next
        If id > 0 Then
            GetDescription(id)
        End If
    End Sub
    Private Sub lvRequests_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvRequests.DoubleClick
        RunOpenRequest()
    End Sub
    Private Sub MenuExpandAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuExpandAll.Click
        StandardViews.SelectedNode.ExpandAll()
    End Sub
    Private Sub MenuCollapse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCollapse.Click
        StandardViews.SelectedNode.Collapse()
    End Sub
    Private Sub MenuExpand_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuExpand.Click
        StandardViews.SelectedNode.Expand()
    End Sub
    Private Sub MenuRefreshTree_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuRefreshTree.Click
        ' Only the project standing and the tree are refreshed; the request list and its current
        ' filter stay as they were.
        DalnonoProject.GetStanding(True)
        modUserFilters.BuildTree(StandardViews)
        modUserFilters.ExpandTree(StandardViews)
    End Sub
    Private Sub RunAdministration()
        Dim p As New Process
        Try

            ' No Exited handler is attached, so closing Administration does not reload the list.
            p.StartInfo.FileName = Application.StartupPath & "\Administration.exe"
            p.Start()
        Catch ex As Exception
            MessageBox.Show("Cannot start " & p.StartInfo.FileName & ". Please re-install or repair to correct this problem", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
    Private Sub MenuAdministration_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuAdministration.Click
        RunAdministration()
    End Sub
    Private Sub MenuLibraryIndex_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuLibraryIndex.Click
        RunLibraryIndex()
    End Sub

    Private Sub MenuReporter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuReporter.Click
        RunDALNONOReporter()
    End Sub

    Private Sub RunTodoList()
        Dim p As Process
        Try
            p = New Process
            p.EnableRaisingEvents = False
            p.StartInfo.FileName = Application.StartupPath & "\ToDo.exe"
            p.Start()
        Catch
            MessageBox.Show("Cannot start " & p.StartInfo.FileName & ". Please re-install or repair to correct this problem", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub
    Private Sub MenuTodo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTodo.Click
        RunTodoList()
    End Sub
    ''' <summary>
    ''' DalnonoConnection refreshes UserProfile before the connection is read here. The request and
    ''' project objects are then rebuilt against the new connection.
    ''' </summary>
    Private Sub MenuConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuConnection.Click
        DalnonoConnection()
        If UserProfile.Connection.Trim <> String.Empty Then
            FormStatus(True)
            DalnonoRequests = New MaintainRequest(UserProfile.Project, UserProfile.Connection)
            DalnonoProject = New DALNONOProject(UserProfile.Project, UserProfile.Connection, Environment.UserName)
            StandardViews.Enabled = True
            lvRequests.Enabled = True
            RefreshRequests()
            ' The request object is rebuilt before RefreshRequests, so the reload reads from the
            ' new connection.
            UpdateItemStatus(DalnonoRequests.dvRequests.Count)
            BuildTree(StandardViews)
            ExpandTree(StandardViews)
            UpdateStatusBar()
            ErrorProvider1.SetError(StatusBar1, "Help")
        Else
            FormStatus(False)
        End If
    End Sub
    Private Sub DalnonoConnection()
        Try
            Dim fc As New frmConnection
            ' UserProfile is refreshed after the dialog closes, whichever way it was closed.
            fc.ShowDialog()
            UserProfile.Refresh()
        Catch ex As Exception
            MessageBox.Show(ex.Source & ex.TargetSite.Name & " " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub MenuContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuContents.Click
        Contents()
    End Sub
    ''' <summary>
    ''' For a Jet connection the database is a file path, so only the file name is shown, e.g. "DB:
    ''' server:dalnono.mdb". The full path goes in the tooltip.
    ''' </summary>
    Private Sub UpdateStatusBar()

        User.Text = "User: " & Environment.UserName
        Role.Text = "Role: " & DalnonoProject.UserRole
        ' The "Jet" test is case-sensitive. For example, a database path C:\data\dalnono.mdb on
        ' server X shows as "DB: X:dalnono.mdb".
        If UserProfile.Connection.IndexOf("Jet") >= 0 Then
            Dim fi As New System.IO.FileInfo(UserProfile.Database)
            DB.Text = "DB: " & UserProfile.Server & ":" & fi.Name
            DB.ToolTipText = UserProfile.Database
            fi = Nothing
        Else
            DB.Text = "DB: " & UserProfile.Server & ":" & UserProfile.Database
            DB.ToolTipText = UserProfile.Database
        End If

    End Sub

    Private Sub MenuRefresh_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuRefresh.Click
        RefreshRequests()
    End Sub

    ''' <summary>
    ''' Unlike MenuReject_Click, this passes the current user in both user arguments and does not
    ''' reload the list afterwards.
    ''' </summary>
    Private Sub MenuReject_Click_1(ByVal sender As Object, ByVal e As System.EventArgs)
        If lvRequests.SelectedItems.Count = 0 Then
            MessageBox.Show("Please select one or more requests and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim itm As ListViewItem
        Dim id As Integer
        For Each itm In lvRequests.SelectedItems
            id = Convert.ToInt32(itm.Text)
            DalnonoRequests.RejectRequest(id, Environment.UserName, Environment.UserName)
        Next
    End Sub

    ''' <summary>
    ''' Unlike MenuHold_Click, this passes the current user in both user arguments and does not
    ''' reload the list afterwards.
    ''' </summary>
    Private Sub MenuHold_Click_1(ByVal sender As Object, ByVal e As System.EventArgs)
        If lvRequests.SelectedItems.Count = 0 Then
            MessageBox.Show("Please select one or more requests and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim itm As ListViewItem
        Dim id As Integer

        For Each itm In lvRequests.SelectedItems
            id = Convert.ToInt32(itm.Text)
            DalnonoRequests.HoldRequest(id, Environment.UserName, Environment.UserName)
        Next
    End Sub

    Private Sub MenuAssignUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuAssignUser.Click
        If lvRequests.SelectedItems.Count = 0 Then
            MessageBox.Show("Please select one or more requests and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim itm As ListViewItem
        Dim id As Integer
        Dim comment As String
        ' The prompt defaults to the current user. Cancel or a blank entry returns an empty
        ' string, and the method then leaves with no changes.
        Dim assignee As String = InputBox("Assign the selected requests to:", Application.ProductName, Environment.UserName)
        If assignee.Trim = String.Empty Then
            Exit Sub
        End If
        For Each itm In lvRequests.SelectedItems
            id = Convert.ToInt32(itm.Text)
            ' The comment is reset before each item, so every request's comment is built from
            ' "Assign User", its own status and the current user alone.
            comment = String.Empty
            DalnonoRequests.BuildComments(comment, "Assign User", itm.SubItems(colStatus.Index).Text, Environment.UserName)
            DalnonoRequests.UpdateAssignee(id, assignee, comment, Environment.UserName)
        Next
        RefreshRequests()
    End Sub
    Private Sub lvRequests_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvRequests.ColumnClick
        ' Clicking a new column sorts it ascending, and clicking the same column again toggles the
        ' order. For example: Status, then Status again, gives descending, and then Title gives
        ' ascending.
        If e.Column <> sortColumn Then
            ' Set the sort column to the new column.
            sortColumn = e.Column
            ' Set the sort order to ascending by default.
            lvRequests.Sorting = SortOrder.Ascending

        Else
            If lvRequests.Sorting = SortOrder.Ascending Then
                lvRequests.Sorting = SortOrder.Descending
            Else
                lvRequests.Sorting = SortOrder.Ascending
            End If

        End If
        lvRequests.Sort()

        ' Set the ListViewItemSorter property to a new ListViewItemComparer
        ' object.

        lvRequests.ListViewItemSorter = New ListViewItemComparer(e.Column, _
        lvRequests.Sorting)
    End Sub

    ''' <summary>
    ''' The choice takes effect now and on the next start.
    ''' </summary>
    Private Sub MenuSimpleRequest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSimpleRequest.Click
        UserProfile.RegistryWrite("SimpleRequest.exe", "DALNONO", "RequestProcess")
        RequestProcess = "SimpleRequest.exe"

    End Sub

    ''' <summary>
    ''' Counterpart of MenuSimpleRequest_Click; it restores the editor that Load uses as the
    ''' default.
    ''' </summary>
    Private Sub MenuWorkflowRequest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuWorkflowRequest.Click
        UserProfile.RegistryWrite("WorkflowRequest.exe", "DALNONO", "RequestProcess")
        RequestProcess = "WorkflowRequest.exe"
    End Sub

    ''' <summary>
    ''' Exited is raised on a pool thread, here and for RefreshUpdate: the list is rebuilt on the
    ''' form's own thread.
    ''' </summary>
    Private Sub RefreshNew(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Invoke waits until RefreshRequests finishes on the UI thread. If the form's handle
            ' is already gone, Invoke throws and the message is shown from the pool thread.
            Invoke(New MethodInvoker(AddressOf RefreshRequests))
        Catch ex As Exception
            MessageBox.Show("Auto Refresh: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub RefreshUpdate(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Invoke(New MethodInvoker(AddressOf RefreshRequests))
        Catch ex As Exception
            MessageBox.Show("Auto Refresh: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Errors are swallowed so saving can never block closing.
    ''' </summary>
    Private Sub SaveRegistrySettings()
        Try
            If Not DalnonoLib Is Nothing Then

                ' While minimized the geometry is skipped, so the last non-minimized values saved
                ' stay in the registry. When maximized, the maximized bounds are what get saved.
                If WindowState <> FormWindowState.Minimized Then
                    DalnonoLib.RegistryWrite(Me.Top, Application.ProductName, "Top")
                    DalnonoLib.RegistryWrite(Me.Left, Application.ProductName, "Left")
                    DalnonoLib.RegistryWrite(Me.Width, Application.ProductName, "Width")
                    DalnonoLib.RegistryWrite(Me.Height, Application.ProductName, "Height")
                    DalnonoLib.RegistryWrite(CInt(Me.WindowState), Application.ProductName, "WindowState")
                End If
                ' The preview height is saved even when the window is minimized, through
                ' UserProfile rather than DalnonoLib.
                UserProfile.RegistryWrite(PreviewPan, Application.ProductName, "Preview")
            End If
        Catch

        End Try
    End Sub
    Private Sub ReadRegistrySettings()
        Try

            ' When DalnonoLib is Nothing, nothing is read and PreviewPan stays 0.
            If Not DalnonoLib Is Nothing Then
                ' Only the values 0, 1 and 2 (Normal, Minimized, Maximized) change WindowState.
                ' For example, a stored 2 maximizes the window, and any other value leaves the
                ' designer's state.
                Dim savedState As Integer = FormWindowState.Minimized
                DalnonoLib.RegistryRead(Me.Top, Application.ProductName, "Top", 0)
                DalnonoLib.RegistryRead(Me.Left, Application.ProductName, "Left", 0)
                DalnonoLib.RegistryRead(Me.Width, Application.ProductName, "Width", Me.Width)
                DalnonoLib.RegistryRead(Me.Height, Application.ProductName, "Height", Me.Height)
                DalnonoLib.RegistryRead(savedState, Application.ProductName, "WindowState", 0)
                Select Case savedState
                    Case FormWindowState.Normal
                        WindowState = FormWindowState.Normal
                    Case FormWindowState.Minimized
                        WindowState = FormWindowState.Minimized
                    Case FormWindowState.Maximized
                        WindowState = FormWindowState.Maximized
                End Select
                ' The preview pane height defaults to 100 when no value is stored.
                DalnonoLib.RegistryRead(PreviewPan, Application.ProductName, "Preview", 100)
            End If
        Catch

        End Try
    End Sub


End Class
