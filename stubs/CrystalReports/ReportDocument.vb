' Stand-in for the Crystal Reports runtime (engine, report source and shared types): a report
' keeps the data source and RecordSelectionFormula it is given and answers the rows the formula
' selects. There is no report layout: the .rpt named by ResourceName is not read.
Imports System.ComponentModel
Imports System.Text.RegularExpressions

Namespace CrystalReports.Engine

    Public Class ReportDocument
        Inherits Component

        Private _ResourceName As String = String.Empty
        Private _ReportDefinition As New ReportDefinition
        Private _RecordSelectionFormula As String = String.Empty
        Private DataSource As Object

        Public Overridable Property ResourceName() As String
            Get
                Return _ResourceName
            End Get
            Set(ByVal Value As String)
                _ResourceName = Value
            End Set
        End Property

        Public ReadOnly Property ReportDefinition() As ReportDefinition
            Get
                Return _ReportDefinition
            End Get
        End Property

        ''' <summary>
        ''' Empty selects every row; otherwise only the form {TABLE.Column} in [a,b,...] is known.
        ''' </summary>
        Public Property RecordSelectionFormula() As String
            Get
                Return _RecordSelectionFormula
            End Get
            Set(ByVal Value As String)
                _RecordSelectionFormula = Value
            End Set
        End Property

        Public Sub SetDataSource(ByVal dataSet As DataSet)
            DataSource = dataSet
        End Sub

        Public Sub SetDataSource(ByVal dataTable As DataTable)
            DataSource = dataTable
        End Sub

        ''' <summary>
        ''' The rows the report prints: those of the source table (of a data set, the table the
        ''' formula names, else its first) that the selection formula keeps.
        ''' </summary>
        Friend Function SelectedRows() As DataTable
            Dim formula As Match = Regex.Match(_RecordSelectionFormula, "^\s*\{(\w+)\.(\w+)\}\s+in\s+\[(.*)\]\s*$", RegexOptions.IgnoreCase)
            If _RecordSelectionFormula.Trim <> String.Empty And Not formula.Success Then
                Throw New NotSupportedException("Record selection formula not handled by the stand-in: " & _RecordSelectionFormula)
            End If
            Dim source As DataTable
            If TypeOf DataSource Is DataSet Then
                Dim tables As DataTableCollection = CType(DataSource, DataSet).Tables
                If formula.Success AndAlso tables.Contains(formula.Groups(1).Value) Then
                    source = tables(formula.Groups(1).Value)
                ElseIf tables.Count > 0 Then
                    source = tables(0)
                Else
                    source = New DataTable
                End If
            ElseIf TypeOf DataSource Is DataTable Then
                source = CType(DataSource, DataTable)
            Else
                source = New DataTable
            End If
            If Not formula.Success Then Return source.Copy()

            Dim values As New List(Of String)
            For Each value As String In formula.Groups(3).Value.Split(","c)
                values.Add(value.Trim.Trim("'"c, """"c))
            Next
            Dim rows As DataTable = source.Clone()
            For Each row As DataRow In source.Rows
                If row.RowState <> DataRowState.Deleted AndAlso values.Contains(Convert.ToString(row(formula.Groups(2).Value))) Then
                    rows.ImportRow(row)
                End If
            Next
            Return rows
        End Function

    End Class

    Public Class ReportClass
        Inherits ReportDocument

        Public Sub New()
            MyBase.New()
        End Sub
    End Class

    ''' <summary>
    ''' The layout's sections; with no layout loaded there are none.
    ''' </summary>
    Public Class ReportDefinition
        Private _Sections As New Sections

        Public ReadOnly Property Sections() As Sections
            Get
                Return _Sections
            End Get
        End Property
    End Class

    Public Class Sections
        Inherits System.Collections.ObjectModel.Collection(Of Section)
    End Class

    Public Class Section
    End Class

End Namespace

Namespace ReportSource

    Public Interface ICachedReport
        Property IsCacheable() As Boolean
        Property ShareDBLogonInfo() As Boolean
        Property CacheTimeOut() As TimeSpan
        Function CreateReport() As CrystalReports.Engine.ReportDocument
        Function GetCustomizedCacheKey(ByVal request As [Shared].RequestContext) As String
    End Interface

    Public Class CachedReportConstants
        ''' <summary>
        ''' How long a cached report is kept when it names no timeout of its own.
        ''' </summary>
        Public Shared ReadOnly DEFAULT_TIMEOUT As TimeSpan = TimeSpan.FromMinutes(10)
    End Class

End Namespace

Namespace [Shared]

    ''' <summary>
    ''' The report classes name it only for their toolbox bitmap.
    ''' </summary>
    Public Class ExportOptions
    End Class

    ''' <summary>
    ''' What a viewer asks of a cached report; the report classes do not read it.
    ''' </summary>
    Public Class RequestContext
    End Class

End Namespace
