Imports System.Data.OleDb

''' <summary>
''' VSSLoader: reads the SourceSafe database named in the settings and replaces the library tables
''' (tbl_index, tbl_log, tbl_lock) with its files, versions and checkouts, then exits. LibraryIndex
''' starts it and reloads its index when it ends.
''' </summary>
Public Class frmvssLoader
    Inherits System.Windows.Forms.Form

    <STAThread()> Public Shared Sub Main()
        Application.Run(New frmvssLoader)
    End Sub

#Region " Windows Form Designer generated code "

    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents pbProgress As System.Windows.Forms.ProgressBar

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lblStatus = New System.Windows.Forms.Label
        Me.pbProgress = New System.Windows.Forms.ProgressBar
        Me.SuspendLayout()
        Me.lblStatus.Location = New System.Drawing.Point(8, 8)
        Me.lblStatus.Size = New System.Drawing.Size(376, 16)
        Me.pbProgress.Location = New System.Drawing.Point(8, 32)
        Me.pbProgress.Size = New System.Drawing.Size(376, 16)
        Me.ClientSize = New System.Drawing.Size(392, 56)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.pbProgress)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmvssLoader"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SourceSafe Loader"
        Me.ResumeLayout(False)
    End Sub

#End Region

    ''' <summary>
    ''' Load builds UserProfile and an empty LibData, and leaves the work for Shown so the window is
    ''' visible while progress updates.
    ''' </summary>
    Private Sub frmvssLoader_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim splash As New frmSplash
        splash.Show()
        splash.Refresh()
        MainForm = Me
        UserProfile = New DorneZo.General.dalnonoUserSettings(Application.ProductVersion)
        LibData = New LibraryData
        splash.Close()
    End Sub

    ''' <summary>
    ''' SaveLibrary runs only after ReadSourceSafe returns, so a read failure leaves the repository
    ''' untouched; on either failure ERR1002 is shown and the form still closes.
    ''' </summary>
    Private Sub frmvssLoader_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Try
            ReadSourceSafe()
            SaveLibrary()
        Catch ex As Exception
            ErrorMessages(Me, ex, "ERR1002")
        End Try
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills LibData from every project under $/: a TBL_INDEX row per file (its latest version), a
    ''' TBL_LOG row per version, labels included, and a TBL_LOCK row per checkout.
    ''' </summary>
    Private Sub ReadSourceSafe()
        Dim vssDatabase As New VSSDatabase
        lblStatus.Text = UserProfile.SSIni
        Refresh()
        vssDatabase.Open(UserProfile.SSIni, UserProfile.SSUserName, UserProfile.SSPassword)
        Dim projects As List(Of VSSItem) = vssDatabase.VSSItem("$/").Items
        ' Progress counts the top-level entries under $/, not individual files: with four projects
        ' Maximum is 4, and each step covers a whole subtree.
        pbProgress.Maximum = projects.Count
        For Each project As VSSItem In projects
            ReadItem(project)
            pbProgress.Value += 1
        Next
    End Sub

    ''' <summary>
    ''' Projects recurse into their children and files add rows, so only files reach the tables;
    ''' DoEvents lets the label repaint during a long walk.
    ''' </summary>
    Private Sub ReadItem(ByVal item As VSSItem)
        lblStatus.Text = item.Spec
        Application.DoEvents()
        If item.Type = VSSItemType.VSSITEM_PROJECT Then
            For Each child As VSSItem In item.Items
                ReadItem(child)
            Next
            Exit Sub
        End If
        Dim latest As VSSVersion = item.Versions(0)
        ' Row values are matched to TBL_INDEX columns by position, and the first entry of Versions
        ' is the one indexed.
        LibData.TBL_INDEX.Rows.Add(item.Spec, latest.Username, Stamp(latest.Date), latest.Comment)
        For Each version As VSSVersion In item.Versions
            LibData.TBL_LOG.Rows.Add(item.Spec, version.VersionNumber, version.Username, Stamp(version.Date), version.Label, version.Comment)
        Next
        For Each checkout As VSSCheckout In item.Checkouts
            ' The fifth column, which holds the label in TBL_LOG, is left as an empty string for
            ' checkouts.
            LibData.TBL_LOCK.Rows.Add(item.Spec, checkout.VersionNumber, checkout.Username, Stamp(checkout.Date), String.Empty, checkout.Comment)
        Next
    End Sub

    Private Function Stamp(ByVal value As Date) As String
        ' Fixed-width fields on a 24-hour clock make these strings sort in time order.
        Return value.ToString("yyyy-MM-dd HH:mm:ss")
    End Function

    ''' <summary>
    ''' Replaces the rows of tbl_index, tbl_log and tbl_lock with LibData's, in one transaction.
    ''' </summary>
    Private Sub SaveLibrary()
        Dim connection As New OleDbConnection
        connection.ConnectionString = UserProfile.Connection
        connection.Open()
        ' Every delete and insert shares one transaction, so a failure at any row rolls back and
        ' leaves the old tables in place.
        Dim transaction As System.Data.Common.DbTransaction = connection.BeginTransaction()
        Try
            For Each table As DataTable In LibData.Tables
                lblStatus.Text = table.TableName
                Application.DoEvents()
                Dim command As New OleDbCommand("delete from " & table.TableName, connection)
                ' OleDb refuses to run a command on a connection with a pending transaction unless
                ' the command is enlisted in that transaction.
                command.Transaction = transaction
                command.ExecuteNonQuery()
                Dim columns, markers As New List(Of String)
                For Each column As DataColumn In table.Columns
                    ' Bracketing each name lets reserved words and names with spaces parse.
                    columns.Add("[" & column.ColumnName & "]")
                    markers.Add("?")
                Next
                ' For three columns a, b and c this gives "insert into T ([a], [b], [c]) values
                ' (?, ?, ?)", built once per table and reused for every row.
                command.CommandText = "insert into " & table.TableName & " (" & String.Join(", ", columns.ToArray()) & ") values (" & String.Join(", ", markers.ToArray()) & ")"
                For Each row As DataRow In table.Rows
                    ' AddWithValue appends parameters, so they are cleared for each row and then
                    ' added in column order to match the ? markers by position.
                    command.Parameters.Clear()
                    For Each column As DataColumn In table.Columns
                        command.Parameters.AddWithValue("@" & column.ColumnName, row(column))
                    Next
                    command.ExecuteNonQuery()
                Next
            Next
            transaction.Commit()
        Catch
            transaction.Rollback()
            ' Throw re-raises the original exception to the Shown handler, which reports ERR1002.
            Throw
        Finally
            connection.Close()
        End Try
    End Sub

End Class
