Public Class frmRequestReport

    Public Sub New(ByVal selection As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Call globalize()

        requestSelection = selection
    End Sub

    Private requestSelection As String
    Private Request As New RequestDetails()

    'Show the report when the form loads
    Private Sub frmRequestReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Request.SetDataSource(declares.DalnonoRequests.Requests)
            ' The selection is appended unquoted after "in", so the caller must pass a Crystal
            ' list literal such as [12,15].
            Request.RecordSelectionFormula = "{TBL_CHANGE.ID} in " & requestSelection
            ' Set last so the viewer gets the report with its data and filter already in place.
            CrystalReportViewer1.ReportSource = Request
        Catch exc As Exception
            MessageBox.Show("ReportLoad: " & exc.Message, Application.ProductName, _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub globalize()
        Text = declares.ResTxt.GetString("0230")
    End Sub

End Class
