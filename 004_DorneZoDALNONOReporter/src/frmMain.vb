''' <summary>
''' DALNONOReporter: lists the eight reports and shows the chosen one in the viewer, the library
''' reports over tbl_index, tbl_log and tbl_lock, the request reports over the current project's
''' requests. The Browser starts it with no arguments.
''' </summary>
Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' STAThread puts the UI thread in a single-threaded apartment, which Windows Forms needs for
    ''' COM-based controls such as the report viewer.
    ''' </summary>
    <STAThread()> Public Shared Sub Main()
        Application.Run(New frmMain)
    End Sub

#Region " Windows Form Designer generated code "

    Friend WithEvents lstReports As System.Windows.Forms.ListBox
    Friend WithEvents crvReport As CrystalDecisions.Windows.Forms.CrystalReportViewer

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lstReports = New System.Windows.Forms.ListBox
        Me.crvReport = New CrystalDecisions.Windows.Forms.CrystalReportViewer
        Me.SuspendLayout()
        Me.lstReports.Dock = System.Windows.Forms.DockStyle.Left
        Me.lstReports.Width = 160
        Me.crvReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.crvReport.DisplayGroupTree = False
        Me.ClientSize = New System.Drawing.Size(792, 446)
        Me.Controls.Add(Me.crvReport)
        Me.Controls.Add(Me.lstReports)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DALNONO Reporter"
        Me.ResumeLayout(False)
    End Sub

#End Region

    ''' <summary>
    ''' This field is built in Load from the product version, and LoadReports reads Connection and
    ''' Project from it.
    ''' </summary>
    Private UserProfile As dalnonoUserSettings
    ''' <summary>
    ''' Each index in Reports matches the same index in lstReports, because LoadReports adds one
    ''' list item per report in array order.
    ''' </summary>
    Private Reports() As ReportDocument

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SplashForm = New frmSplash
        SplashForm.Show()
        SplashForm.Refresh()
        MainForm = Me
        DefaultLanguage = InputLanguage.DefaultInputLanguage
        IsoName = DefaultLanguage.Culture.TwoLetterISOLanguageName
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(DefaultLanguage.Culture.Name)
        ' Resources are read from files named dalnono in the Resources folder next to the
        ' executable.
        ResTxt = System.Resources.ResourceManager.CreateFileBasedResourceManager("dalnono", Application.StartupPath & "\Resources", Nothing)
        UserProfile = New dalnonoUserSettings(Application.ProductVersion)
        Try
            ' If LoadReports throws, the Loading message is shown; Finally closes the splash form
            ' on both paths.
            LoadReports()
        Catch ex As Exception
            MessageBox.Show("Loading: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            SplashForm.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the library tables and the project's requests, gives each report its table and lists
    ''' it by name. With no connection the list stays empty.
    ''' </summary>
    Private Sub LoadReports()
        If UserProfile.Connection.Trim = String.Empty Then
            MessageBox.Show("Cannot verify connection to DALNONO repository.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' With no connection the list is disabled and Reports stays Nothing, so no selection
            ' can reach the lookup.
            lstReports.Enabled = False
            Exit Sub
        End If
        Dim library As New LibraryData
        Dim connection As New OleDbConnection
        Dim adapter As New OleDbDataAdapter
        connection.ConnectionString = UserProfile.Connection
        ' Each LibraryData table name is used directly as the repository table name; Fill opens
        ' the closed connection itself and closes it again afterward.
        For Each table As DataTable In library.Tables
            adapter.SelectCommand = New OleDbCommand("select * from " & table.TableName, connection)
            adapter.Fill(table)
        Next
        Dim requests As New MaintainRequest(UserProfile.Project, UserProfile.Connection)
        requests.LoadRequests(UserProfile.Project)

        Reports = New ReportDocument() {New MasterIndex, New LockedItems, New LockedByUser, New LabelBreakdown, New ModifiedByDay, New ModifiedByWeek, New PhaseAnalysis, New ReleaseBreakdown}
        ' sources pairs with Reports by position: LockedItems and LockedByUser both get TBL_LOCK,
        ' the next three reports get TBL_LOG, and the last two get TBL_CHANGE, so both arrays must
        ' keep the same length and order.
        Dim sources() As DataTable = {library.TBL_INDEX, library.TBL_LOCK, library.TBL_LOCK, library.TBL_LOG, library.TBL_LOG, library.TBL_LOG, requests.Requests.TBL_CHANGE, requests.Requests.TBL_CHANGE}
        For index As Integer = 0 To Reports.Length - 1
            Reports(index).SetDataSource(sources(index))
            lstReports.Items.Add(IO.Path.GetFileNameWithoutExtension(Reports(index).ResourceName))
        Next
    End Sub

    Private Sub lstReports_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstReports.SelectedIndexChanged
        ' The viewer shows data as it was read at startup; selecting a report does not query the
        ' repository again.
        crvReport.ReportSource = Reports(lstReports.SelectedIndex)
    End Sub

End Class
