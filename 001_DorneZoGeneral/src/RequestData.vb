''' <summary>
''' The requests (TBL_CHANGE) and their pending audit rows (TBL_AUDIT), with the columns of the
''' database tables before any Fill.
''' </summary>
Public Class RequestData
    Inherits DataSet

    ''' <summary>
    ''' Same instance the constructor adds to Tables, so typed access through this field and a
    ''' lookup by name in Tables reach one table.
    ''' </summary>
    Public ReadOnly TBL_CHANGE As New TBL_CHANGEDataTable
    ''' <summary>
    ''' Plain DataTable with no primary key and no typed rows, so its values are read by column name
    ''' and duplicate rows are accepted.
    ''' </summary>
    Public ReadOnly TBL_AUDIT As New DataTable("TBL_AUDIT")

    Public Sub New()
        DataSetName = "RequestData"
        ' Each column is typed, so a value written into it is converted to that type, and one that
        ' cannot be converted raises an error.
        With TBL_AUDIT.Columns
            .Add("ID", GetType(Integer))
            .Add("Action", GetType(String))
            .Add("UserName", GetType(String))
            .Add("ModifyDate", GetType(Date))
            .Add("Audit", GetType(String))
        End With
        ' Both tables sit in one DataSet with no relation between them, so nothing ties an audit
        ' row's ID to a request row.
        Tables.Add(TBL_CHANGE)
        Tables.Add(TBL_AUDIT)
    End Sub

    ''' <summary>
    ''' The database numbers a new request. Until the row is read back, its ID is a negative
    ''' stand-in, so it never meets the ID of a loaded request.
    ''' </summary>
    Public Class TBL_CHANGEDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("TBL_CHANGE")
            ' Rows added in code are numbered from the seed by the step: the first gets -1, the
            ' next -2, then -3.
            With Columns.Add("ID", GetType(Integer))
                .AutoIncrement = True
                .AutoIncrementSeed = -1
                .AutoIncrementStep = -1
            End With
            Columns.Add("Assignee", GetType(String))
            Columns.Add("Attachment", GetType(Integer))
            Columns.Add("ClosedDate", GetType(Date))
            For Each name As String In New String() {"Component", "Description", "Initiator", "Phase", "Platform", "Project"}
                Columns.Add(name, GetType(String))
            Next
            Columns.Add("RaisedDate", GetType(Date))
            For Each name As String In New String() {"Severity", "Status", "TargetRelease", "Title", "Type"}
                Columns.Add(name, GetType(String))
            Next
            ' The key lets FindByID use Rows.Find, and adding a second row with an ID already
            ' present raises a ConstraintException.
            PrimaryKey = New DataColumn() {Columns("ID")}
        End Sub

        ''' <summary>
        ''' The cast holds because NewRowFromBuilder makes every row a TBL_CHANGERow; an index
        ''' outside 0 to Rows.Count - 1 raises an error.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As TBL_CHANGERow
            Get
                Return CType(Rows(index), TBL_CHANGERow)
            End Get
        End Property

        ''' <summary>
        ''' Returns Nothing when no row has that ID, since Rows.Find does and CType passes Nothing
        ''' through.
        ''' </summary>
        Public Function FindByID(ByVal ID As Integer) As TBL_CHANGERow
            Return CType(Rows.Find(ID), TBL_CHANGERow)
        End Function

        ''' <summary>
        ''' Every row this table creates, whether by NewRow or by a Fill, comes from here, so each
        ''' can be cast to TBL_CHANGERow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New TBL_CHANGERow(builder)
        End Function
    End Class

    ''' <summary>
    ''' A NULL text column reads as an empty string.
    ''' </summary>
    Public Class TBL_CHANGERow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' Turns DBNull into String.Empty so the text properties never hand back DBNull; a name
        ''' that is not a column raises an error.
        ''' </summary>
        Private Function GetText(ByVal column As String) As String
            If IsNull(column) Then Return String.Empty
            Return CStr(Me(column))
        End Function

        Public ReadOnly Property ID() As Integer
            Get
                ' CInt of the stored value; rows added in code already carry a negative number
                ' from the auto-increment, so it is set for them.
                Return CInt(Me("ID"))
            End Get
        End Property

        Public Property Assignee() As String
            Get
                Return GetText("Assignee")
            End Get
            Set(ByVal Value As String)
                ' Storing String.Empty writes an empty string, not NULL, though GetText reads both
                ' back the same way.
                Me("Assignee") = Value
            End Set
        End Property

        ''' <summary>
        ''' No getter: reading this value back takes the row's indexer, Me("Attachment").
        ''' </summary>
        Public WriteOnly Property Attachment() As Integer
            Set(ByVal Value As Integer)
                Me("Attachment") = Value
            End Set
        End Property

        Public WriteOnly Property ClosedDate() As Date
            Set(ByVal Value As Date)
                Me("ClosedDate") = Value
            End Set
        End Property

        Public Property Component() As String
            Get
                Return GetText("Component")
            End Get
            Set(ByVal Value As String)
                Me("Component") = Value
            End Set
        End Property

        Public Property Description() As String
            Get
                Return GetText("Description")
            End Get
            Set(ByVal Value As String)
                Me("Description") = Value
            End Set
        End Property

        ''' <summary>
        ''' No setter, so a value gets here only through the indexer or a Fill.
        ''' </summary>
        Public ReadOnly Property Initiator() As String
            Get
                Return GetText("Initiator")
            End Get
        End Property

        Public Property Phase() As String
            Get
                Return GetText("Phase")
            End Get
            Set(ByVal Value As String)
                Me("Phase") = Value
            End Set
        End Property

        Public Property Platform() As String
            Get
                Return GetText("Platform")
            End Get
            Set(ByVal Value As String)
                Me("Platform") = Value
            End Set
        End Property

        Public Property Project() As String
            Get
                Return GetText("Project")
            End Get
            Set(ByVal Value As String)
                Me("Project") = Value
            End Set
        End Property

        ''' <summary>
        ''' Unlike the text properties there is no NULL check: on a row where RaisedDate is NULL,
        ''' CDate fails, so check IsNull("RaisedDate") first.
        ''' </summary>
        Public ReadOnly Property RaisedDate() As Date
            Get
                Return CDate(Me("RaisedDate"))
            End Get
        End Property

        Public Property Severity() As String
            Get
                Return GetText("Severity")
            End Get
            Set(ByVal Value As String)
                Me("Severity") = Value
            End Set
        End Property

        Public Property Status() As String
            Get
                Return GetText("Status")
            End Get
            Set(ByVal Value As String)
                Me("Status") = Value
            End Set
        End Property

        Public Property TargetRelease() As String
            Get
                Return GetText("TargetRelease")
            End Get
            Set(ByVal Value As String)
                Me("TargetRelease") = Value
            End Set
        End Property

        Public Property Title() As String
            Get
                Return GetText("Title")
            End Get
            Set(ByVal Value As String)
                Me("Title") = Value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return GetText("Type")
            End Get
            Set(ByVal Value As String)
                Me("Type") = Value
            End Set
        End Property
    End Class

End Class
