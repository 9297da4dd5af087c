''' <summary>
''' Dialog that collects a new assignee and a comment for a reassignment request, handing the
''' outcome back through the public comment and cancel fields, which the caller reads after the form
''' closes. The constructor stores the flags and fills the assignee list from the staff table. Load
''' then decides whether the assignee may change and leaves Accept disabled. Edits to the comment or
''' a new list selection go through ValidateForm and SetError, which enable Accept unless a
''' mandatory comment is blank. Accept builds the comment text and clears cancel; Cancel either
''' discards the input or, on Yes, reuses Accept, and both close the form.
''' </summary>
Public Class frmAssign
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Filled by Accept, or by Cancel answered Yes; cleared to empty when Cancel discards the
    ''' input.
    ''' </summary>
    Public comment As String = String.Empty
    ''' <summary>
    ''' Starts True, so closing the form any other way reports a cancel; only the Accept paths set
    ''' it False.
    ''' </summary>
    Public cancel As Boolean = True
    Dim _mandatorycomment As Boolean = False
    Dim _prompt As String = String.Empty
    Dim _autoassign As Boolean = False
    Dim _project As String = String.Empty

    ''' <summary>
    ''' Flags are stored before InitializeComponent and Localize; the prompt is written after
    ''' Localize because Localize puts its own fixed text into the same header label.
    ''' </summary>
    Public Sub New(ByVal Project As String, ByVal assignee As String, ByVal MandatoryComment As Boolean, ByVal AutoAssign As Boolean, ByVal Prompt As String)
        MyBase.New()
        _mandatorycomment = MandatoryComment
        _project = Project
        _prompt = Prompt
        _autoassign = AutoAssign
        InitializeComponent()
        Localize()
        lbl_Header_2.Text = _prompt
        ComboAssignee.Items.Clear()
        Dim row As DataRow
        Dim StaffRow As DorneZo.General.StandingData.TBL_STAFFRow
        ' DataTable.Select filter that merges the project's staff with the Default set; single
        ' quotes are doubled so the literal stays intact, e.g. Q'A gives Project = 'Q''A' or
        ' Project = 'Default'.
        For Each row In declares.DALNONOProj.standing.TBL_STAFF.Select("Project = '" & Replace(Project, "'", "''") & "' or Project = 'Default'")
            StaffRow = CType(row, DorneZo.General.StandingData.TBL_STAFFRow)
            If StaffRow.Active Then
                ' An Id found in both sets would otherwise be listed twice, so an Id is added only
                ' if no exact match exists yet; inactive staff are skipped.
                If Not Me.ComboAssignee.FindStringExact(StaffRow.Id) >= 0 Then
                    Me.ComboAssignee.Items.Add(StaffRow.Id)
                End If
            End If
        Next
        Me.ComboAssignee.Text = assignee
        ' Both branches disable the list here; Load sets its final enabled state from _autoassign.
        If _autoassign Then
            Me.ComboAssignee.Enabled = False
        Else
            Me.ComboAssignee.Enabled = False
        End If
        ' Selects help from cms.chm in the application folder using declares.IsoName;
        ' cmdHelp_Click relies on this by sending F1.
        declares.DalnonoLib.SelectHelpNameSpace("cms.chm", help, Application.StartupPath, declares.IsoName)
    End Sub

    Private Sub cmdAccept_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAccept.Click
        Dim ex As Exception
        Try
            ' For new assignee ops1 and comment Busy the result is five lines: the action, the
            ' current date and time, the login name as current assignee, New Assignee: ops1, then
            ' Busy.
            comment = "Action:  Request Assignement" & vbCrLf
            comment = comment & "Date: " & Now.ToString & vbCrLf
            comment = comment & "Current Assignee: " & Environment.UserName & vbCrLf
            comment = comment & "New Assignee: " & Me.ComboAssignee.Text & vbCrLf
            comment = comment & Me.TextComment.Text
            ' Cleared only after the whole text is built, so an exception leaves cancel unchanged;
            ' the Finally closes the form either way.
            cancel = False
        Catch ex
            MessageBox.Show("FrmAssign.Accept: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Close()
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Dim ex As Exception
        Dim selectanswer As Integer = MsgBoxResult.Ok
        Try
            ' Accept is enabled only when the input passes validation, so only then is there
            ' anything to offer saving.
            If cmdAccept.Enabled Then
                selectanswer = MessageBox.Show("Do you want to save changes?", _
                                 Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If selectanswer = MsgBoxResult.No Then
                    comment = String.Empty
                    cancel = True
                    ' Exit Sub still runs the Finally block, so the form closes on both answers.
                    Exit Sub
                Else
                    ' Yes builds the comment as Accept does.
                    cmdAccept_Click(sender, e)
                    ' Set after the Accept handler has already closed the form, so the outcome
                    ' reads as accepted; the Finally then calls Close again.
                    cancel = False
                End If
            Else
                ' With Accept disabled there is no valid input to keep, so the result is discarded
                ' without asking.
                comment = String.Empty
                cancel = True
            End If
        Catch ex
            MessageBox.Show("FrmAssign.CancelClick: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Close()
        End Try
    End Sub

    Private Sub Localize()
        Dim ex As Exception
        Try
            Me.Text = "Request Assignment Form"
            Me.lblAssignee.Text = "New Assignee"
            Me.lblAssignmentMessage.Text = "Comment"
            Me.cmdCancel.Text = declares.ResTxt.GetString("cmdcancel")
            Me.cmdAccept.Text = declares.ResTxt.GetString("cmdaccept")
            Me.ToolTip1.SetToolTip(cmdCancel, declares.ResTxt.GetString("0084"))
            Me.ToolTip1.SetToolTip(cmdAccept, declares.ResTxt.GetString("0085"))

            ' Replaced by the constructor's prompt as soon as Localize returns.
            Me.lbl_Header_2.Text = "Select the new assignee and provide a comment to explain why the you have reassigned the request."


        Catch ex
            MessageBox.Show("FrmAssign.Localize: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub TextComment_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextComment.TextChanged
        Dim ex As Exception
        Try
            ValidateForm()
            ' Repeats, for a mandatory comment, the blank check that ValidateForm has just
            ' applied, so whitespace-only text keeps Accept off.
            If _mandatorycomment Then
                If Me.TextComment.Text.Trim = String.Empty Then
                    Me.cmdAccept.Enabled = False
                Else
                    Me.cmdAccept.Enabled = True
                End If
            End If
        Catch ex
            MessageBox.Show("FrmAssign.TextCommentChange: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        SendKeys.Send("{F1}")
    End Sub

    ''' <summary>
    ''' Shared by double-click and the menu item. The text goes through a local variable to
    ''' EditDescription and the local is written back, so the box changes only if that call alters
    ''' the variable passed in.
    ''' </summary>
    Private Sub TextComment_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextComment.DoubleClick, MenuEditComment.Click
        Dim Ex As Exception
        Dim commentText As String = String.Empty
        Try
            commentText = Me.TextComment.Text
            declares.DalnonoLib.EditDescription(commentText)
            Me.TextComment.Text = commentText
        Catch Ex
            MessageBox.Show("FrmAssign.TextCommentClick: " & Ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' When no comment is required, picking from the list is what first enables Accept, since Load
    ''' leaves it disabled.
    ''' </summary>
    Private Sub ComboAssignee_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboAssignee.SelectedIndexChanged
        ValidateForm()
    End Sub
    Private Sub ValidateForm()
        Dim ex As Exception
        Try
            ' And evaluates both sides, so the trim runs even when no comment is required.
            ' Example: mandatory with text '   ' trims to empty and disables Accept, while a
            ' non-mandatory comment always enables it.
            If _mandatorycomment And Me.TextComment.Text.Trim = String.Empty Then
                SetError(True)
            Else
                SetError(False)
            End If
        Catch ex
            MessageBox.Show("FrmAssign.ValidateForm: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmAssign_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ex As Exception
        Try
            ValidateForm()
            cmdCancel.Enabled = True
            ' A fixed assignee locks the list and shows the reason as an error icon beside its
            ' label.
            If _autoassign Then
                Me.ComboAssignee.Enabled = False
                ErrorProvider1.SetError(lblAssignee, "You may not alter the assignee.")
                ErrorProvider1.SetIconAlignment(lblAssignee, ErrorIconAlignment.MiddleRight)
            Else
                ErrorProvider1.SetError(lblAssignee, String.Empty)
                Me.ComboAssignee.Enabled = True
            End If
            ' Runs after ValidateForm and overrides any enable from SetError(False), so Accept
            ' stays off until the comment is edited or an assignee is picked.
            cmdAccept.Enabled = False
        Catch ex
            MessageBox.Show("FrmAssign.Load: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub SetError(ByVal state As Boolean)
        Dim ex As Exception
        Try
            ' True marks the comment label and Accept with error icons and disables Accept; False
            ' clears both messages and enables Accept.
            If state Then
                ErrorProvider1.SetError(lblAssignmentMessage, "Providing a comment is mandatory")
                ErrorProvider1.SetIconAlignment(lblAssignmentMessage, ErrorIconAlignment.MiddleRight)
                ErrorProvider1.SetError(cmdAccept, "Please provide a comment to enable this command.")
                ErrorProvider1.SetIconAlignment(cmdAccept, ErrorIconAlignment.MiddleLeft)
                Me.cmdAccept.Enabled = False
            Else
                ErrorProvider1.SetError(lblAssignmentMessage, String.Empty)
                ErrorProvider1.SetIconAlignment(lblAssignee, ErrorIconAlignment.MiddleRight)
                ErrorProvider1.SetError(cmdAccept, String.Empty)
                ErrorProvider1.SetIconAlignment(cmdAccept, ErrorIconAlignment.MiddleLeft)
                Me.cmdAccept.Enabled = True

            End If
        Catch ex
            MessageBox.Show("FrmAssign.SetError: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
