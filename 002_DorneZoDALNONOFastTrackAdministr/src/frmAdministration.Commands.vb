' Handles the menu and toolbar commands of the administration form and the window state around
' them. Toolbar buttons and menu items are routed to shared item routines (ItemNew, ItemDelete,
' ItemRename, ItemToggleStatus, ShowProperties) and to CommitChanges, which picks a Maintain
' routine from CurrentView and then calls SaveStatus(True). The fields IsDirty, Admin,
' CurrentView, UserProfile and DalnonoProjects are shared across these methods. UpdateStatusBar
' sets Admin, and EnableMenus reads it to decide whether it may re-enable editing commands. Window
' position and size go to the registry through DalnonoLib when the form closes and are read back
' by ReadRegistrySettings. The standing dataset can be exported to, or replaced from, an XML file
' that carries its own schema.
Imports DorneZo.General
Imports System.Data.Oledb
Imports System.Xml

Partial Public Class frmAdministration

#Region " Private Methods "

    ''' <summary>
    ''' Turns the whole working area on or off: the toolbar, every top-level menu except those
    ''' captioned "File" and "Help", the tree and the list. MenuDALNONOConnection_Click calls it
    ''' with True after a non-empty connection is set, and with False otherwise.
    ''' </summary>
    Private Sub FormStatus(ByVal Status As Boolean)

        Dim MenuItem As New MenuItem
        Dim Caption As String

        Try
            ToolBar1.Enabled = Status
            For Each MenuItem In MainMenu1.MenuItems
                Caption = MenuItem.Text
                ' The two captions are matched exactly, so those menus stay usable while the rest
                ' of the form is disabled.
                If Caption <> "File" AndAlso Caption <> "Help" Then
                    MenuItem.Enabled = Status
                End If
            Next
            TreeView1.Enabled = Status
            ListView1.Enabled = Status
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Because this runs in Finally, MenuSave follows Status even when the loop above
            ' throws part way through.
            MenuSave.Enabled = Status
        End Try

    End Sub

    ''' <summary>
    ''' Sets every editing command in one step, pairing menu items such as MenuNew with
    ''' MenuNewEntry. Unlike EnableMenus it ignores Admin and also covers server properties, export
    ''' and import. UpdateStatusBar passes the result of the role check.
    ''' </summary>
    Private Sub EnableCommands(ByVal Status As Boolean)

        MenuNew.Enabled = Status
        MenuNewEntry.Enabled = Status
        MenuDel.Enabled = Status
        MenuDelete.Enabled = Status
        MenuRen.Enabled = Status
        MenuRename.Enabled = Status
        MenuCommit.Enabled = Status
        MenuSave.Enabled = Status
        MenuPro.Enabled = Status
        MenuProperties.Enabled = Status
        MenuToggle.Enabled = Status
        MenuToggleStatus.Enabled = Status
        MenuServerProperties.Enabled = Status
        MenuExport.Enabled = Status
        MenuImport.Enabled = Status

    End Sub

    ''' <summary>
    ''' Shows the Windows user name and role, and sets Admin and the editing commands from HasAdmin.
    ''' It then shows which database is in use.
    ''' </summary>
    Private Sub UpdateStatusBar()

        stbuser.Text = "User: " & Environment.UserName
        If HasAdmin(Environment.UserName) Then
            stbRole.Text = "Role: Administrator"
            EnableCommands(True)
            ' Admin is read later by EnableMenus. A non-administrator therefore keeps the commands
            ' that EnableCommands(False) turned off here.
            Admin = True
        Else
            stbRole.Text = "Role: User"
            EnableCommands(False)
            Admin = False
        End If
        ' A connection string containing "Jet" (case-sensitive) is treated as a file database, so
        ' only the file name is shown and the full path goes to the tooltip. For example, Server
        ' "S" and Database "C:\data\x.mdb" show "DB: S:x.mdb".
        If UserProfile.Connection.IndexOf("Jet") >= 0 Then
            Dim DBFile As New System.IO.FileInfo(UserProfile.Database)
            stbDatabase.Text = "DB: " & UserProfile.Server & ":" & DBFile.Name
            stbDatabase.ToolTipText = UserProfile.Database
            DBFile = Nothing
        Else
            ' Other providers show the database name unchanged.
            stbDatabase.Text = "DB: " & UserProfile.Server & ":" & UserProfile.Database
            stbDatabase.ToolTipText = UserProfile.Database
        End If

    End Sub

    ''' <summary>
    ''' Answering No discards unsaved edits. Answering Yes keeps the window open when the save
    ''' fails. Window settings are saved either way.
    ''' </summary>
    Private Sub frmAdministration_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If IsDirty Then
            If MessageBox.Show("Do you wish to save changes before quitting?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' CommitChanges catches its own exceptions, so a failed save does not stop this
                ' handler from running on to the registry write below.
                CommitChanges()
                ' A failed save leaves IsDirty set.
                e.Cancel = IsDirty
            End If
        End If
        SaveRegistrySettings()

    End Sub

    ''' <summary>
    ''' Writes the form's current Top, Left, Width, Height and WindowState under the product name.
    ''' It writes nothing when DalnonoLib is missing or the form is minimized. In the minimized case
    ''' the values stored from the previous save remain.
    ''' </summary>
    Private Sub SaveRegistrySettings()

        If Not DalnonoLib Is Nothing Then
            If MyBase.WindowState <> FormWindowState.Minimized Then
                DalnonoLib.RegistryWrite(MyBase.Top, Application.ProductName, "Top")
                DalnonoLib.RegistryWrite(MyBase.Left, Application.ProductName, "Left")
                DalnonoLib.RegistryWrite(MyBase.Width, Application.ProductName, "Width")
                DalnonoLib.RegistryWrite(MyBase.Height, Application.ProductName, "Height")
                DalnonoLib.RegistryWrite(MyBase.WindowState, Application.ProductName, "WindowState")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Restores the bounds saved by SaveRegistrySettings. The fallbacks are 0 for Top and Left and
    ''' the form's current Width and Height. The WindowState fallback is 0, which is
    ''' FormWindowState.Normal.
    ''' </summary>
    Private Sub ReadRegistrySettings()

        Dim WindowState As Integer = FormWindowState.Minimized

        If Not DalnonoLib Is Nothing Then
            DalnonoLib.RegistryRead(MyBase.Top, Application.ProductName, "Top", 0)
            DalnonoLib.RegistryRead(MyBase.Left, Application.ProductName, "Left", 0)
            DalnonoLib.RegistryRead(MyBase.Width, Application.ProductName, "Width", MyBase.Width)
            DalnonoLib.RegistryRead(MyBase.Height, Application.ProductName, "Height", MyBase.Height)
            DalnonoLib.RegistryRead(WindowState, Application.ProductName, "WindowState", 0)
            ' Only the three FormWindowState values are applied. Any other stored integer leaves
            ' the form's state as it is.
            Select Case WindowState
                Case FormWindowState.Normal
                    MyBase.WindowState = FormWindowState.Normal
                Case FormWindowState.Minimized
                    MyBase.WindowState = FormWindowState.Minimized
                Case FormWindowState.Maximized
                    MyBase.WindowState = FormWindowState.Maximized
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Does nothing unless Admin is set, so a user in the "User" role cannot have editing commands
    ''' re-enabled through this path. It covers fewer items than EnableCommands: it leaves server
    ''' properties, export and import alone.
    ''' </summary>
    Private Sub EnableMenus(ByVal status As Boolean)

        If Admin Then
            MenuDelete.Enabled = status
            MenuNewEntry.Enabled = status
            MenuRename.Enabled = status
            MenuToggleStatus.Enabled = status
            MenuProperties.Enabled = status
            MenuCommit.Enabled = status
            MenuSave.Enabled = status
            MenuNew.Enabled = status
            MenuRen.Enabled = status
            MenuDel.Enabled = status
            MenuPro.Enabled = status
            MenuToggle.Enabled = status
        End If

    End Sub

    ''' <summary>
    ''' Builds the caption from the view name first: "Platform" gives "New Platform", "Rename
    ''' Platform" and "Delete Platform". The cases below then replace captions or show or hide
    ''' MenuProperties.
    ''' </summary>
    Private Sub UpdateMenu(ByVal viewname As String)

        MenuNewEntry.Text = "New " & viewname
        MenuRename.Text = "Rename " & viewname
        MenuDelete.Text = "Delete " & viewname

        Try
            Select Case viewname
                ' The "Repository" view lists projects, so its captions name Project instead. It
                ' offers no properties command.
                Case "Repository"
                    MenuNewEntry.Text = "New Project"
                    MenuRename.Text = "Rename Project"
                    MenuDelete.Text = "Delete Project"
                    MenuProperties.Visible = False
                    ' MenuItem4 is shown and hidden together with MenuProperties in every branch.
                    MenuItem4.Visible = False
                Case "User"
                    MenuProperties.Text = "Edit User Details"
                    MenuProperties.Visible = True
                    MenuItem4.Visible = True
                Case "Request Type"
                    MenuProperties.Text = "Edit Workflow"
                    MenuProperties.Visible = True
                    MenuItem4.Visible = True
                Case "Release"
                    MenuProperties.Text = "Edit Release Title"
                    MenuProperties.Visible = True
                    MenuItem4.Visible = True
                ' Views without a properties dialog hide the command. This matches ShowProperties,
                ' which has dedicated dialogs only for "User", "Release" and "Request Type".
                Case Else
                    MenuProperties.Visible = False
                    MenuItem4.Visible = False
            End Select
            If viewname = "User" Then
            End If
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' Dispatch is on the button's Tag string. Buttons whose Tag matches none of the three
        ' cases do nothing.
        Select Case e.Button.Tag
            Case "btnSave"
                CommitChanges()
            Case "btnExit"
                Close()
            Case "btnRefresh"
                RefreshStanding()
        End Select

    End Sub

    Private Sub MenuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDelete.Click

        ItemDelete()

    End Sub

    Private Sub MenuToggleStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuToggleStatus.Click

        ItemToggleStatus()

    End Sub

    Private Sub MenuNewEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuNewEntry.Click

        ItemNew()

    End Sub

    Private Sub MenuRest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Reload(CurrentView)

    End Sub

    ''' <summary>
    ''' Puts each selected item into label edit unless its text is "Default". Unlike ItemRename, it
    ''' checks no view and does not set IsDirty.
    ''' </summary>
    Private Sub MenuRenameEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        For Each item As ListViewItem In ListView1.SelectedItems
            If item.Text = "Default" Then
                MessageBox.Show("Default project may not be renamed.  Please select another project and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                item.BeginEdit()
            End If
        Next

    End Sub

    Private Sub MenuNewProject_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        TreeView1.Nodes(0).Nodes.Add("New Project")

    End Sub

    Private Sub MenuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAbout.Click

        ' Passes the product name, the licensee from the user profile, the product version and
        ' ResTxt to the About dialog, which is shown modally.
        Dim Aboutbox As New frmAbout(Application.ProductName, UserProfile.Licensee, Application.ProductVersion, ResTxt)
        Aboutbox.ShowDialog()

    End Sub

    Private Sub MenuExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuExport.Click

        Try
            ' The default name is the root node's text, an underscore, then the time as day,
            ' month, four-digit year, underscore, and 24-hour hours and minutes, with ".xsd"
            ' added.
            Dim strfilename As String = TreeView1.Nodes(0).Text & "_" & Format(Now, "ddMMyyyy_HHmm") & ".xsd"
            SaveFileDialog1.Title = "Export XML data"
            SaveFileDialog1.Filter = "XML Schema files (*.xsd)|*.xsd"
            SaveFileDialog1.DefaultExt = "*.xsd"
            SaveFileDialog1.FileName = strfilename
            ' Import uses the same starting folder, so exported files are found there by default.
            SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\DorneZo\" & Application.ProductName
            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                strfilename = SaveFileDialog1.FileName
                ' A file name that is blank after trimming writes nothing and shows no
                ' confirmation.
                If strfilename.Trim <> String.Empty Then
                    ' WriteSchema stores the schema inline with the data. This lets the import's
                    ' ReadXml rebuild the tables from the file alone.
                    DalnonoProjects.standing.WriteXml(strfilename, XmlWriteMode.WriteSchema)
                    MessageBox.Show("DALNONO Standing Data has been saved to : " & strfilename, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub MenuContents_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuContents.Click
        ' Sets the help keyword for this form and then simulates F1, so the help provider opens
        ' that topic.
        hlpcmw.SetHelpKeyword(Me, "About DALNONO Administration")
        SendKeys.Send("{F1}")
    End Sub

    Private Sub MenuRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuRename.Click
        ItemRename()
    End Sub

    Private Sub MenuProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuProperties.Click
        ShowProperties()
    End Sub

    Private Sub MenuImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuImport.Click
        ' Nothing happens unless the user confirms and then picks an existing file.
        If MessageBox.Show("You should take a backup of current standing data before performing an import.  Are you sure you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            OpenFileDialog1.Title = "Import XML data"
            OpenFileDialog1.Filter = "XML Schema files (*.xsd)|*.xsd"
            OpenFileDialog1.CheckFileExists = True
            OpenFileDialog1.CheckPathExists = True
            OpenFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\DorneZo\" & Application.ProductName
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                Dim strfilename As String = OpenFileDialog1.FileName
                Try
                    ' The file is read first; standing data is then cleared so the file's rows
                    ' replace the current ones rather than merging with them. Nothing is cleared
                    ' or committed when ReadXml fails.
                    Dim imported As DataSet = DalnonoProjects.standing.Clone()
                    ' The clone has the standing schema but no rows, so XmlReadMode.Auto fills
                    ' matching tables from the file without touching the live data.
                    imported.ReadXml(strfilename, XmlReadMode.Auto)
                    ClearStanding()
                    DalnonoProjects.standing.Merge(imported)
                    ' CommitImports writes the merged rows, and RefreshStanding then reloads the
                    ' view.
                    CommitImports()
                    RefreshStanding()
                Catch ex As Exception
                    ' A failure in Merge or CommitImports is reported here after ClearStanding has
                    ' already run.
                    MessageBox.Show(System.Reflection.MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub

    Private Sub menuEditWorkflow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim workflow As New frmWorkflow
        workflow.ShowDialog()
        workflow = Nothing

    End Sub

    Private Sub MenuCommit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCommit.Click

        CommitChanges()

    End Sub

    Private Sub MenuUndoChanges_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        RejectChanges()

    End Sub

    Private Sub MenuDALNONOConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDALNONOConnection.Click

        Try

            ' The connection dialog is modal and is disposed straight after, since a form shown
            ' with ShowDialog is not disposed on close.
            Dim dalnonoConnection As New frmConnection
            dalnonoConnection.ShowDialog()
            dalnonoConnection.Dispose()
            ' Reloads the profile so the check below sees the connection just chosen.
            UserProfile.Refresh()
            If UserProfile.Connection.Trim <> String.Empty Then
                OleDbConnection1.ConnectionString = UserProfile.Connection
                ' A new DALNONOProject is built for the profile's project, the connection and the
                ' current Windows user, replacing the previous one.
                DalnonoProjects = New DALNONOProject(UserProfile.Project, UserProfile.Connection, Environment.UserName)
                RefreshStanding()
                ' FormStatus(True) sets MenuSave, and UpdateStatusBar then resets all commands
                ' from the user's role. This order lets the role decide what stays enabled.
                FormStatus(True)
                UpdateStatusBar()
                DaWorkflow = DaStatus
            Else
                ' With no connection string, the working area is disabled and only the File and
                ' Help menus stay active.
                FormStatus(False)
            End If
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub MenuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuExit.Click

        Close()

    End Sub

    Private Sub menucmstore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menucmstore.Click

        DalnonoLib.Store()

    End Sub

    Private Sub MenuSupport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSupport.Click

        DalnonoLib.Support()

    End Sub

    Private Sub menucmusingcmw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menucmusingcmw.Click

        DalnonoLib.CmUsingDalnono()

    End Sub

    Private Sub menucmsontheweb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menucmsontheweb.Click

        DalnonoLib.CmsOnTheWeb()

    End Sub

    Private Sub MenuExpand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuExpand.Click
        ' Only the selected node is expanded, not its descendants. Nothing happens when no node is
        ' selected.
        TreeView1.SuspendLayout()
        If Not TreeView1.SelectedNode Is Nothing Then TreeView1.SelectedNode.Expand()
        TreeView1.ResumeLayout()
    End Sub

    Private Sub MenuCollapse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCollapse.Click
        ' Collapses just the selected node and does nothing when no node is selected.
        TreeView1.SuspendLayout()
        If Not TreeView1.SelectedNode Is Nothing Then TreeView1.SelectedNode.Collapse()
        TreeView1.ResumeLayout()
    End Sub

    Private Sub MenuServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuServer.Click
        ShowServerProperties()
    End Sub

    ''' <summary>
    ''' Opens the server properties dialog modally and disposes it afterwards. It is shared by the
    ''' MenuServer and MenuServerProperties commands.
    ''' </summary>
    Private Sub ShowServerProperties()
        Dim ServerDetails As New frmServerProperties
        ServerDetails.ShowDialog()
        ServerDetails.Dispose()
    End Sub

    Private Sub MenuNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuNew.Click
        ItemNew()
    End Sub

    Private Sub MenuDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuDel.Click
        ItemDelete()
    End Sub

    Private Sub MenuIcon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuIcon.Click
        ListView1.View = View.LargeIcon
    End Sub

    Private Sub MenuList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuList.Click
        ListView1.View = View.List
    End Sub

    Private Sub MenuArrange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuArrange.Click
        ' ArrangeIcons only affects the icon views, so it has no visible effect while the list or
        ' details view is active.
        ListView1.ArrangeIcons(ListViewAlignment.Default)
    End Sub

    Private Sub MenuDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuDetail.Click
        ListView1.View = View.Details
    End Sub

    Private Sub MenuPro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuPro.Click
        ShowProperties()
    End Sub

    Private Sub MenuServerProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuServerProperties.Click
        ShowServerProperties()
    End Sub

    Private Sub MenuSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuSave.Click
        CommitChanges()
    End Sub

    Private Sub MenuToggle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuToggle.Click
        ItemToggleStatus()
    End Sub

    Private Sub MenuItem13_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem13.Click
        ' Refreshes only when a connection string is set. The toolbar's btnRefresh calls
        ' RefreshStanding without this check.
        If UserProfile.Connection.Trim <> String.Empty Then RefreshStanding()
    End Sub

    Private Sub MenuRen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRen.Click
        ItemRename()
    End Sub

    ''' <summary>
    ''' Flips the item between "Active" and "Not Active". The status is always held in
    ''' the last sub-item. Any text other than "Active" counts as inactive and becomes "Active".
    ''' </summary>
    Private Sub DoToggle(ByVal item As ListViewItem)
        ' SubItems always holds at least the item's own text. With no extra columns, the item text
        ' itself is the status cell being flipped.
        Dim colCount As Integer
        colCount = 1
        Try
            colCount = item.SubItems.Count
            If item.SubItems(colCount - 1).Text = "Active" Then
                item.SubItems(colCount - 1).Text = "Not Active"
                ' The inactive icon is taken to sit right after the active one in the image list.
                ' An active item with image 4 becomes image 5, and toggling back returns it to 4.
                ' IsDirty is not set here.
                item.ImageIndex += 1
            Else
                item.SubItems(colCount - 1).Text = "Active"
                item.ImageIndex -= 1
            End If
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region " Public Methods "
#Region " Menu Bar Routines "
    ''' <summary>
    ''' Saves the current view's edits by calling the Maintain routine that matches CurrentView. A
    ''' view with no matching case, such as "Repository", saves nothing but still reaches
    ''' SaveStatus(True).
    ''' </summary>
    Private Sub CommitChanges()

        Try
            Select Case CurrentView
                Case "Project"
                    MaintainProjects()
                Case "Severity"
                    MaintainSeverity()
                Case "Phase"
                    MaintainPhase()
                Case "Component"
                    MaintainComponent()
                Case "Platform"
                    MaintainPlatform()
                Case "Release"
                    MaintainRelease()
                Case "User"
                    MaintainUser()
                Case "Request Type"
                    MaintainType()
            End Select
            ' If a Maintain routine throws, this line is skipped and the error is shown instead.
            ' The saved status is then not reported.
            SaveStatus(True)
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Reverts the nine standing tables to their last accepted values, and only when the dataset
    ''' reports changes. It clears the status text but does not reset IsDirty.
    ''' </summary>
    Private Sub RejectChanges()

        Try
            If DalnonoProjects.standing.HasChanges Then
                DalnonoProjects.standing.TBL_CHANGE_TYPE.RejectChanges()
                DalnonoProjects.standing.TBL_COMPONENT.RejectChanges()
                DalnonoProjects.standing.TBL_PHASE.RejectChanges()
                DalnonoProjects.standing.TBL_PLATFORM.RejectChanges()
                DalnonoProjects.standing.TBL_PROJECT.RejectChanges()
                DalnonoProjects.standing.TBL_RELEASE.RejectChanges()
                DalnonoProjects.standing.TBL_SEVERITY.RejectChanges()
                DalnonoProjects.standing.TBL_STAFF.RejectChanges()
                DalnonoProjects.standing.TBL_STATUS.RejectChanges()
                stbStatus.Text = String.Empty
            End If
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Commits any pending edits first, so the dialog opens on saved values. It then opens a dialog
    ''' chosen by the selected tree node's text. When the dialog reports Saved, its fields are
    ''' copied back onto the selected list item and the form is marked dirty.
    ''' </summary>
    Private Sub ShowProperties()

        Try
            If IsDirty Then CommitChanges()
            ' An empty list opens no dialog.
            If ListView1.Items.Count > 0 Then
                If ListView1.SelectedItems.Count = 0 Then
                    ' With nothing selected, the first item is selected so that SelectedItems(0)
                    ' below refers to a row.
                    ListView1.Items(0).Selected = True
                End If
                If TreeView1.SelectedNode.Text = "User" Then
                    Dim userDetails As New frmStaffProperties
                    ' The four labels come from the list's column headers, so the dialog follows
                    ' whatever columns the "User" view shows. The values come from the item text
                    ' and sub-items 1 to 3.
                    userDetails.Label1.Text = ListView1.Columns(0).Text
                    userDetails.TextBox1.Text = ListView1.SelectedItems(0).Text
                    userDetails.Label2.Text = ListView1.Columns(1).Text
                    userDetails.TextBox2.Text = ListView1.SelectedItems(0).SubItems(1).Text
                    userDetails.Label3.Text = ListView1.Columns(2).Text
                    userDetails.ComboBox1.Text = ListView1.SelectedItems(0).SubItems(2).Text
                    userDetails.Label4.Text = ListView1.Columns(3).Text
                    userDetails.TextBox4.Text = ListView1.SelectedItems(0).SubItems(3).Text
                    userDetails.ShowDialog()
                    If userDetails.Saved Then
                        IsDirty = True
                        SaveStatus(False)
                        ListView1.SelectedItems(0).Text = userDetails.TextBox1.Text
                        ListView1.SelectedItems(0).SubItems(1).Text = userDetails.TextBox2.Text
                        ListView1.SelectedItems(0).SubItems(2).Text = userDetails.ComboBox1.Text
                        ListView1.SelectedItems(0).SubItems(3).Text = userDetails.TextBox4.Text
                    End If
                    userDetails = Nothing
                ElseIf TreeView1.SelectedNode.Text = "Release" Then
                    Dim releaseDetails As New frmReleaseProperties
                    releaseDetails.Label1.Text = "Release Name"
                    releaseDetails.TextBox1.Text = ListView1.SelectedItems(0).Text
                    releaseDetails.Label2.Text = "Release Title"
                    releaseDetails.TextBox2.Text = ListView1.SelectedItems(0).SubItems(1).Text
                    releaseDetails.ShowDialog()
                    If releaseDetails.Saved Then
                        IsDirty = True
                        SaveStatus(False)
                        ListView1.SelectedItems(0).Text = releaseDetails.TextBox1.Text
                        ListView1.SelectedItems(0).SubItems(1).Text = releaseDetails.TextBox2.Text
                    End If
                    releaseDetails = Nothing
                ElseIf TreeView1.SelectedNode.Text = "Request Type" Then
                    Dim workflow As New frmWorkflow
                    ' The workflow dialog is keyed by the current project and the selected request
                    ' type's name. On save, only label edit is started on the item; its text is
                    ' not changed here.
                    workflow.txtProject.Text = CurrentProject
                    workflow.txtType.Text = ListView1.SelectedItems(0).Text
                    workflow.ShowDialog()
                    If workflow.Saved Then
                        IsDirty = True
                        SaveStatus(False)
                        ListView1.SelectedItems(0).BeginEdit()
                    End If
                    workflow = Nothing

                Else
                    ' Every other view uses a single-field dialog labelled with the first column's
                    ' header and holding the item text.
                    Dim EditWindow As New frmProperties
                    EditWindow.Label1.Text = ListView1.Columns(0).Text
                    EditWindow.Attribute.Text = ListView1.SelectedItems(0).Text
                    EditWindow.ShowDialog()
                    If EditWindow.saved Then
                        IsDirty = True
                        SaveStatus(False)
                        ListView1.SelectedItems(0).BeginEdit()
                        ListView1.SelectedItems(0).Text = EditWindow.Attribute.Text
                    End If
                    EditWindow = Nothing
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Starts label edit on each selected item and marks the form dirty with an unsaved status. The
    ''' dirty flag is set before the user finishes the edit, so a cancelled edit still counts as a
    ''' change.
    ''' </summary>
    Private Sub ItemRename()

        Try
            For Each item As ListViewItem In ListView1.SelectedItems
                ' Only in the "Project" view is an item named "Default" protected. An item of that
                ' name in any other view can be renamed.
                If item.Text = "Default" And CurrentView = "Project" Then
                    MessageBox.Show("Default project may not be renamed.  Please select another project and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    item.BeginEdit()
                    IsDirty = True
                    SaveStatus(False)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region
#End Region

End Class
