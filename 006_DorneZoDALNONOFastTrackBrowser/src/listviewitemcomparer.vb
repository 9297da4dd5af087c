''' <summary>
''' Orders ListView items by the text of one sub-item column, for use as a sort comparer. The
''' parameterless constructor sorts column 0 in ascending order. Only Descending negates the
''' String.Compare result, so any other order, including None, sorts ascending. Each argument must
''' be a ListViewItem with at least col+1 sub-items.
''' </summary>
Class ListViewItemComparer
    Implements System.Collections.IComparer

    Private col As Integer
    Private order As System.Windows.Forms.SortOrder

    Public Sub New()
        col = 0
        order = SortOrder.Ascending
    End Sub

    Public Sub New(ByVal column As Integer, ByVal order As System.Windows.Forms.SortOrder)
        col = column
        Me.order = order
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        Dim returnVal As Integer = -1
        returnVal = String.Compare(CType(x, System.Windows.Forms.ListViewItem).SubItems(col).Text, _
                                CType(y, System.Windows.Forms.ListViewItem).SubItems(col).Text)
        ' Determine order of the sort.
        If (order = SortOrder.Descending) Then
            returnVal *= -1

        End If
        Return returnVal
    End Function
End Class
