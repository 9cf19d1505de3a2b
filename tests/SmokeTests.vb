''' <summary>
''' Checks that the column sorter, ascending on column 0, ranks item "b" after item "a" with a
''' positive Compare.
''' </summary>
Public Class SmokeTests
    <Fact>
    Public Sub ListViewColumnSorterOrdersTextAscending()
        Dim s As New ClsListViewColumnSorter()
        Dim a As New ListViewItem("b"), b As New ListViewItem("a")
        s.SortColumn = 0
        s.Order = SortOrder.Ascending
        Assert.True(s.Compare(a, b) > 0)
    End Sub
End Class
