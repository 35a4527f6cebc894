''' <summary>
''' Checks that the comparer orders list items by the parsed value of one column once its unit text
''' is removed, treats unreadable values and SortOrder.None as ties, and that choosing the same
''' column again flips the order.
''' </summary>
Public Class ListViewItemComparerTests
    ''' <summary>
    ''' Only the sign is kept, so the checks hold whatever magnitude Compare returns.
    ''' </summary>
    Private Shared Function Compare(x As String, y As String, mode As ListViewItemComparer.ComparerMode, unit As String, Optional order As SortOrder = SortOrder.Ascending) As Integer
        Dim comparer As New ListViewItemComparer(0, order, mode) With {.Units = {unit}}
        Return Math.Sign(comparer.Compare(New ListViewItem(x), New ListViewItem(y)))
    End Function

    <Fact>
    Public Sub ModesCompareByValueAfterRemovingTheUnit()
        ' As text, "Lv.9" sorts after "Lv.43" because '9' follows '4'; as integers with "Lv."
        ' removed, 9 comes before 43.
        Assert.Equal(1, Compare("Lv.9", "Lv.43", ListViewItemComparer.ComparerMode.String, ""))
        Assert.Equal(-1, Compare("Lv.9", "Lv.43", ListViewItemComparer.ComparerMode.Integer, "Lv."))
        Assert.Equal(-1, Compare("9.5 秒", "10.0 秒", ListViewItemComparer.ComparerMode.Double, " 秒"))
        Assert.Equal(-1, Compare("2026/12/9 10:00:00", "2026/12/10 09:00:00", ListViewItemComparer.ComparerMode.DateTime, ""))
        Assert.Equal(0, Compare("Lv.9", "No Data", ListViewItemComparer.ComparerMode.Integer, "Lv."))
        Assert.Equal(0, Compare("Lv.9", "Lv.43", ListViewItemComparer.ComparerMode.Integer, "Lv.", SortOrder.None))
    End Sub

    <Fact>
    Public Sub ColumnModesAndOrderFlip()
        Dim comparer As New ListViewItemComparer With {
            .ColumnModes = {ListViewItemComparer.ComparerMode.String, ListViewItemComparer.ComparerMode.Integer},
            .Units = {"", ""}}
        comparer.Column = 1
        Assert.Equal(SortOrder.Ascending, comparer.Order)
        Dim x As New ListViewItem({"b", "9"})
        Dim y As New ListViewItem({"a", "10"})
        Assert.True(comparer.Compare(x, y) < 0)
        ' Choosing the same column again flips to Descending; switching to column 0 keeps that
        ' order, so "b" now sorts first.
        comparer.Column = 1
        Assert.Equal(SortOrder.Descending, comparer.Order)
        Assert.True(comparer.Compare(x, y) > 0)
        comparer.Column = 0
        Assert.Equal(SortOrder.Descending, comparer.Order)
        Assert.True(comparer.Compare(x, y) < 0)
    End Sub
End Class
