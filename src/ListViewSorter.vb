''' <summary>
''' Orders ListView items by the text of one column, for use as a ListView's sorter. Compare takes
''' the item's own text for column 0 and the sub-item text for any other column. It compares the two
''' strings and returns the result for Ascending, the reverse for Descending, and 0 for any other
''' order, so every pair counts as equal then.
''' </summary>
Public Class ListViewSorter
    Implements System.Collections.IComparer
    Public UserSortOrder As System.Windows.Forms.SortOrder
    ''' <summary>
    ''' Column 0 means the item text. Higher numbers index SubItems, and an index past the item's
    ''' sub-item count throws.
    ''' </summary>
    Public UserSortColumn As Integer
    Public Sub New(ByVal SortColumn As Integer, ByVal SOrder As System.Windows.Forms.SortOrder)
        UserSortColumn = SortColumn
        UserSortOrder = SOrder
    End Sub 'New
    Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim ListViewX, ListViewY As ListViewItem
        ' Cast the objects to be compared to ListViewItem objects.
        ListViewX = CType(x, ListViewItem)
        ListViewY = CType(y, ListViewItem)
        Dim TextX, TextY As String
        If UserSortColumn = 0 Then
            TextX = ListViewX.Text
            TextY = ListViewY.Text
        Else
            TextX = ListViewX.SubItems(UserSortColumn).Text
            TextY = ListViewY.SubItems(UserSortColumn).Text
        End If
        ' String = and > follow the Option Compare setting, so digits compare as text. For
        ' example, "10" sorts before "9".
        If (TextX = TextY) Then
            Return 0
        ElseIf (TextX > TextY) Then
            If (UserSortOrder = SortOrder.Ascending) Then
                Return 1
            ElseIf UserSortOrder = SortOrder.Descending Then
                Return -1
            Else
                Return 0
            End If
        ElseIf (TextX < TextY) Then
            If (UserSortOrder = SortOrder.Ascending) Then
                Return -1
            ElseIf UserSortOrder = SortOrder.Descending Then
                Return 1
            Else
                Return 0
            End If
        End If
    End Function 'IComparer.Compare
End Class 'ListViewSorter
