Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Windows.Forms

Public Class frmFind

    Dim sqlcon As New SqlClient.SqlConnection
    Dim oledbcon As New OleDbConnection

    ''' <summary>
    ''' localize must run after InitializeComponent because it sets texts and tooltips on the
    ''' controls created there.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        localize()

        'Select the correct Help Namespace and set current Help File
        Call DalnonoLib.SelectHelpNameSpace("cms.chm", Me.dalnonoHelp, Application.StartupPath, IsoName)

    End Sub

    Private Sub UpdateDisplay()
        Try

            Dim cmd As New OleDbCommand 'This will be our Command object
            Dim filter_Spec As String
            Dim filter_User As String
            Dim filter_Comment As String
            Dim filter_Label As String
            ' An empty box becomes "%", which matches every non-NULL value; an empty comment or label
            ' box also lets through a version that has none (NULL). Otherwise the text is wrapped for
            ' a substring match, so "main" gives "%main%". A % or _ typed by the user also acts as a
            ' wildcard.
            filter_Spec = IIf(txtSpec.Text = String.Empty, "%", "%" & txtSpec.Text & "%")
            filter_User = IIf(txtUser.Text = String.Empty, "%", "%" & txtUser.Text & "%")
            filter_Comment = IIf(txtComment.Text = String.Empty, "%", "%" & txtComment.Text & "%")
            filter_Label = IIf(txtLabel.Text = String.Empty, "%", "%" & txtLabel.Text & "%")

            ' The connection string is read on every search, so a changed profile connection takes
            ' effect on the next Find.
            Me.oledbcon.ConnectionString = UserProfile.Connection

            cmd.CommandText = "select * from tbl_log where spec like ? and (comment like ? or ? = '%')" & _
            " and [user] like ? and (label like ? or ? = '%') order by [Date] desc"
            ' OleDb binds the ? placeholders by position and ignores these names, so the Add order
            ' must stay spec, comment twice, user, label twice to match the WHERE clause.
            cmd.Parameters.AddWithValue("@spec", filter_Spec)
            cmd.Parameters.AddWithValue("@comment", filter_Comment)
            cmd.Parameters.AddWithValue("@comment", filter_Comment)
            cmd.Parameters.AddWithValue("@user", filter_User)
            cmd.Parameters.AddWithValue("@label", filter_Label)
            cmd.Parameters.AddWithValue("@label", filter_Label)

            cmd.CommandType = CommandType.Text
            cmd.Connection = oledbcon

            ' Fill opens the closed connection and closes it again afterwards, so no explicit Open
            ' or Close is needed.
            Dim da As New OleDbDataAdapter()

            da.SelectCommand = cmd

            Dim ds As New DataSet()
            'Make sure that our dataset is empty
            If Not ds.Tables("tbl_History") Is Nothing Then
                ds.Tables("tbl_History").Clear()
            End If
            'Now fill our dataset using the dataadapter
            da.Fill(ds, "tbl_History")

            'Make sure the ListView Control is empty
            history.Items.Clear()

            'Create our variables
            Dim lvi As System.Windows.Forms.ListViewItem
            Dim row As DataRow

            'Now loop through the datatable rows and add the listviewitems
            For Each row In ds.Tables("tbl_history").Rows
                ' The subitems must follow the column header order: Spec, Version, User, Date,
                ' Label, Comment. A NULL label or comment shows as empty; a NULL in any other column
                ' cannot be cast to String and ends the whole search with an error.
                lvi = history.Items.Add(CType(row("Spec"), String))
                lvi.SubItems.Add(CType(row("Version"), String))
                lvi.SubItems.Add(CType(row("User"), String))
                lvi.SubItems.Add(CType(row("Date"), String))
                lvi.SubItems.Add(row("Label").ToString())
                lvi.SubItems.Add(row("Comment").ToString())
            Next
            Me.Text = [ResTxt].GetString("0065") + " " + ds.Tables("tbl_history").Rows.Count.ToString + " " + ("items found")
        Catch Ex As Exception
            ' cmdFind_Click catches this and shows it, so the original message is appended to keep
            ' the cause visible.
            Throw New Exception([ResTxt].GetString("ERR1002") & vbCrLf & Ex.Message)
        End Try
    End Sub
    Private Sub sql_UpdateDisplay()
        Try
            Dim cmd As New SqlClient.SqlCommand 'This will be our Command object
            'Our variable to use for a command parameter
            Dim param As System.Data.SqlClient.SqlParameter
            Dim param2 As System.Data.SqlClient.SqlParameter
            Dim param3 As System.Data.SqlClient.SqlParameter
            Dim param4 As System.Data.SqlClient.SqlParameter

            sqlconn.ConnectionString = UserProfile.Connection

            'Here's the key part, we use an SqlParameter to add a parameter
            'to our command object.
            'This call will do two things: Add a new parameter to the command object, and
            'add our parameter variable's value to the parameters value.
            cmd.CommandText = "dalnono_sp_filter_log"
            cmd.CommandType = CommandType.StoredProcedure
            cmd.Connection = sqlconn

            ' SqlClient binds stored procedure parameters by name, so their order here does not
            ' matter. Size 250 includes the two added % signs, which leaves 248 characters of
            ' typed text.
            param = cmd.Parameters.Add("@spec", SqlDbType.VarChar, 250)
            param.Value = IIf(txtSpec.Text = String.Empty, "%", "%" & txtSpec.Text & "%")
            param2 = cmd.Parameters.Add("@user", SqlDbType.VarChar, 250)
            param2.Value = IIf(txtUser.Text = String.Empty, "%", "%" & txtUser.Text & "%")
            param3 = cmd.Parameters.Add("@comment", SqlDbType.VarChar, 250)
            param3.Value = IIf(txtComment.Text = String.Empty, "%", "%" & txtComment.Text & "%")
            param4 = cmd.Parameters.Add("@label", SqlDbType.VarChar, 250)
            param4.Value = IIf(txtLabel.Text = String.Empty, "%", "%" & txtLabel.Text & "%")
            'Create a new dataadapter object

            Dim da As New SqlClient.SqlDataAdapter()
            'Tie our dataadapter object's SelectCommand object to the
            'command object with the SqlParameter object added.
            da.SelectCommand = cmd
            'Create a new dataset
            Dim ds As New DataSet()
            'Make sure that our dataset is empty
            If Not ds.Tables("tbl_History") Is Nothing Then
                ds.Tables("tbl_History").Clear()
            End If
            'Now fill our dataset using the dataadapter
            da.Fill(ds, "tbl_History")

            Me.Text = [ResTxt].GetString("0065") + " " + ds.Tables("tbl_history").Rows.Count.ToString
        Catch ex As Exception
            MessageBox.Show("SQLUpdateDisplay: " + ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub localize()
        Try
            Me.Text = [ResTxt].GetString("0065")
            Me.lblAuthor.Text = [ResTxt].GetString("0027")
            Me.lblFilename.Text = [ResTxt].GetString("0029")
            Me.lblComment.Text = [ResTxt].GetString("0057")
            Me.lblLabel.Text = [ResTxt].GetString("0058")
            Me.cmdClose.Text = [ResTxt].GetString("0010")
            Me.cmdFind.Text = [ResTxt].GetString("0063")
            Me.GroupBox1.Text = [ResTxt].GetString("0066")
            'Tool tips
            ToolTip1.SetToolTip(Me.txtSpec, ResTxt.GetString("0044"))
            ToolTip1.SetToolTip(Me.txtUser, ResTxt.GetString("0045"))
            ToolTip1.SetToolTip(Me.txtComment, ResTxt.GetString("0047"))
            ToolTip1.SetToolTip(Me.txtLabel, ResTxt.GetString("0062"))
            ToolTip1.SetToolTip(Me.cmdClose, ResTxt.GetString("0022"))
            ToolTip1.SetToolTip(Me.cmdFind, ResTxt.GetString("0061"))
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        'Make sure ListView Control is empty
        Me.history.Items.Clear()

        Try
            ' begin wait cursor
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' call appropriate function
            If (txtComment.Text = String.Empty And txtLabel.Text = String.Empty And txtSpec.Text = String.Empty And txtUser.Text = String.Empty) Then
                MessageBox.Show([ResTxt].GetString("0318"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                Call UpdateDisplay()
            End If
            ' end wait cursor
            System.Windows.Forms.Cursor.Current = Cursors.Default
        Catch ex As Exception
            MessageBox.Show("CmdFind: " + ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
