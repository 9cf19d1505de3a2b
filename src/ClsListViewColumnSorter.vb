''' <summary>
''' Orders two list view items by the text of the sub-item at SortColumn, comparing
''' case-insensitively through CaseInsensitiveComparer, so "abc" and "ABC" tie. Order sets the
''' direction: Ascending returns the comparer's result as is, Descending negates it, and None (the
''' default, along with column 0) reports every pair as equal. Set SortColumn and Order before
''' sorting, and use a column index that both items have. Because text is compared, numbers sort as
''' strings, so "10" comes before "9".
''' </summary>
Public Class ClsListViewColumnSorter
    Implements IComparer
    Private ColumnToSort As Integer
    Private OrderOfSort As SortOrder
    Private ObjectCompare As CaseInsensitiveComparer

    Public Sub New()
        ColumnToSort = 0

        OrderOfSort = SortOrder.None

        ObjectCompare = New CaseInsensitiveComparer()
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

        Dim listviewX, listviewY As ListViewItem

        listviewX = CType(x, ListViewItem)

        listviewY = CType(y, ListViewItem)

        Dim compareResult As Integer = ObjectCompare.Compare(listviewX.SubItems(ColumnToSort).Text, listviewY.SubItems(ColumnToSort).Text)

        If OrderOfSort = SortOrder.Ascending Then

            Return compareResult

        ElseIf OrderOfSort = SortOrder.Descending Then

            Return (-compareResult)

        Else

            Return 0

        End If

    End Function

    Public Property SortColumn() As Integer

        Set(ByVal Value As Integer)

            ColumnToSort = Value

        End Set

        Get

            Return ColumnToSort

        End Get

    End Property

    Public Property Order() As SortOrder

        Set(ByVal Value As SortOrder)

            OrderOfSort = Value

        End Set

        Get

            Return OrderOfSort

        End Get

    End Property

End Class
