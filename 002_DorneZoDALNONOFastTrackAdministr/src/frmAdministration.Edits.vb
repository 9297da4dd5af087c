' Keeps the administration list editor's item names unique, moves the tree selection to match a
' double-clicked list item, checks for an administrator role, and writes the list back to the
' change-type, staff and release tables of the current project. Each ListViewItem's Tag holds the
' key the row was saved under, while its Text holds the key as now shown; a difference between the
' two marks a rename. Each Maintain routine runs four passes in a fixed order (copy field edits,
' apply renames, add new rows, delete missing rows) and then saves through its data adapter and
' clears IsDirty.
Imports System.Reflection
Imports DorneZo.General


Partial Public Class frmAdministration

#Region " Edit Label "
   ''' <summary>
   ''' Takes the text of the last selected item, then scans every item in the list; on each text
   ''' match it warns and reopens label editing on that selected item.
   ''' </summary>
   Private Sub ValidateLabel()
     Dim li, liS As ListViewItem
     Dim curval As String
     For Each liS In ListView1.SelectedItems
       li = liS
       curval = li.Text
     Next
     For Each liS In ListView1.Items
       If liS.Text = curval Then
         MessageBox.Show("Item name must be unique.  Please modify the item name and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
         li.BeginEdit()
       End If
     Next
   End Sub

   ''' <summary>
   ''' Returns False as soon as any item already has this text, and True when none does, including
   ''' for an empty list.
   ''' </summary>
   Private Function ValidateValue(ByVal value As String) As Boolean
     Dim li As ListViewItem
     For Each li In ListView1.Items
       If li.Text = value Then
         Return False
       End If
     Next
     Return True
   End Function

   ''' <summary>
   ''' Runs after a label edit; e.Label holds the proposed text, and the last selected item is the
   ''' one put back into edit mode on a clash.
   ''' </summary>
   Private Sub ValidateLabel(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles ListView1.AfterLabelEdit
     Dim li, liS As ListViewItem
     Dim curval As String
     For Each liS In ListView1.SelectedItems
       li = liS
       curval = e.Label
     Next
     For Each liS In ListView1.Items
       ' The edited item itself is no duplicate, so confirming its own text passes.
       If liS.Text = curval And liS.Index <> e.Item Then
         MessageBox.Show("Item name must be unique.  Please modify the item name and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
         ' Cancelling drops the proposed text, so the item keeps its old label before editing
         ' restarts.
         e.CancelEdit = True
         li.BeginEdit()
       End If
       ' Set inside the loop, so any edit on a non-empty list marks the form dirty, whether or not
       ' a clash was found.
       IsDirty = True
     Next
   End Sub

#End Region
       
#Region " double click handler "
   ''' <summary>
   ''' Moves the tree down one level, to the child whose text matches a selected list item;
   ''' ShowProperties is reached only when no child matches, because every match exits early.
   ''' </summary>
   Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
     ' With no selection the root is used, so a double-click on the top-level list still resolves
     ' against the root's children.
     If TreeView1.SelectedNode Is Nothing Then
       TreeView1.SelectedNode = TreeView1.Nodes(0)
     End If
     Try
       ' Example: the root is selected and the item "Alpha" is double-clicked, so the root's child
       ' "Alpha" is selected, its attributes load and it is expanded.
       If TreeView1.SelectedNode.FullPath = TreeView1.Nodes(0).FullPath Then
         For Each tnS As TreeNode In TreeView1.Nodes(0).Nodes
           For Each chosen As ListViewItem In ListView1.SelectedItems
             If tnS.Text = chosen.Text Then
               If Not tnS.IsVisible Then
                 tnS.EnsureVisible()
               End If
               TreeView1.SelectedNode = tnS
               expand(chosen.Text)
               LoadAttributes()
               TreeView1.SelectedNode.Expand()
               Exit Sub
             End If
           Next
         Next
       ElseIf TreeView1.SelectedNode.Parent.FullPath = TreeView1.Nodes(0).FullPath Then
         For Each tnS As TreeNode In TreeView1.SelectedNode.Nodes
           For Each chosen As ListViewItem In ListView1.SelectedItems
             If tnS.Text = chosen.Text Then
               If Not tnS.IsVisible Then
                 tnS.EnsureVisible()
               End If
               TreeView1.SelectedNode = tnS
               Exit Sub
             End If
           Next
         Next
       Else
         ' At deeper levels the search is the same as in the branch above, with no attribute
         ' reload or expansion.
         For Each tnS As TreeNode In TreeView1.SelectedNode.Nodes
           For Each chosen As ListViewItem In ListView1.SelectedItems
             If tnS.Text = chosen.Text Then
               If Not tnS.IsVisible Then
                 tnS.EnsureVisible()
               End If
               TreeView1.SelectedNode = tnS
               Exit Sub
             End If
           Next
         Next
       End If
       ShowProperties()
     Catch ex As Exception
       ' Any failure, such as an empty tree when Nodes(0) is read, is reported with this method's
       ' name instead of being thrown to the caller.
       MessageBox.Show([MethodBase].GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
     End Try
   End Sub
#End Region

#Region " tree expansion "
   ''' <summary>
   ''' Selects the first root child with this text; if none matches, the current selection is left
   ''' as it is.
   ''' </summary>
   Private Sub expand(ByVal NodeName As String)
     For Each tnS As TreeNode In TreeView1.Nodes(0).Nodes
       If tnS.Text = NodeName Then
         TreeView1.SelectedNode = tnS
         Exit For
       End If
     Next
   End Sub
#End Region

#Region " check permissions "
   ''' <summary>
   ''' Scans staff rows from every project, so a matching Administrator row in any project grants
   ''' the role.
   ''' </summary>
   Private Function HasAdmin(ByVal username As String) As Boolean
     For Each staffRow As StandingData.TBL_STAFFRow In declares.DalnonoProjects.Standing.TBL_STAFF.Rows
       If staffRow.Id = username And staffRow.Role = "Administrator" Then
         Return True
       End If
     Next
     Return False
   End Function
#End Region

#Region "	MaintainType "
   ''' <summary>
   ''' Order matters: renames run before adds, so a renamed row is found under its new key and is
   ''' not added twice. Deletes run last, so they see the final keys.
   ''' </summary>
   Private Sub MaintainType()
     Dim li As ListViewItem
     Dim folderRow As StandingData.TBL_CHANGE_TYPERow
     ' Pass one matches rows to items by the saved key in Tag. Active is changed only when the
     ' status text disagrees with the stored state, and the inner loop stops at the first matching
     ' item either way.
     For Each folderRow In declares.DalnonoProjects.Standing.TBL_CHANGE_TYPE.Rows
       If folderRow.Project = CurrentProject Then
         Dim oldType As String = folderRow.Type
         Dim oldState As Boolean = folderRow.Active
         For Each li In ListView1.Items
           If CType(li.Tag, String) = oldType Then
             If li.SubItems(1).Text = "Active" And Not oldState Then
               folderRow.Active = True
               Exit For
             ElseIf li.SubItems(1).Text = "Not Active" And oldState Then
               folderRow.Active = False
               Exit For
             End If
             Exit For
           End If
         Next
       End If
     Next
     ' Example: Tag "Bug" and Text "Defect" finds row (project, "Bug") and sets its Type to
     ' "Defect". The Tag then becomes "Defect", so the add pass finds the row and the delete pass
     ' keeps it.
     For Each li In ListView1.Items
       If Not li.Text = CType(li.Tag, String) And Not li.Tag Is Nothing Then
         folderRow = declares.DalnonoProjects.Standing.TBL_CHANGE_TYPE.FindByProjectType(CurrentProject, CType(li.Tag, String))
         If Not folderRow Is Nothing Then
           folderRow.Type = li.Text
           ' Each rename saves the whole table at once, including any Active changes from pass
           ' one.
           daChangeType.Update(declares.DalnonoProjects.Standing.TBL_CHANGE_TYPE)
           li.Tag = li.Text
         End If
       End If
     Next

     Dim value As String
     ' Any item whose text has no row in the current project becomes a new row; its Tag is set so
     ' that later renames can be tracked.
     For Each li In ListView1.Items
       value = li.Text
       folderRow = declares.DalnonoProjects.Standing.TBL_CHANGE_TYPE.FindByProjectType(CurrentProject, value)
       If folderRow Is Nothing Then      'It doesn't exist so add it
         Dim NewStuff As DataRow
         NewStuff = declares.DalnonoProjects.Standing.TBL_CHANGE_TYPE.NewRow
         NewStuff("Project") = CurrentProject
         NewStuff("Type") = value
         If li.SubItems(1).Text = "Active" Then
           NewStuff("Active") = True
         Else
           NewStuff("Active") = False
         End If
         declares.DalnonoProjects.Standing.TBL_CHANGE_TYPE.Rows.Add(NewStuff)
         li.Tag = value
       End If
     Next

     'deletes
     Dim Removed As Boolean = True
     ' A project row whose key matches no item text is marked deleted, so the adapter's Update
     ' removes it from the database.
     For Each folderRow In declares.DalnonoProjects.Standing.TBL_CHANGE_TYPE.Rows
       If folderRow.Project = CurrentProject Then
         value = folderRow.Type
         Removed = True
         For Each li In ListView1.Items
           If value = li.Text Then
             Removed = False
             Exit For
           End If
           Removed = True
         Next
         If Removed Then
           folderRow.Delete()
         End If
       End If
     Next

     ' One Update sends the adds, the deletes and any field edits not yet saved; IsDirty is
     ' cleared even when nothing changed.
     If declares.DalnonoProjects.Standing.HasChanges Then
       daChangeType.Update(declares.DalnonoProjects.Standing.TBL_CHANGE_TYPE)
       ListView1.ArrangeIcons()
     End If
     IsDirty = False
   End Sub
#End Region

#Region "	MaintainUser "
   ''' <summary>
   ''' Follows the same four-pass sync as MaintainType, keyed on staff Id. Columns 1 to 3 hold Name,
   ''' Role and EMail, and column 4 holds the status.
   ''' </summary>
   Private Sub MaintainUser()
     Dim li As ListViewItem
     Dim folderRow As StandingData.TBL_STAFFRow
     Dim value As String
     For Each folderRow In declares.DalnonoProjects.Standing.TBL_STAFF.Rows
       If folderRow.Project = CurrentProject Then
         value = folderRow.Id
         Dim oldState As Boolean = folderRow.Active
         For Each li In ListView1.Items
           If CType(li.Tag, String) = value Then
             ' Name, Role and EMail are copied on every match, unlike Active, which changes only
             ' when its state differs.
             folderRow.Name = li.SubItems(1).Text
             folderRow.Role = li.SubItems(2).Text
             folderRow.EMail = li.SubItems(3).Text
             If li.SubItems(4).Text = "Active" And Not oldState Then
               folderRow.Active = True
               Exit For
             ElseIf li.SubItems(4).Text = "Not Active" And oldState Then
               folderRow.Active = False
               Exit For
             End If
             Exit For
           End If
         Next
       End If
     Next

     ' A rename here changes the staff Id itself, and the row is found by the old Id kept in Tag.
     For Each li In ListView1.Items
       If Not li.Text = CType(li.Tag, String) And Not li.Tag Is Nothing Then
         folderRow = declares.DalnonoProjects.Standing.TBL_STAFF.FindByProjectId(CurrentProject, CType(li.Tag, String))
         If Not folderRow Is Nothing Then
           folderRow.Id = li.Text
           DaStaff.Update(declares.DalnonoProjects.Standing.TBL_STAFF)
           li.Tag = li.Text
         End If
       End If
     Next

     For Each li In ListView1.Items
       value = li.Text
       folderRow = declares.DalnonoProjects.Standing.TBL_STAFF.FindByProjectId(CurrentProject, value)
       If folderRow Is Nothing Then      'It doesn't exist so add it
         Dim NewStuff As DataRow
         NewStuff = declares.DalnonoProjects.Standing.TBL_STAFF.NewRow
         NewStuff("Project") = CurrentProject
         NewStuff("id") = value
         NewStuff("Name") = li.SubItems(1).Text
         NewStuff("Role") = li.SubItems(2).Text
         NewStuff("email") = li.SubItems(3).Text
         If li.SubItems(4).Text = "Active" Then
           NewStuff("Active") = True
         Else
           NewStuff("Active") = False
         End If
         declares.DalnonoProjects.Standing.TBL_STAFF.Rows.Add(NewStuff)
         li.Tag = value
       End If
     Next

     'deletes
     Dim Removed As Boolean
     ' Only rows of the current project are checked, so staff of other projects are left alone.
     For Each folderRow In declares.DalnonoProjects.Standing.TBL_STAFF.Rows
       If folderRow.Project = CurrentProject Then
         value = folderRow.Id
         Removed = True
         For Each li In ListView1.Items
           If value = li.Text Then
             Removed = False
             Exit For
           End If
           Removed = True
         Next
         If Removed Then
           folderRow.Delete()
         End If
       End If
     Next

     If declares.DalnonoProjects.Standing.HasChanges Then
       DaStaff.Update(declares.DalnonoProjects.Standing.TBL_STAFF)
       ListView1.ArrangeIcons()
     End If
     IsDirty = False
   End Sub
#End Region

#Region "	MaintainRelease "
   ''' <summary>
   ''' Follows the same four-pass sync keyed on the release value. Column 1 holds the title and
   ''' column 2 the status.
   ''' </summary>
   Private Sub MaintainRelease()
     Dim li As ListViewItem
     Dim folderRow As StandingData.TBL_RELEASERow
     For Each folderRow In declares.DalnonoProjects.Standing.TBL_RELEASE.Rows
       If folderRow.Project = CurrentProject Then
         Dim oldRelease As String = folderRow.Release
         Dim oldState As Boolean = folderRow.Active
         For Each li In ListView1.Items
           If CType(li.Tag, String) = oldRelease Then
             ' The title is overwritten from the list on every match, even when it has not
             ' changed.
             folderRow.Title = li.SubItems(1).Text
             If li.SubItems(2).Text = "Active" And Not oldState Then
               folderRow.Active = True
               Exit For
             ElseIf li.SubItems(2).Text = "Not Active" And oldState Then
               folderRow.Active = False
               Exit For
             End If
             Exit For
           End If
         Next
       End If
     Next

     For Each li In ListView1.Items
       If Not li.Text = CType(li.Tag, String) And Not li.Tag Is Nothing Then
         folderRow = declares.DalnonoProjects.Standing.TBL_RELEASE.FindByProjectRelease(CurrentProject, CType(li.Tag, String))
         If Not folderRow Is Nothing Then
           folderRow.Release = li.Text
           DaRelease.Update(declares.DalnonoProjects.Standing.TBL_RELEASE)
           li.Tag = li.Text
         End If
       End If
     Next

     Dim value As String
     For Each li In ListView1.Items
       value = li.Text
       folderRow = declares.DalnonoProjects.Standing.TBL_RELEASE.FindByProjectRelease(CurrentProject, value)
       If folderRow Is Nothing Then      'It doesn't exist so add it
         Dim NewStuff As DataRow
         NewStuff = declares.DalnonoProjects.Standing.TBL_RELEASE.NewRow
         NewStuff("Project") = CurrentProject
         NewStuff("Release") = value
         ' A new release with a blank title takes the release text as its title; for example, item
         ' "R5" with an empty title column is stored with Title "R5".
         NewStuff("Title") = IIf(li.SubItems(1).Text = String.Empty, li.Text, li.SubItems(1).Text)
         If li.SubItems(2).Text = "Active" Then
           NewStuff("Active") = True
         Else
           NewStuff("Active") = False
         End If
         declares.DalnonoProjects.Standing.TBL_RELEASE.Rows.Add(NewStuff)
         li.Tag = value
       End If
     Next

     'deletes
     Dim Removed As Boolean
     ' Release rows are deleted when no item text matches their Release value, after renames have
     ' already updated those values.
     For Each folderRow In declares.DalnonoProjects.Standing.TBL_RELEASE.Rows
       If folderRow.Project = CurrentProject Then
         value = folderRow.Release
         Removed = True
         For Each li In ListView1.Items
           If value = li.Text Then
             Removed = False
             Exit For
           End If
           Removed = True
         Next
         If Removed Then
           folderRow.Delete()
         End If
       End If
     Next

     ' Saves only the release table through DaRelease, although HasChanges checks the whole
     ' Standing dataset.
     If declares.DalnonoProjects.Standing.HasChanges Then
       DaRelease.Update(declares.DalnonoProjects.Standing.TBL_RELEASE)
       ListView1.ArrangeIcons()
     End If
     IsDirty = False
   End Sub
#End Region
 End Class
