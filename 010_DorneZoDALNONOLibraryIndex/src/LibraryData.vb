''' <summary>
''' The library index (TBL_INDEX) and, for the current file, its version history (TBL_LOG) and its
''' checkouts (TBL_LOCK). The columns are there before any Fill, as the form binds to TBL_INDEX at
''' once. The loader compiles this file into itself, so the class takes each program's root
''' namespace.
''' </summary>
Public Class LibraryData
    Inherits DataSet

    Public ReadOnly TBL_INDEX As New DataTable("TBL_INDEX")
    Public ReadOnly TBL_LOG As New TBL_LOGDataTable
    Public ReadOnly TBL_LOCK As New TBL_LOCKDataTable

    Public Sub New()
        DataSetName = "LibraryData"
        For Each name As String In New String() {"Spec", "User", "Date", "Comment"}
            TBL_INDEX.Columns.Add(name, GetType(String))
        Next
        ' The index comes first: the form binds to Tables(0).
        Tables.Add(TBL_INDEX)
        Tables.Add(TBL_LOG)
        Tables.Add(TBL_LOCK)
    End Sub

    ''' <summary>
    ''' The columns of TBL_LOG and TBL_LOCK. For Each over the table gives its rows.
    ''' </summary>
    Public MustInherit Class VersionDataTable
        Inherits DataTable
        Implements IEnumerable

        Protected Sub New(ByVal name As String)
            MyBase.New(name)
            For Each column As String In New String() {"Spec", "Version", "User", "Date", "Label", "Comment"}
                Columns.Add(column, GetType(String))
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Rows.GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' A version of a file; a NULL column reads as an empty string.
    ''' </summary>
    Public MustInherit Class VersionRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Private Function GetText(ByVal column As String) As String
            If IsNull(column) Then Return String.Empty
            Return CStr(Me(column))
        End Function

        Public ReadOnly Property Version() As String
            Get
                Return GetText("Version")
            End Get
        End Property

        Public ReadOnly Property User() As String
            Get
                Return GetText("User")
            End Get
        End Property

        Public ReadOnly Property _Date() As String
            Get
                Return GetText("Date")
            End Get
        End Property

        Public ReadOnly Property Label() As String
            Get
                Return GetText("Label")
            End Get
        End Property

        Public ReadOnly Property Comment() As String
            Get
                Return GetText("Comment")
            End Get
        End Property
    End Class

    Public Class TBL_LOGDataTable
        Inherits VersionDataTable

        Public Sub New()
            MyBase.New("TBL_LOG")
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New TBL_LOGRow(builder)
        End Function
    End Class

    Public Class TBL_LOGRow
        Inherits VersionRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class TBL_LOCKDataTable
        Inherits VersionDataTable

        Public Sub New()
            MyBase.New("TBL_LOCK")
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New TBL_LOCKRow(builder)
        End Function
    End Class

    Public Class TBL_LOCKRow
        Inherits VersionRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

End Class
