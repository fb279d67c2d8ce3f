Namespace Sy.UI.Common
    ''' <summary>
    ''' 按列排序ListView的项目：比较SortColumn列的文本（缺少该列的行按空文本），Descending时反向，None时不排序
    ''' </summary>
    Public Class ListViewColumnSorter
        Implements IComparer
        Public Property SortColumn As Integer
        Public Property Order As SortOrder
        Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
            ' String.Compare here is culture-sensitive and case-sensitive, so rows are ordered by
            ' the current culture's rules rather than by character codes.
            Dim Result As Integer = String.Compare(CellText(x), CellText(y))
            If Order = SortOrder.Descending Then Return -Result
            If Order = SortOrder.Ascending Then Return Result
            Return 0
        End Function
        Private Function CellText(Item As Object) As String
            Dim Cells = DirectCast(Item, ListViewItem).SubItems
            ' Cell 0 is the item's own text. With SortColumn = 3 and only two cells, the row
            ' compares as empty text.
            Return If(SortColumn < Cells.Count, Cells(SortColumn).Text, "")
        End Function
    End Class
End Namespace
