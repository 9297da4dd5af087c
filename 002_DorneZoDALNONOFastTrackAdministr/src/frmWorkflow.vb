' Edits the ordered list of workflow states for the project and type shown in txtProject and
' txtType, and writes it back to the shared TBL_STATUS table. Load fills the list from TBL_STATUS,
' with one row per state holding the sequence, status, assignee and prompt. If the list comes up
' empty, Load seeds it with Raised and Closed. The New, Edit, Delete, Up and Down actions change
' only the ListView, set HasChanges and enable Accept. SaveWorkflow checks that status names are
' unique and renumbers the list. It then deletes this project and type's stored rows and inserts
' the list as new rows, inside one transaction. Cancel and exit ask whether to save or revert
' before the form closes.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Public Class frmWorkflow

    Private IsProjectLoading As Boolean = True
    Private IsTypeLoading As Boolean = True
    Public Saved As Boolean = True
    ''' <summary>
    ''' Set by list edits and cleared by a completed save or by No to Cancel's prompt. ExitForm
    ''' prompts only when this is set, while Cancel and double-click check cmdAccept.Enabled.
    ''' </summary>
    Private HasChanges As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Yes saves and No reverts TBL_STATUS. Close sits in Finally, so the form closes in every
    ''' case, including when the save is refused by validation or fails.
    ''' </summary>
    Private Sub ExitForm()
        Try
            If HasChanges Then
                Select Case MessageBox.Show("Do you want to save changes?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                    Case DialogResult.Yes
                        'Try to save workflow
                        Me.SaveWorkflow()
                    Case DialogResult.No
                        'Dont save, but reset any changes that might have occured to the workflow
                        Me.Rejectchanges()
                    Case Else
                End Select
            End If

        Catch ex As Exception
            MessageBox.Show("MaintainWorkflow.ExitForm: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Opens the properties dialog for the current project and type, then appends the entered state
    ''' at the end of the list. Nothing is written to the database until a save.
    ''' </summary>
    Private Sub NewState()
        Dim lvi As ListViewItem
        Dim newprop As New frmWorkflowProperties
        Dim nextseq As Integer = 1

        Try
            newprop.project = Me.txtProject.Text
            newprop.type = Me.txtType.Text
            newprop.ShowDialog()
            If newprop.cancel Then Return
            ' The sequence is computed only after the dialog closes, so a cancelled dialog never
            ' consumes a number.
            nextseq = GetNextSequence()
            With newprop
                ' The sequence is zero-padded, so 7 becomes "007". Text order then matches numeric
                ' order for values up to 999.
                lvi = ListView1.Items.Add(Format(nextseq, "000"))
                lvi.SubItems.Add(.txtState.Text)
                lvi.SubItems.Add(.comboAssignee.Text)
                lvi.SubItems.Add(.txtAutoPrompt.Text)
            End With
            HasChanges = True
        Catch ex As Exception
            MessageBox.Show("MaintainWorkflow.NewState: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            newprop.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Returns one more than the highest sequence text in the list, with a floor of 1. For "001",
    ''' "002" and "005" the result is 6, and for an empty list it is 2. After an error it shows the
    ''' message and returns 0, the Integer default.
    ''' </summary>
    Private Function GetNextSequence() As Integer
        Dim liv As ListViewItem
        Dim maxseq As Integer = 1
        Dim ex As Exception

        Try
            For Each liv In ListView1.Items
                If Convert.ToInt16(liv.Text) > maxseq Then
                    maxseq = Convert.ToInt16(liv.Text)
                End If
            Next
            Return maxseq + 1
        Catch ex
            MessageBox.Show("MaintainWorkflow.GetNextSequence: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Private Sub frmWorkflow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ex As Exception
        Try
            ' Sets up help on hlpcmw, which cmdHelp relies on when it sends F1.
            declares.DalnonoLib.SelectHelpNameSpace("cms.chm", hlpcmw, Application.StartupPath, declares.IsoName)
            ' Accept starts disabled, so the form opens with nothing to save unless LoadWorkflow
            ' seeds a default list.
            Me.cmdAccept.Enabled = False
            Me.cmdCancel.Enabled = True

            ' The connection string must be set before the adapter fills DataSet11.
            Me.OleDbConnection1.ConnectionString = declares.UserProfile.Connection
            OleDbDataAdapter1.Fill(DataSet11)
            LoadWorkflow()
        Catch ex
            MessageBox.Show("MaintainWorkflow.Load: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Column 0 holds the sequence as the item text, and columns 1 to 3 hold status, assignee and
    ''' prompt. The other methods in this form index SubItems by these positions.
    ''' </summary>
    Private Sub LoadWorkflow()
        Dim lvi As ListViewItem
        Dim ex As Exception
        Try
            Dim s() As Data.DataRow
            Dim r As DorneZo.General.StandingData.TBL_STATUSRow
            ' Quotes are doubled so a name containing ' stays inside the filter literal, and [, *
            ' and % are bracketed so LIKE matches the whole value as written.
            s = declares.DalnonoProjects.standing.TBL_STATUS.Select("project like '" & LikeValue(Me.txtProject.Text) & "' and type like '" & LikeValue(Me.txtType.Text) & "'")
            For Each row As Data.DataRow In s
                r = row
                lvi = ListView1.Items.Add(Format(r.Sequence, "000"))
                lvi.SubItems.Add(r.Status)
                lvi.SubItems.Add(r.Assignee)
                lvi.SubItems.Add(r.Prompt)
            Next
            ' With no stored rows for this project and type, the list is seeded with 001 Raised
            ' and 002 Closed.
            If ListView1.Items.Count = 0 Then
                lvi = ListView1.Items.Add(Format(1, "000"))
                lvi.SubItems.Add("Raised")
                lvi.SubItems.Add(String.Empty)
                lvi.SubItems.Add(String.Empty)
                lvi = ListView1.Items.Add(Format(2, "000"))
                lvi.SubItems.Add("Closed")
                lvi.SubItems.Add(String.Empty)
                lvi.SubItems.Add(String.Empty)
                ' Accept is enabled so the seeded default can be saved as it stands.
                Me.cmdAccept.Enabled = True
            End If
        Catch ex
            MessageBox.Show("MaintainWorkflow.LoadWorkfow: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Edits the first selected state in the dialog. With no selection, SelectedItems(0) throws and
    ''' the Catch shows the message.
    ''' </summary>
    Private Sub EditState()
        Dim newprop As New frmWorkflowProperties
        Try
            ' As on a double-click, pending edits are saved first, so the stored rows match the
            ' sequence handed to the dialog.
            If cmdAccept.Enabled Then SaveWorkflow()
            With newprop
                .state = ListView1.SelectedItems(0).SubItems(1).Text
                .assignee = ListView1.SelectedItems(0).SubItems(2).Text
                .txtAutoPrompt.Text = ListView1.SelectedItems(0).SubItems(3).Text
                .project = Me.txtProject.Text
                .type = Me.txtType.Text
                ' SaveWorkflow above may have renumbered the list, so the sequence is read from
                ' the item text only after that save.
                .sequence = Convert.ToInt32(ListView1.SelectedItems(0).Text)
                .ShowDialog()
                If .cancel Then Return
                ListView1.SelectedItems(0).SubItems(1).Text = newprop.txtState.Text
                ListView1.SelectedItems(0).SubItems(2).Text = newprop.comboAssignee.Text
                ListView1.SelectedItems(0).SubItems(3).Text = newprop.txtAutoPrompt.Text
                HasChanges = True
            End With
        Catch ex As Exception
            MessageBox.Show("MaintainWorkflow.EditState: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            newprop.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Swaps the sequence texts of the selected item and the one above it, then sorts, so the
    ''' selected state moves up one place. The first item is left where it is.
    ''' </summary>
    Private Sub MoveUp()
        Try
            If ListView1.SelectedItems.Count <= 0 Then Return
            Dim index As Integer = ListView1.SelectedItems(0).Index
            If index <= 0 Then Return
            Dim index1 As Integer = index - 1
            Dim seq As Integer, seq1 As Integer
            seq = Convert.ToInt16(ListView1.Items(index).Text)
            seq1 = Convert.ToInt16(ListView1.Items(index1).Text)
            ' For example, if the selected item has "003" and the one above has "002", they become
            ' "002" and "003".
            ListView1.Items(index1).Text = Format(seq, "000")
            ListView1.Items(index).Text = Format(seq1, "000")
            ' The ListView's own sort setting reorders the items by their swapped texts. The zero
            ' padding keeps this text order the same as numeric order.
            ListView1.Sort()
            Me.cmdAccept.Enabled = True
            HasChanges = True
        Catch ex As Exception
            MessageBox.Show("MaintainWorkflow.MoveUp: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub MoveDown()
        Try
            If ListView1.SelectedItems.Count <= 0 Then Return
            Dim seq As Integer, seq1 As Integer
            Dim index As Integer = ListView1.SelectedItems(0).Index
            ' The last item cannot move down, so the method returns before any index past the end
            ' is read.
            If index >= ListView1.Items.Count - 1 Then Return
            Dim index1 As Integer = index + 1
            seq = Convert.ToInt16(ListView1.Items(index).Text)
            seq1 = Convert.ToInt16((ListView1.Items(index1)).Text)
            ListView1.Items(index1).Text = Format(seq, "000")
            ListView1.Items(index).Text = Format(seq1, "000")
            ListView1.Sort()
            Me.cmdAccept.Enabled = True
            HasChanges = True
        Catch ex As Exception
            MessageBox.Show("MaintainWorkflow.MoveDown: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Validates and renumbers the list, removes every stored row for this project and type, then
    ''' inserts the list as new rows. A failed validation leaves the table untouched, and so does
    ''' a failed commit: both commits run in one transaction.
    ''' </summary>
    Private Sub SaveWorkflow()
        Dim lvi As ListViewItem
        Dim row As Data.DataRow
        Dim ex As Exception
        ' The adapter's insert connection is used, so the transaction started on it covers the
        ' commands the adapter runs.
        Dim cn As Data.Common.DbConnection = declares.DaWorkflow.InsertCommand.Connection
        Dim tx As Data.Common.DbTransaction = Nothing
        Try
            'Validate
            If Not validatestates() Then Exit Sub
            cn.Open()
            tx = cn.BeginTransaction()
            ' Both commands join the transaction, so the deletes and the inserts commit or roll
            ' back together.
            declares.DaWorkflow.DeleteCommand.Transaction = tx
            declares.DaWorkflow.InsertCommand.Transaction = tx
            'Wipe Project/Types ready to be re-inserted
            For Each r As DorneZo.General.StandingData.TBL_STATUSRow In _
            declares.DalnonoProjects.standing.TBL_STATUS.Select("project like '" & LikeValue(Me.txtProject.Text) & "' and type like '" & LikeValue(Me.txtType.Text) & "'")
                r.Delete()
            Next
            ' The first commit sends the deletions to the database. The second commit below then
            ' sends the inserts.
            Me.CommitChanges()
            'Insert new workflow
            For Each lvi In Me.ListView1.Items
                row = declares.DalnonoProjects.standing.TBL_STATUS.NewRow
                row.Item("Project") = Me.txtProject.Text
                row.Item("Type") = Me.txtType.Text
                ' validatestates has already renumbered the list, so the stored sequences run 1,
                ' 2, 3 and so on in display order.
                row.Item("Sequence") = Convert.ToInt32(lvi.Text)
                row.Item("Status") = lvi.SubItems(1).Text
                row.Item("Assignee") = lvi.SubItems(2).Text
                row.Item("Prompt") = lvi.SubItems(3).Text
                declares.DalnonoProjects.standing.TBL_STATUS.Rows.Add(row)
            Next
            Me.CommitChanges()
            ' The transaction is committed only after both updates succeed. HasChanges is cleared
            ' only on that path.
            tx.Commit()
            HasChanges = False
        Catch ex
            If Not tx Is Nothing Then
                ' The stored rows are kept; the table is read again, since the first commit
                ' accepted its deletions.
                tx.Rollback()
                declares.DalnonoProjects.standing.TBL_STATUS.Clear()
                declares.DaWorkflow.Fill(declares.DalnonoProjects.standing.TBL_STATUS)
            End If
            MessageBox.Show("MaintainWorkflow.SaveWorkflow: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The transaction references are cleared, so later adapter calls do not use a finished
            ' transaction. Close also runs when validation exits before Open, and closing a
            ' connection that is not open raises no error.
            declares.DaWorkflow.DeleteCommand.Transaction = Nothing
            declares.DaWorkflow.InsertCommand.Transaction = Nothing
            cn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Compares every status with every other item's status. For example, "001 Open" with "003
    ''' Open" shows the message and returns False, so nothing is saved. After an error it returns
    ''' False, the Boolean default.
    ''' </summary>
    Private Function validatestates() As Boolean
        Dim data As String = String.Empty
        Dim key As String = String.Empty
        Dim lvi As ListViewItem
        Dim lvi1 As ListViewItem
        Try
            For Each lvi In Me.ListView1.Items
                key = lvi.Text
                data = lvi.SubItems(1).Text
                For Each lvi1 In Me.ListView1.Items
                    If lvi1.Text <> key And lvi1.SubItems(1).Text = data Then
                        MessageBox.Show("Workflow states should be unique. " + data + " exists more than once in this workflow.  Please correct and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return False
                    End If
                Next
            Next
            ' Renumbering happens only after the check passes, so a refused save leaves the
            ' displayed sequences as they were.
            SequenceWorkflow()
            Return True
        Catch ex As Exception
            MessageBox.Show("MaintainWorkflow.ValidateState: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Update sends every pending change in TBL_STATUS, not just this project's rows, and only when
    ''' the standing dataset reports changes. A successful send disables Accept.
    ''' </summary>
    Private Sub CommitChanges()
        Try
            If declares.DalnonoProjects.standing.HasChanges Then
                If Not declares.DalnonoProjects.standing.HasErrors Then
                    declares.DaWorkflow.Update(declares.DalnonoProjects.standing.TBL_STATUS)
                    Me.cmdAccept.Enabled = False
                Else
                    ' If the dataset has errors, TBL_STATUS's pending changes are discarded
                    ' instead of sent. No exception is raised here, so the calling save carries
                    ' on.
                    declares.DalnonoProjects.standing.TBL_STATUS.RejectChanges()
                    MessageBox.Show("Status table has errors.  Commit changes being aborted.", Application.ProductName, MessageBoxButtons.OK)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("MaintainWorkflow.CommitChanges: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' The save that called this stops here and rolls back.
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Reverts the pending edits in TBL_STATUS. The ListView itself is not reloaded.
    ''' </summary>
    Private Sub Rejectchanges()
        Try
            If declares.DalnonoProjects.standing.HasChanges Then
                declares.DalnonoProjects.standing.TBL_STATUS.RejectChanges()
            End If
        Catch ex As Exception
            MessageBox.Show("MaintainWorkflow.RejectChanges: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Removes every selected item, then selects a neighbour of the last removed position and
    ''' renumbers the list.
    ''' </summary>
    Private Sub DeleteState()
        Dim index As Integer
        Dim i As ListViewItem
        Try
            If ListView1.SelectedItems.Count > 0 Then
                For Each i In ListView1.SelectedItems
                    index = i.Index
                    i.Remove()
                    HasChanges = True
                Next
            End If

            ' The item before the last removed position gets the selection. For example, removing
            ' index 3 selects index 2, and removing index 0 selects the new first item. With no
            ' selection, index stays 0 and the first item is selected.
            If ListView1.Items.Count > 0 Then
                If index > 0 Then
                    ListView1.Items(index - 1).Selected = True
                Else
                    ListView1.Items(index).Selected = True
                End If
            End If
            ' Renumbering closes the gap the removal left, so "001", "003" becomes "001", "002".
            SequenceWorkflow()
        Catch ex As Exception
            MessageBox.Show("MaintainWorkflow.SaveState: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Rewrites every item's text with its position in display order. For example, "001", "004",
    ''' "007" becomes "001", "002", "003".
    ''' </summary>
    Private Sub SequenceWorkflow()
        Dim lvi As ListViewItem
        Dim ex As Exception
        Try
            Dim i As Integer = 1
            For Each lvi In Me.ListView1.Items
                lvi.Text = Format(i, "000")
                i += 1
            Next
        Catch ex
            MessageBox.Show("MaintainWorkflow.SequenceWorkflow: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Pending edits are saved first, as in EditState. Then one dialog opens for each selected
    ''' item, one after another, and each accepted dialog writes back to its own item.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        Dim Lvi As ListViewItem
        Dim p As frmWorkflowProperties
        Dim ex As Exception
        Try
            If ListView1.SelectedItems.Count > 0 Then
                If cmdAccept.Enabled Then SaveWorkflow()
                For Each Lvi In ListView1.SelectedItems
                    p = New frmWorkflowProperties
                    p.txtState.Text = Lvi.SubItems(1).Text
                    p.assignee = Lvi.SubItems(2).Text
                    p.txtAutoPrompt.Text = Lvi.SubItems(3).Text
                    p.project = Me.txtProject.Text
                    p.type = Me.txtType.Text
                    p.state = Lvi.SubItems(1).Text
                    ' SubItems(0) is the item text, so this sequence reflects the numbering after
                    ' the save above.
                    p.sequence = Convert.ToInt32(Lvi.SubItems(0).Text)
                    p.ShowDialog()
                    If Not p.cancel Then
                        Lvi.SubItems(1).Text = p.txtState.Text
                        Lvi.SubItems(2).Text = p.comboAssignee.Text
                        Lvi.SubItems(3).Text = p.txtAutoPrompt.Text
                        HasChanges = True
                        Me.cmdAccept.Enabled = True
                    End If
                    p.Dispose()
                Next
            End If
        Catch ex
            MessageBox.Show("MaintainWorkflow.DoubleClick: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub MenuUp_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MoveUp()
    End Sub
    Private Sub MenuDown_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MoveDown()
    End Sub
    Private Sub MenuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ExitForm()
    End Sub
    Private Sub MenuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuNew.Click
        Try
            NewState()
            ' Accept is enabled after the dialog closes, whichever button closed it.
            Me.cmdAccept.Enabled = True
        Catch ex As Exception
            MessageBox.Show("MaintainWorkflow.New: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub MenuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuEdit.Click
        Try
            EditState()
            Me.cmdAccept.Enabled = True
        Catch ex As Exception
            MessageBox.Show("MaintainWorkflow.Edit: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub MenuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDelete.Click
        Try
            DeleteState()
            Me.cmdAccept.Enabled = True
        Catch ex As Exception
            MessageBox.Show("MaintainWorkflow.Delete: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAccept.Click
        Try
            SaveWorkflow()
            ' Stays enabled when the save was refused, since nothing was saved.
            Me.cmdAccept.Enabled = HasChanges
        Catch ex As Exception
            MessageBox.Show("MaintainWorkflow.Accept: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Dim ex As Exception
        Try
            ' The prompt here depends on cmdAccept.Enabled, not HasChanges. If Yes leads to a save
            ' that validation refuses, HasChanges stays set, and ExitForm asks again.
            If Me.cmdAccept.Enabled Then
                Select Case MessageBox.Show("Do you want to save changes?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                    Case DialogResult.Yes
                        'Try to save workflow
                        Me.SaveWorkflow()
                    Case Else
                        ' No: ExitForm does not ask again.
                        HasChanges = False
                End Select
            End If
        Catch ex
            MessageBox.Show("MaintainWorkflow.Cancel: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.ExitForm()
        End Try
    End Sub
    Private Sub MenuUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuUp.Click
        Me.MoveUp()
    End Sub
    Private Sub MenuDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDown.Click
        Me.MoveDown()
    End Sub
    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ' Simulates the F1 key, so the help set up in Load is shown just as if F1 had been
        ' pressed.
        SendKeys.Send("{F1}")
    End Sub

End Class
