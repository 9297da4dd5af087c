' Stand-in for the OLE DB providers (Jet 4.0, SQLOLEDB) and SQL Server: System.Data.OleDb.OleDbParameter,
' its collection and OleDbType. Values are bound to the ? markers by position, as OLE DB does; the name
' and the OleDbType are not used, since SQLite's column types convert the values.
Imports System.Data.Common

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' This stub has only six members, numbered from zero, while the real OleDbType has many more,
    ''' each valued as its OLE DB type code.
    ''' </summary>
    Friend Enum OleDbType
        VarWChar
        VarChar
        [Integer]
        [Date]
        DBDate
        DBTimeStamp
    End Enum

    Friend Class OleDbParameter
        Inherits DbParameter

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String, ByVal value As Object)
            ParameterName = name
            Me.Value = value
        End Sub

        ''' <summary>
        ''' The dataType argument is ignored here, as are dbType, precision and scale in the
        ''' overload below, while the real constructors store them on the parameter.
        ''' </summary>
        Public Sub New(ByVal name As String, ByVal dataType As OleDbType, ByVal size As Integer, ByVal sourceColumn As String)
            ParameterName = name
            Me.Size = size
            Me.SourceColumn = sourceColumn
        End Sub

        Public Sub New(ByVal parameterName As String, ByVal dbType As OleDbType, ByVal size As Integer, ByVal direction As ParameterDirection, ByVal isNullable As Boolean, ByVal precision As Byte, ByVal scale As Byte, ByVal srcColumn As String, ByVal srcVersion As DataRowVersion, ByVal value As Object)
            Me.New(parameterName, dbType, size, srcColumn)
            Me.Direction = direction
            Me.IsNullable = isNullable
            SourceVersion = srcVersion
            Me.Value = value
        End Sub

        Public Overrides Property DbType() As DbType = DbType.Object
        Public Overrides Property Direction() As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable() As Boolean
        Public Overrides Property ParameterName() As String = String.Empty
        Public Overrides Property Size() As Integer
        Public Overrides Property SourceColumn() As String = String.Empty
        Public Overrides Property SourceColumnNullMapping() As Boolean
        Public Overrides Property SourceVersion() As DataRowVersion = DataRowVersion.Current
        Public Overrides Property Value() As Object

        Public Overrides Sub ResetDbType()
            DbType = DbType.Object
        End Sub
    End Class

    Friend Class OleDbParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly items As New List(Of OleDbParameter)

        Public Overloads Function Add(ByVal name As String, ByVal dataType As OleDbType, Optional ByVal size As Integer = 0) As OleDbParameter
            Return Add(New OleDbParameter(name, dataType, size, String.Empty))
        End Function

        Public Function AddWithValue(ByVal name As String, ByVal value As Object) As OleDbParameter
            Return Add(New OleDbParameter(name, value))
        End Function

        ''' <summary>
        ''' This stub accepts Nothing, a duplicate, or a parameter already in another collection,
        ''' and the real collection throws in those cases.
        ''' </summary>
        Public Overloads Function Add(ByVal parameter As OleDbParameter) As OleDbParameter
            items.Add(parameter)
            Return parameter
        End Function

        Public Overloads Overrides Function Add(ByVal value As Object) As Integer
            items.Add(CType(value, OleDbParameter))
            Return items.Count - 1
        End Function

        Public Overrides Sub AddRange(ByVal values As Array)
            For Each value As Object In values
                Add(value)
            Next
        End Sub

        Public Overrides ReadOnly Property Count() As Integer
            Get
                Return items.Count
            End Get
        End Property

        Public Overrides ReadOnly Property SyncRoot() As Object
            Get
                Return items
            End Get
        End Property

        Public Overrides Sub Clear()
            items.Clear()
        End Sub

        Public Overloads Overrides Function Contains(ByVal value As Object) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overloads Overrides Function Contains(ByVal value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Sub CopyTo(ByVal array As Array, ByVal index As Integer)
            CType(items, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides Function GetEnumerator() As IEnumerator
            Return items.GetEnumerator()
        End Function

        Public Overloads Overrides Function IndexOf(ByVal value As Object) As Integer
            Return items.IndexOf(TryCast(value, OleDbParameter))
        End Function

        Public Overloads Overrides Function IndexOf(ByVal parameterName As String) As Integer
            Return items.FindIndex(Function(parameter) String.Equals(parameter.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Overrides Sub Insert(ByVal index As Integer, ByVal value As Object)
            items.Insert(index, CType(value, OleDbParameter))
        End Sub

        Public Overrides Sub Remove(ByVal value As Object)
            items.Remove(CType(value, OleDbParameter))
        End Sub

        Public Overloads Overrides Sub RemoveAt(ByVal index As Integer)
            items.RemoveAt(index)
        End Sub

        Public Overloads Overrides Sub RemoveAt(ByVal parameterName As String)
            items.RemoveAt(IndexOf(parameterName))
        End Sub

        Protected Overloads Overrides Function GetParameter(ByVal index As Integer) As DbParameter
            Return items(index)
        End Function

        ''' <summary>
        ''' An unknown name gives index -1 here and fails with ArgumentOutOfRangeException, while
        ''' the real collection throws IndexOutOfRangeException.
        ''' </summary>
        Protected Overloads Overrides Function GetParameter(ByVal parameterName As String) As DbParameter
            Return items(IndexOf(parameterName))
        End Function

        Protected Overloads Overrides Sub SetParameter(ByVal index As Integer, ByVal value As DbParameter)
            items(index) = CType(value, OleDbParameter)
        End Sub

        Protected Overloads Overrides Sub SetParameter(ByVal parameterName As String, ByVal value As DbParameter)
            items(IndexOf(parameterName)) = CType(value, OleDbParameter)
        End Sub
    End Class

End Namespace
