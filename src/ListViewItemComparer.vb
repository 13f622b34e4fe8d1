''' <summary>
''' Sorts list items by the text of one column, ignoring case. The order follows the list's
''' Sorting, so Descending reverses it.
''' </summary>
Public Class ListViewItemComparer
    Implements IComparer

    Private col As Integer

    Public Sub New(ByVal column As Integer)
        col = column
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim r As Integer = String.Compare(ColText(x), ColText(y), StringComparison.CurrentCultureIgnoreCase)
        Dim lv As ListView = CType(x, ListViewItem).ListView
        If lv IsNot Nothing AndAlso lv.Sorting = SortOrder.Descending Then r = -r
        Return r
    End Function

    Private Function ColText(ByVal o As Object) As String
        Dim it As ListViewItem = CType(o, ListViewItem)
        If col < it.SubItems.Count Then Return it.SubItems(col).Text
        Return ""
    End Function

End Class
