''' <summary>
''' ListView1's sorter: compares two items by the text of Column, as ColumnModes says for that
''' column, reversed for Descending.
''' </summary>
Public Class ListViewItemComparer
    Implements IComparer

    Public Enum ComparerMode
        [String]
        [Integer]
    End Enum

    Public Column As Integer
    Public Order As SortOrder = SortOrder.None
    Public ColumnModes As ComparerMode()

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim strX As String = CType(x, ListViewItem).SubItems(Column).Text
        Dim strY As String = CType(y, ListViewItem).SubItems(Column).Text
        Dim intResult As Integer

        If Order = SortOrder.None Then Return 0
        If ColumnModes(Column) = ComparerMode.Integer Then
            intResult = CInt(strX).CompareTo(CInt(strY))
        Else
            intResult = String.Compare(strX, strY)
        End If
        If Order = SortOrder.Descending Then intResult = -intResult
        Return intResult
    End Function
End Class
