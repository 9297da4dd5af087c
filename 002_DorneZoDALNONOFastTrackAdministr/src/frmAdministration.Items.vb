' Adds, deletes and toggles rows in ListView1 for whichever list CurrentView names, and
' CurrentView also decides each new row's column layout and which rows are protected. Every change
' sets IsDirty and calls SaveStatus(False), so the status bar reads pending until some caller
' passes True. In the "Project" view, the row whose text is "Default" is refused for deletion and
' deactivation.
Option Strict Off
Option Explicit On
Partial Public Class frmAdministration

#Region " Private Methods "

    Private Sub ItemNew()
        Dim objItem As ListViewItem

        Try
            ' The new row's text comes from GetName for the current view and becomes the first
            ' column, so every later SubItems.Add fills the next column in order.
            objItem = ListView1.Items.Add(GetName(CurrentView))

            ' Each layout ends with "Not Active", so new rows start inactive. User rows add a copy
            ' of the name, the role "User" and a blank column, and Release rows add only the name
            ' copy.
            Select Case CurrentView
                Case "User"
                    objItem.SubItems.Add(objItem.Text)
                    objItem.SubItems.Add("User")
                    objItem.SubItems.Add(String.Empty)
                    objItem.SubItems.Add("Not Active")
                Case "Release"
                    objItem.SubItems.Add(objItem.Text)
                    objItem.SubItems.Add("Not Active")
                Case Else
                    objItem.SubItems.Add("Not Active")
            End Select

            ' When the tree's root node is selected, the new row gets the "Project" icon instead
            ' of the icon for CurrentView.
            If TreeView1.SelectedNode.FullPath = TreeView1.Nodes(0).FullPath Then
                SetIcon(objItem, "Project", 1)
            Else
                SetIcon(objItem, CurrentView, 1)
            End If

            IsDirty = True
            SaveStatus(False)

            ' Opens the label for editing right away, so the user can replace the generated name.
            objItem.BeginEdit()
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ItemDelete()
        Dim objItem As ListViewItem
        ' Starts at 1 so that when no row is deleted, the reselection below picks row 0.
        Dim intIndex As Integer = 1

        Try
            Select Case CurrentView
                Case "Project"
                    If ListView1.SelectedItems.Count > 0 Then
                        For Each objItem In ListView1.SelectedItems
                            If objItem.Text = "Default" Then
                                MessageBox.Show("Default project may not be deleted.  Please select another project and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Else
                                intIndex = objItem.Index
                                objItem.Remove()
                                SaveStatus(False)
                                IsDirty = True
                            End If
                        Next
                    End If
                Case Else
                    If ListView1.SelectedItems.Count > 0 Then
                        For Each objItem In ListView1.SelectedItems
                            intIndex = objItem.Index
                            objItem.Remove()
                            SaveStatus(False)
                            IsDirty = True
                        Next
                    End If
            End Select

            ' Reselects the row above the last one deleted; for example, deleting index 3 selects
            ' index 2, and deleting index 0 selects the row that moved into index 0.
            If ListView1.Items.Count > 0 Then
                If intIndex > 0 Then
                    ListView1.Items(intIndex - 1).Selected = True
                Else
                    ListView1.Items(intIndex).Selected = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ItemToggleStatus()
        Dim objItem As ListViewItem
        Try
            For Each objItem In ListView1.SelectedItems
                ' This uses the same "Default" text check as deletion, in the project list only.
                ' DoToggle flips each other selected item.
                If objItem.Text = "Default" And CurrentView = "Project" Then
                    MessageBox.Show("Default project may not be set to Not Active.  Please select another project and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    IsDirty = True
                    SaveStatus(False)
                    DoToggle(objItem)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' True shows the saved message and False shows the pending one; this file only ever passes
    ''' False.
    ''' </summary>
    Private Sub SaveStatus(ByVal flag As Boolean)
        If flag Then
            stbStatus.Text = "Update(s) Saved"
        Else
            stbStatus.Text = "Update(s) Pending"
        End If
    End Sub

#End Region


End Class
