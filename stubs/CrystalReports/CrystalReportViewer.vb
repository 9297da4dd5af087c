' Stand-in for the Crystal Reports viewer control: shows the rows of its report source (a report
' or a cached report) in a read-only grid, narrowed by the report's RecordSelectionFormula.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource

Namespace Windows.Forms

    Public Class CrystalReportViewer
        Inherits System.Windows.Forms.UserControl

        Friend ReadOnly Grid As New System.Windows.Forms.DataGridView
        Private _ReportSource As Object

        Public Property ActiveViewIndex As Integer
        Public Property DisplayGroupTree As Boolean = True
        Public Property EnableDrillDown As Boolean = True
        Public Property ShowCloseButton As Boolean = True
        Public Property ShowGroupTreeButton As Boolean = True
        Public Property ShowRefreshButton As Boolean = True

        Public Sub New()
            Grid.Dock = System.Windows.Forms.DockStyle.Fill
            Grid.ReadOnly = True
            Grid.AllowUserToAddRows = False
            Grid.AllowUserToDeleteRows = False
            Controls.Add(Grid)
        End Sub

        Public Property ReportSource() As Object
            Get
                Return _ReportSource
            End Get
            Set(ByVal Value As Object)
                _ReportSource = Value
                If TypeOf Value Is ICachedReport Then
                    Value = CType(Value, ICachedReport).CreateReport()
                End If
                If TypeOf Value Is ReportDocument Then
                    Grid.DataSource = CType(Value, ReportDocument).SelectedRows()
                Else
                    ' A report file path, which the Crystal Reports viewer loads and shows, leaves
                    ' this stub's grid empty.
                    Grid.DataSource = Nothing
                End If
            End Set
        End Property

    End Class

End Namespace
