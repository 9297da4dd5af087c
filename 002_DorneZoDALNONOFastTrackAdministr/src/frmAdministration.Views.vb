' Runs the administration screen, which pairs a tree of database, project and attribute nodes with
' a list view of the standing rows for the chosen project and attribute. Selecting a node raises
' TreeView1_AfterSelect, which first settles unsaved edits and then shows the project list, the
' fixed attribute menu, or calls Reload. Reload sets CurrentView and CurrentProject and calls one
' Load routine, which rebuilds ListView1 from DalnonoProjects.standing. RefreshStanding reloads
' that data and rebuilds the tree, and ExpandTree reselects the view from the CurrentProject and
' CurrentView values left by the last selection. ClearStanding and CommitImports send the nine
' standing tables back through their data adapters.
Imports DorneZo.General.StandingData
Imports DorneZo.General
Imports System.IO

Partial Public Class frmAdministration

    ''' <summary>
    ''' Empties all nine standing tables in the database by marking every row deleted and then
    ''' sending those deletions through each table's adapter.
    ''' </summary>
    Private Sub ClearStanding()
        Dim row As DataRow
        Try
            ' Delete only marks the row; nothing reaches the database until the Update calls
            ' below.
            For Each row In DalnonoProjects.standing.TBL_PROJECT.Rows
                row.Delete()
            Next
            For Each row In DalnonoProjects.standing.TBL_COMPONENT.Rows
                row.Delete()
            Next
            For Each row In DalnonoProjects.standing.TBL_CHANGE_TYPE.Rows
                row.Delete()
            Next
            For Each row In DalnonoProjects.standing.TBL_PHASE.Rows
                row.Delete()
            Next
            For Each row In DalnonoProjects.standing.TBL_PLATFORM.Rows
                row.Delete()
            Next
            For Each row In DalnonoProjects.standing.TBL_RELEASE.Rows
                row.Delete()
            Next
            For Each row In DalnonoProjects.standing.TBL_SEVERITY.Rows
                row.Delete()
            Next
            For Each row In DalnonoProjects.standing.TBL_STAFF.Rows
                row.Delete()
            Next
            For Each row In DalnonoProjects.standing.TBL_STATUS.Rows
                row.Delete()
            Next
            ' Every table's deletions are sent before AcceptChanges drops the deleted rows.
            DaProject.Update(DalnonoProjects.standing.TBL_PROJECT)
            DaComponent.Update(DalnonoProjects.standing.TBL_COMPONENT)
            daChangeType.Update(DalnonoProjects.standing.TBL_CHANGE_TYPE)
            DaPhase.Update(DalnonoProjects.standing.TBL_PHASE)
            DaPlatform.Update(DalnonoProjects.standing.TBL_PLATFORM)
            DaRelease.Update(DalnonoProjects.standing.TBL_RELEASE)
            daSeverity.Update(DalnonoProjects.standing.TBL_SEVERITY)
            DaStaff.Update(DalnonoProjects.standing.TBL_STAFF)
            DaStatus.Update(DalnonoProjects.standing.TBL_STATUS)
            DalnonoProjects.standing.AcceptChanges()
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod().Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Reloads the standing data, then rebuilds the tree and reselects the node the user was on,
    ''' but only when a connection string is set.
    ''' </summary>
    Private Sub RefreshStanding()
        If DalnonoProjects IsNot Nothing Then
            DalnonoProjects.GetStanding(True)
            If UserProfile.Connection <> String.Empty Then
                TreeView1.BeginUpdate()
                LoadTree()
                ExpandTree()
                ' ExpandTree selects a node only when the remembered project and view are both
                ' found, so otherwise the database node is chosen. Setting SelectedNode raises
                ' AfterSelect, which refills the list view.
                If TreeView1.SelectedNode Is Nothing Then TreeView1.SelectedNode = TreeView1.Nodes(0)
                TreeView1.EndUpdate()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The viewname must match an attribute node text from LoadTree exactly, for example "Request
    ''' Type" with its space. Any other value does nothing.
    ''' </summary>
    Private Sub Reload(ByVal viewname As String)
        Select Case viewname
            Case "Project"
                CurrentView = "Project"
                hlpcmw.SetHelpKeyword(Me, "Maintain Projects")
                ' Nodes(0) is the database node added first in LoadTree, so the caption names
                ' the database.
                lblCaption.Text = "List of projects in " & TreeView1.Nodes(0).Text
                loadProjects()
            Case "Severity"
                CurrentView = viewname
                hlpcmw.SetHelpKeyword(Me, "Maintain Severity")
                ' Every case but "Project" reads the project from the selected node's parent, so
                ' these cases run only when an attribute node under a project node is selected.
                CurrentProject = TreeView1.SelectedNode.Parent.Text
                lblCaption.Text = "Severity entries for project " & CurrentProject
                LoadSeverity()
            Case "User"
                CurrentView = viewname
                hlpcmw.SetHelpKeyword(Me, "Maintain User")
                CurrentProject = TreeView1.SelectedNode.Parent.Text
                lblCaption.Text = "User entries for project " & CurrentProject
                LoadUsers()
            Case "Component"
                CurrentView = viewname
                hlpcmw.SetHelpKeyword(Me, "Maintain Component")
                CurrentProject = TreeView1.SelectedNode.Parent.Text
                lblCaption.Text = "Component entries for project " & CurrentProject
                LoadComponents()
            Case "Platform"
                CurrentView = viewname
                hlpcmw.SetHelpKeyword(Me, "Maintain Platform")
                CurrentProject = TreeView1.SelectedNode.Parent.Text
                lblCaption.Text = "Platform entries for project " & CurrentProject
                loadplatforms()
            Case "Phase"
                CurrentView = viewname
                hlpcmw.SetHelpKeyword(Me, "Maintain Phase")
                CurrentProject = TreeView1.SelectedNode.Parent.Text
                lblCaption.Text = "Phase entries for project " & CurrentProject
                LoadPhases()
            Case "Release"
                CurrentView = viewname
                hlpcmw.SetHelpKeyword(Me, "Maintain Release")
                CurrentProject = TreeView1.SelectedNode.Parent.Text
                lblCaption.Text = "Release entries for project " & CurrentProject
                LoadReleases()
            Case "Request Type"
                CurrentView = viewname
                hlpcmw.SetHelpKeyword(Me, "Maintain Request Types")
                CurrentProject = TreeView1.SelectedNode.Parent.Text
                lblCaption.Text = "Request Type entries for project " & CurrentProject
                LoadRequestType()
        End Select
    End Sub

    ''' <summary>
    ''' Lists the request types of CurrentProject, one item per row, with its name in Tag and an
    ''' image chosen by its Active flag.
    ''' </summary>
    Private Sub LoadRequestType()
        Dim _item As Windows.Forms.ListViewItem
        Dim commontype As TBL_CHANGE_TYPERow
        Try
            ' Clear removes the columns as well as the items, so each Load routine must add its
            ' own columns again.
            ListView1.Clear()
            ListView1.Columns.Add("Type", 250, HorizontalAlignment.Left)
            ListView1.Columns.Add("Status", 150, HorizontalAlignment.Left)
            ' Single quotes are doubled so the name stays one literal in the filter: O'Brien
            ' becomes 'O''Brien'. Select with a filter returns only current rows, so rows marked
            ' deleted are left out.
            For Each row As DataRow In DalnonoProjects.standing.TBL_CHANGE_TYPE.Select("project = '" & Replace(CurrentProject, "'", "''") & "'")
                commontype = row
                _item = ListView1.Items.Add(commontype.Type)
                _item.Tag = commontype.Type
                If commontype.Active Then
                    _item.SubItems.Add("Active")
                    _item.ImageIndex = TYPE
                Else
                    _item.SubItems.Add("Not Active")
                    _item.ImageIndex = 16
                End If
            Next
        Catch ex As Exception
            ' Only the message is passed on in a new exception, and the caller shows it in a
            ' message box under its own method name.
            Throw (New Exception(ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Lists the severities of CurrentProject, using the same quote-doubled filter and the same
    ''' active and inactive pattern as the other attribute lists.
    ''' </summary>
    Private Sub LoadSeverity()
        Dim _item As Windows.Forms.ListViewItem
        Dim severity As TBL_SEVERITYRow
        Try
            ListView1.Clear()
            ListView1.Columns.Add("Severity", 150, HorizontalAlignment.Left)
            ListView1.Columns.Add("Status", 150, HorizontalAlignment.Left)
            For Each row As DataRow In DalnonoProjects.standing.TBL_SEVERITY.Select("project = '" & Replace(CurrentProject, "'", "''") & "'")
                severity = row
                _item = ListView1.Items.Add(severity.Severity)
                _item.Tag = severity.Severity
                If severity.Active Then
                    _item.SubItems.Add("Active")
                    _item.ImageIndex = 3
                Else
                    _item.SubItems.Add("Not Active")
                    _item.ImageIndex = 4
                End If
            Next
        Catch ex As Exception
            Throw (New Exception(ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Lists the staff of CurrentProject in five columns. The subitems are added in column order,
    ''' so ID, Name, Role, Email and Status line up.
    ''' </summary>
    Private Sub LoadUsers()
        Dim _item As Windows.Forms.ListViewItem
        Dim user As TBL_STAFFRow
        Try
            ListView1.Clear()
            ListView1.Columns.Add("ID", 150, HorizontalAlignment.Left)
            ListView1.Columns.Add("Name", 150, HorizontalAlignment.Left)
            ListView1.Columns.Add("Role", 150, HorizontalAlignment.Left)
            ListView1.Columns.Add("Email", 150, HorizontalAlignment.Left)
            ListView1.Columns.Add("Status", 150, HorizontalAlignment.Left)
            ' LIKE is used here instead of =. The [, * and % of CurrentProject are bracketed so
            ' they match themselves, and the same rows match either way.
            For Each row As DataRow In DalnonoProjects.standing.TBL_STAFF.Select("project like '" & LikeValue(CurrentProject) & "'")
                user = row
                ' The Id goes both into the text and into Tag, so Tag holds the row's key even if
                ' the text is edited in the list.
                _item = ListView1.Items.Add(user.Id)
                _item.Tag = user.Id
                _item.SubItems.Add(user.Name)
                _item.SubItems.Add(user.Role)
                _item.SubItems.Add(user.EMail)
                If user.Active Then
                    _item.SubItems.Add("Active")
                    _item.ImageIndex = 1
                Else
                    _item.SubItems.Add("Not Active")
                    _item.ImageIndex = 2
                End If
            Next
        Catch ex As Exception
            Throw (New Exception(ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Lists the phases of CurrentProject, with the phase name kept in Tag and the status shown in
    ''' a second column.
    ''' </summary>
    Private Sub LoadPhases()
        Dim _item As Windows.Forms.ListViewItem
        Dim phase As TBL_PHASERow
        Try
            ListView1.Clear()
            ListView1.Columns.Add("Phase", 150, HorizontalAlignment.Left)
            ListView1.Columns.Add("Status", 150, HorizontalAlignment.Left)
            For Each row As DataRow In DalnonoProjects.standing.TBL_PHASE.Select("project = '" & Replace(CurrentProject, "'", "''") & "'")
                phase = row
                _item = ListView1.Items.Add(phase.Phase)
                _item.Tag = phase.Phase
                If phase.Active Then
                    _item.SubItems.Add("Active")
                    _item.ImageIndex = 5
                Else
                    _item.SubItems.Add("Not Active")
                    _item.ImageIndex = 6
                End If
            Next
        Catch ex As Exception
            Throw (New Exception(ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Lists the platforms of CurrentProject. The image index is set by the Active branch below in
    ''' either case.
    ''' </summary>
    Private Sub loadplatforms()
        Dim _item As Windows.Forms.ListViewItem
        Dim platform As TBL_PLATFORMRow
        Try
            ListView1.Clear()
            ListView1.Columns.Add("Platform", 150, HorizontalAlignment.Left)
            ListView1.Columns.Add("Status", 150, HorizontalAlignment.Left)
            For Each row As DataRow In DalnonoProjects.standing.TBL_PLATFORM.Select("project = '" & Replace(CurrentProject, "'", "''") & "'")
                platform = row
                _item = ListView1.Items.Add(platform.Platform)
                _item.Tag = platform.Platform
                _item.ImageIndex = 0
                If platform.Active Then
                    _item.SubItems.Add("Active")
                    _item.ImageIndex = 7
                Else
                    _item.SubItems.Add("Not Active")
                    _item.ImageIndex = 8
                End If
            Next
        Catch ex As Exception
            Throw (New Exception(ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Lists the releases of CurrentProject with a Title column between the release name and its
    ''' status.
    ''' </summary>
    Private Sub LoadReleases()
        Dim _item As Windows.Forms.ListViewItem
        Dim releaseRow As TBL_RELEASERow
        Try
            ListView1.Clear()
            ListView1.Columns.Add("Release", 150, HorizontalAlignment.Left)
            ListView1.Columns.Add("Title", 150, HorizontalAlignment.Left)
            ListView1.Columns.Add("Status", 150, HorizontalAlignment.Left)
            For Each row As DataRow In DalnonoProjects.standing.TBL_RELEASE.Select("project = '" & Replace(CurrentProject, "'", "''") & "'")
                releaseRow = row
                _item = ListView1.Items.Add(releaseRow.Release)
                _item.Tag = releaseRow.Release
                _item.SubItems.Add(releaseRow.Title)
                If releaseRow.Active Then
                    _item.SubItems.Add("Active")
                    _item.ImageIndex = RELEASE
                Else
                    _item.SubItems.Add("Not Active")
                    _item.ImageIndex = 12
                End If
            Next
        Catch ex As Exception
            Throw (New Exception(ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Lists every project with no filter, because the project table is not split by project. Each
    ''' row from Rows is cast to TBL_PROJECTRow by the For Each.
    ''' </summary>
    Private Sub loadProjects()
        Dim _item As Windows.Forms.ListViewItem
        Dim proj As TBL_PROJECTRow
        Try
            ListView1.Clear()
            ListView1.Columns.Add("Project", 150, HorizontalAlignment.Left)
            ListView1.Columns.Add("Status", 150, HorizontalAlignment.Left)
            For Each proj In DalnonoProjects.standing.TBL_PROJECT.Rows
                _item = ListView1.Items.Add(proj.Project)
                _item.Tag = proj.Project
                If proj.Active Then
                    _item.SubItems.Add("Active")
                    _item.ImageIndex = PROJECT
                Else
                    _item.SubItems.Add("Not Active")
                    _item.ImageIndex = 14
                End If
            Next
        Catch ex As Exception
            Throw (New Exception(ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Lists the components of CurrentProject. Like LoadUsers, it matches the project with LIKE on
    ''' the bracketed value.
    ''' </summary>
    Private Sub LoadComponents()
        Dim _item As Windows.Forms.ListViewItem
        Dim component As TBL_COMPONENTRow
        Try
            ListView1.Clear()
            ListView1.Columns.Add("Component", 150, HorizontalAlignment.Left)
            ListView1.Columns.Add("Status", 150, HorizontalAlignment.Left)
            For Each row As DataRow In DalnonoProjects.standing.TBL_COMPONENT.Select("project like '" & LikeValue(CurrentProject) & "'")
                component = row
                _item = ListView1.Items.Add(component.Component)
                _item.Tag = component.Component
                If component.Active Then
                    _item.SubItems.Add("Active")
                    _item.ImageIndex = 9
                Else
                    _item.SubItems.Add("Not Active")
                    _item.ImageIndex = 10
                End If
            Next
        Catch ex As Exception
            Throw (New Exception(ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Fills the list with the fixed attribute names for the selected project node. The items carry
    ''' no Tag, and the names match the attribute nodes LoadTree adds.
    ''' </summary>
    Private Sub LoadAttributes()
        Try
            lblCaption.Text = "Attributes for " & TreeView1.SelectedNode.Text
            ListView1.Clear()
            ListView1.Columns.Add("Attribute", 150, HorizontalAlignment.Left)
            Dim _item As Windows.Forms.ListViewItem
            ' These seven items are added every time, so a project node never triggers the
            ' empty-list warning in AfterSelect.
            _item = ListView1.Items.Add("User")
            _item.ImageIndex = USER
            _item = ListView1.Items.Add("Severity")
            _item.ImageIndex = SEVERITY
            _item = ListView1.Items.Add("Phase")
            _item.ImageIndex = PHASE
            _item = ListView1.Items.Add("Platform")
            _item.ImageIndex = PLATFORM
            _item = ListView1.Items.Add("Component")
            _item.ImageIndex = COMPONENT
            _item = ListView1.Items.Add("Release")
            _item.ImageIndex = RELEASE
            _item = ListView1.Items.Add("Request Type")
            _item.ImageIndex = TYPE
        Catch ex As Exception
            Throw (New Exception(ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Sends the pending inserts, updates and deletes of all nine tables to the database. The
    ''' adapter's Update accepts changes on each row it writes, so no AcceptChanges call follows.
    ''' </summary>
    Private Sub CommitImports()
        Try
            DaProject.Update(DalnonoProjects.standing.TBL_PROJECT)
            DaPhase.Update(DalnonoProjects.standing.TBL_PHASE)
            DaPlatform.Update(DalnonoProjects.standing.TBL_PLATFORM)
            DaStaff.Update(DalnonoProjects.standing.TBL_STAFF)
            DaRelease.Update(DalnonoProjects.standing.TBL_RELEASE)
            DaComponent.Update(DalnonoProjects.standing.TBL_COMPONENT)
            daSeverity.Update(DalnonoProjects.standing.TBL_SEVERITY)
            daChangeType.Update(DalnonoProjects.standing.TBL_CHANGE_TYPE)
            DaStatus.Update(DalnonoProjects.standing.TBL_STATUS)
        Catch ex As Exception
            ' A failing table stops the sequence, so the tables after it in this list keep their
            ' pending changes.
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod().Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree: one database root, a child node per project row, and under each
    ''' project the seven attribute nodes whose texts Reload and AfterSelect switch on.
    ''' </summary>
    Private Sub LoadTree()
        Dim _attributenode As TreeNode
        Dim _projectnode As TreeNode
        Dim _projectrow As TBL_PROJECTRow
        Dim _databasenode As TreeNode
        Dim databasefile As String
        Try
            TreeView1.BeginUpdate()
            TreeView1.Nodes.Clear()
            ' For a connection string containing "Jet", only the file name is shown, so
            ' C:\data\track.mdb becomes track.mdb. Any other connection shows the whole Database
            ' value.
            If UserProfile.Connection.IndexOf("Jet") >= 0 Then
                databasefile = New FileInfo(UserProfile.Database).Name
            Else
                databasefile = UserProfile.Database
            End If
            ' The root is added first, so Nodes(0) is always the database node that the other
            ' methods compare against.
            _databasenode = TreeView1.Nodes.Add(databasefile)
            _databasenode.ImageIndex = 0
            _databasenode.SelectedImageIndex = 0
            For Each _projectrow In DalnonoProjects.standing.TBL_PROJECT.Rows
                _projectnode = _databasenode.Nodes.Add(_projectrow.Project)
                _projectnode.ImageIndex = 1
                _projectnode.SelectedImageIndex = 2
                ' The tree uses its own image indexes, which are separate from the numbers used by
                ' the list views.
                _attributenode = _projectnode.Nodes.Add("User")
                _attributenode.ImageIndex = 3
                _attributenode.SelectedImageIndex = 3
                _attributenode = _projectnode.Nodes.Add("Severity")
                _attributenode.ImageIndex = 4
                _attributenode.SelectedImageIndex = 4
                _attributenode = _projectnode.Nodes.Add("Phase")
                _attributenode.ImageIndex = 5
                _attributenode.SelectedImageIndex = 5
                _attributenode = _projectnode.Nodes.Add("Platform")
                _attributenode.ImageIndex = 6
                _attributenode.SelectedImageIndex = 6
                _attributenode = _projectnode.Nodes.Add("Component")
                _attributenode.ImageIndex = 7
                _attributenode.SelectedImageIndex = 7
                _attributenode = _projectnode.Nodes.Add("Release")
                _attributenode.ImageIndex = 8
                _attributenode.SelectedImageIndex = 8
                _attributenode = _projectnode.Nodes.Add("Request Type")
                _attributenode.ImageIndex = 9
                _attributenode.SelectedImageIndex = 9
            Next
        Catch ex As Exception
            Throw (New Exception(ex.Message))
        Finally
            ' EndUpdate in Finally lets the tree redraw even when a row fails partway through the
            ' build.
            TreeView1.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Expands the root and, when both CurrentProject and CurrentView are non-blank, expands the
    ''' matching project node and selects its child named CurrentView.
    ''' </summary>
    Private Sub ExpandTree()
        TreeView1.Nodes(0).Expand()
        ' Example: with CurrentProject "Alpha" and CurrentView "Phase", the Alpha node opens and
        ' its Phase node is selected. If CurrentView holds "Project" or a project name, no child
        ' matches and nothing is selected.
        If Not CurrentProject Is Nothing AndAlso (CurrentProject.Trim <> String.Empty And CurrentView.Trim <> String.Empty) Then
            For Each pnode As TreeNode In TreeView1.Nodes(0).Nodes
                If pnode.Text = CurrentProject Then
                    pnode.Expand()
                    For Each cnode As TreeNode In pnode.Nodes
                        If cnode.Text = CurrentView Then
                            TreeView1.SelectedNode = cnode
                            Exit For
                        End If
                    Next
                    ' The search stops at the first project with that text, so a later duplicate
                    ' name is never expanded.
                    Exit Sub
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Decides what the list view shows from the depth of the selected node: the root shows
    ''' projects, a project node shows the attribute menu, and an attribute node shows its rows.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        ' Unsaved edits are saved or dropped before the view changes, because the list view is
        ' about to be rebuilt for a different view.
        If IsDirty Then
            If MessageBox.Show("Do you wish to save changes made in this view?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                CommitChanges()
            Else
                RejectChanges()
            End If
            IsDirty = False
        End If
        stbStatus.Text = String.Empty
        Try
            Cursor.Current = Cursors.WaitCursor
            ' Saving the project list rebuilds the tree, so the clicked node may no longer be in it.
            If TreeView1.SelectedNode Is Nothing OrElse TreeView1.SelectedNode.TreeView Is Nothing Then TreeView1.SelectedNode = TreeView1.Nodes(0)
            ' For an attribute node this text is the view name passed to Reload. For the root,
            ' Reload then replaces it with "Project".
            CurrentView = TreeView1.SelectedNode.Text
            ' The root is tested first because it has no Parent, and the next test reads
            ' SelectedNode.Parent.
            If TreeView1.SelectedNode.FullPath = TreeView1.Nodes(0).FullPath Then
                Reload("Project")
                UpdateMenu("Repository")
                EnableMenus(True)
            Else
                If TreeView1.SelectedNode.Parent.FullPath = TreeView1.Nodes(0).FullPath Then
                    hlpcmw.SetHelpKeyword(Me, "Maintain Project Attributes")
                    ' Only a project-node selection records the project in UserProfile. The
                    ' attribute views use CurrentProject.
                    UserProfile.Project = TreeView1.SelectedNode.Text
                    LoadAttributes()
                    EnableMenus(False)
                Else
                    Reload(CurrentView)
                    UpdateMenu(CurrentView)
                    EnableMenus(True)
                End If
            End If
            ' An empty list puts a warning icon on the caption, and a non-empty list clears it.
            If ListView1.Items.Count = 0 Then
                ErrorProvider1.SetError(lblCaption, "No items defined for this project and attribute. Fast Track will use appropriate attribute from the project with name 'Default'.")
            Else
                ErrorProvider1.SetError(lblCaption, String.Empty)
            End If
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod().Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Sets the image index to the view's base image plus offset, so offset 0 gives the base image
    ''' and offset 1 the image right after it. A view name with no case leaves the index unchanged.
    ''' </summary>
    Private Sub SetIcon(ByVal item As ListViewItem, ByVal viewname As String, ByVal offset As Integer)
        Select Case viewname
            Case "Severity"
                item.ImageIndex = SEVERITY + offset
            Case "User"
                item.ImageIndex = USER + offset
            Case "Component"
                item.ImageIndex = COMPONENT + offset
            Case "Platform"
                item.ImageIndex = PLATFORM + offset
            Case "Phase"
                item.ImageIndex = PHASE + offset
            Case "Release"
                item.ImageIndex = RELEASE + offset
            Case "Project"
                item.ImageIndex = PROJECT + offset
            Case "Request Type"
                item.ImageIndex = TYPE + offset
        End Select
    End Sub

    ''' <summary>
    ''' Returns "New &lt;template&gt; n", where n is one more than the highest number already
    ''' used. With "New Phase 1" and "New Phase 3" listed, the result is "New Phase 4". An empty
    ''' list gives "New Phase 1"; a name with no plain number after the template counts as 0.
    ''' </summary>
    Private Function GetName(ByVal ItemNameTemplate As String) As String
        ' "New " is added to the template, so GetName("Phase") looks for items starting with "New
        ' Phase".
        ItemNameTemplate = "New " & ItemNameTemplate
        Dim currentname As String
        Dim LastindexName As Integer
        For Each _item As Windows.Forms.ListViewItem In ListView1.Items
            currentname = _item.Text
            ' StartsWith also matches longer words, so "New Phases 2" gives the suffix "s 2". That
            ' suffix fails to parse and counts as 0.
            If currentname.StartsWith(ItemNameTemplate) Then
                ' The suffix keeps its leading space, which TryParse accepts. An item with no
                ' number after the template, such as "New Phase" alone, leaves i at 0.
                Dim i As Integer
                Integer.TryParse(currentname.Substring(Len(ItemNameTemplate)), i)
                If i > LastindexName Then
                    LastindexName = i
                End If
            End If
        Next
        ' The counter starts at 0, so with no matching items the result ends in 1.
        LastindexName += 1
        GetName = ItemNameTemplate & " " & LastindexName.ToString
    End Function

End Class
