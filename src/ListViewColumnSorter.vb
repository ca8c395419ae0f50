Imports System.Collections

''' <summary>
''' Comparer for ListView.ListViewItemSorter. It orders items by the column SortColumn, using the
''' cell Tags when both are set and the cell texts otherwise.
''' </summary>
Public Class ListViewColumnSorter
    Implements IComparer

    ' Specifies the column to be sorted
    Private ColumnToSort As Integer
    ' Specifies the order in which to sort (i.e. 'Ascending').
    Private OrderOfSort As SortOrder
    ' Case insensitive comparer object
    Private ObjectCompare As CaseInsensitiveComparer

    ' Class constructor.  Initializes various elements
    Public Sub New()
        ' Initialize the column to '0'.
        ColumnToSort = 0

        ' Initialize the sort order to 'none'.
        OrderOfSort = SortOrder.None

        ' Initialize the CaseInsensitiveComparer object.
        ObjectCompare = New CaseInsensitiveComparer
    End Sub

    ' This method is inherited from the IComparer interface.  It compares the two objects passed using a case insensitive comparison.
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
        Implements IComparer.Compare
        Dim CompareResult As Integer
        Dim ListViewX As ListViewItem
        Dim ListViewY As ListViewItem

        ' Cast the objects to be compared to ListViewItem objects
        ListViewX = CType(x, ListViewItem)
        ListViewY = CType(y, ListViewItem)

        ' Tags let values sort by their type, so 9 comes before 10, whereas the texts "10" and "9"
        ' would sort the other way. Both Tags must be mutually comparable. SortColumn must be
        ' below every item's subitem count.
        If Not ListViewX.SubItems(ColumnToSort).Tag Is Nothing AndAlso Not ListViewY.SubItems(ColumnToSort).Tag Is Nothing Then
            CompareResult = ObjectCompare.Compare(ListViewX.SubItems(ColumnToSort).Tag, ListViewY.SubItems(ColumnToSort).Tag)
        Else
            ' Compare the two items
            CompareResult = ObjectCompare.Compare(ListViewX.SubItems(ColumnToSort).Text, ListViewY.SubItems(ColumnToSort).Text)
        End If

        ' Calculate correct return value based on object comparison
        If OrderOfSort = SortOrder.Ascending Then
            ' Ascending sort is selected, return normal result of compare operation
            Return CompareResult
        ElseIf OrderOfSort = SortOrder.Descending Then
            ' Descending sort is selected, return negative result of compare operation
            Return (-CompareResult)
        Else
            ' Return '0' to indicate they are equal
            Return 0
        End If
    End Function

    ' Gets or sets the number of the column to which to apply the sorting operation (Defaults to '0').
    Public Property SortColumn() As Integer
        Set(ByVal Value As Integer)
            ' Setting this does not re-sort the list; the ListView must sort again to apply it.
            ColumnToSort = Value
        End Set
        Get
            Return ColumnToSort
        End Get
    End Property

    ' Gets or sets the order of sorting to apply (for example, 'Ascending' or 'Descending').
    Public Property Order() As SortOrder
        Set(ByVal Value As SortOrder)
            ' With None, all items compare equal, so no order is imposed.
            OrderOfSort = Value
        End Set
        Get
            Return OrderOfSort
        End Get
    End Property
End Class
