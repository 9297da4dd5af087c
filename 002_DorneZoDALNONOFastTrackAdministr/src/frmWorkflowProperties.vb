' Edits one workflow state's name and assignee. The caller sets project, type, sequence, state and
' assignee before showing the form, then reads cancel after it closes to learn whether the user
' accepted. Load fills the assignee list and the state box, and any later edit re-enables Accept.
' Leaving the state box checks the name against the other states of the same project and type.
Option Strict On
Option Explicit On 
Imports DorneZo.General.StandingData
Imports System.ComponentModel
#Region "Workflow Properties"

Public Class frmWorkflowProperties

    ''' <summary>
    ''' Stays True unless Accept is clicked, so closing the window any other way also counts as
    ''' cancelled.
    ''' </summary>
    Public cancel As Boolean = True
    Public project As String = String.Empty
    Public type As String = String.Empty
    ''' <summary>
    ''' Identifies the state being edited, so validation never compares it with its own row.
    ''' </summary>
    Public sequence As Integer = 1
    Public state As String = String.Empty
    Public assignee As String = String.Empty

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        cancel = True
        Me.Close()
    End Sub

    Private Sub cmdAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAccept.Click
        cancel = False
        Me.Close()
    End Sub
    Private Sub txtState_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtState.Validating
        Dim st As TBL_STATUSRow
        Try
            With DalnonoProjects.standing.TBL_STATUS
                ' LikeValue escapes the names, so only rows whose project and type equal these
                ' values exactly are matched.
                For Each st In .Select("project like '" & LikeValue(project) & "' and type like '" & LikeValue(type) & "'")
                    If sequence <> st.Sequence And txtState.Text = st.Status Then
                        MessageBox.Show("State value already exists in the workflow.  Please enter a unique state.", _
                         Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        e.Cancel = True
                        ' On a duplicate, the box is restored to the original state, and focus
                        ' stays there because e.Cancel is set.
                        txtState.Text = state
                        Exit Sub
                    End If
                Next
            End With
        Catch er As Exception
            MessageBox.Show("EditState.StateValidate: " & er.Message, _
                               Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmWorkflowProperties_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call DalnonoLib.SelectHelpNameSpace("cms.chm", hlpcmw, Application.StartupPath, IsoName)
        Dim staff As TBL_STAFFRow
        Dim id As String = String.Empty
        Try
            ' The blank first entry lets the state have no assignee.
            comboAssignee.Items.Add(String.Empty)
            For Each staff In DalnonoProjects.standing.TBL_STAFF.Select("project like '" & LikeValue(project) & "' or project like 'Default'")
                id = staff.Id
                ' A staff id can appear under both the project and Default, so ids already listed
                ' are skipped.
                If comboAssignee.FindStringExact(id) = -1 Then
                    comboAssignee.Items.Add(staff.Id)
                End If
            Next
            comboAssignee.Text = assignee
            txtState.Text = state
            ' Setting txtState.Text above fires TextChanged, which enables Accept, so it must be
            ' disabled after the fields are filled.
            cmdAccept.Enabled = False
        Catch DbEx As Exception
            MessageBox.Show("EditState.Load: " & DbEx.Message, _
                               Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtState_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtState.TextChanged
        cmdAccept.Enabled = True
    End Sub

    Private Sub comboAssignee_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboAssignee.SelectedIndexChanged
        cmdAccept.Enabled = True
    End Sub

    Private Sub txtAutoPrompt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAutoPrompt.TextChanged
        cmdAccept.Enabled = True
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ' The F1 key is handled by the help provider set up in Load.
        SendKeys.Send("{F1}")
    End Sub
End Class

#End Region
