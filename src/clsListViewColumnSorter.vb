Imports System
Imports System.Windows.Forms
Imports System.Collections

''' <summary>
''' Set an instance as a ListView's ListViewItemSorter, then set SortColumn and Order before calling
''' Sort. Cells are compared as text, so "10" sorts before "9".
''' </summary>
Public Class clsListViewColumnSorter
    Implements IComparer

    ' Specifies the column to be sorted
    Private ColumnToSort As Integer

    ' Specifies the order in which to sort (i.e. 'Ascending').
    Private OrderOfSort As SortOrder

    ' Case insensitive comparer object
    Private ObjectCompare As CaseInsensitiveComparer

    ' Class constructor. Initializes various elements.
    Public Sub New()

        ' Initialize the column to '0'.
        ColumnToSort = 0

        ' Initialize the sort order to 'none'.
        OrderOfSort = SortOrder.None

        ' Initialize the CaseInsensitiveComparer object.
        ObjectCompare = New CaseInsensitiveComparer()
    End Sub

    ' Implementation of IComparer interface.
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

        Dim objListViewX, objListViewY As ListViewItem
        Dim intCompareResult As Integer

        ' Cast arguments.
        objListViewX = CType(x, ListViewItem)
        ' The casts run outside the Try, so an argument that is not a ListViewItem throws
        ' InvalidCastException to the caller. A Nothing item instead fails inside the Try and
        ' compares as equal.
        objListViewY = CType(y, ListViewItem)

        ' The function name doubles as the result variable and starts at 0. Any exception below,
        ' such as a SortColumn beyond an item's sub-items, leaves it at 0, so those items count as
        ' equal.
        Try

            ' Ensure both items exist.
            If IsNothing(objListViewX.SubItems(ColumnToSort)) Or IsNothing(objListViewY.SubItems(ColumnToSort)) Then
                Exit Try
            End If

            ' Compare the two items.
            intCompareResult = ObjectCompare.Compare(objListViewX.SubItems(ColumnToSort).Text, objListViewY.SubItems(ColumnToSort).Text)

            ' Calculate the results, based on the SortOrder and compare results.
            If (OrderOfSort = SortOrder.Ascending) Then
                ' Ascending sort is selected, return the compare results.
                Compare = intCompareResult
                ' Exit Try skips to the Return below with the result already set.
                Exit Try
            ElseIf (OrderOfSort = SortOrder.Descending) Then
                ' Descending sort is selected, return (the negative of) the compare results.
                Compare = (-intCompareResult)
                Exit Try
            Else
                'No sort so don't change order.
                Compare = 0
            End If

        Catch ex As Exception
            'Fail Silently
        End Try

        Return Compare

    End Function

    ' Gets or sets the number of the column to which to apply the sorting operation. (Defaults to '0').
    Property SortColumn() As Integer
        Set(ByVal Value As Integer)
            ' Not range-checked here. See the Try in Compare for what an out-of-range column does.
            ColumnToSort = Value
        End Set
        Get
            Return ColumnToSort
        End Get
    End Property

    ' Gets or sets the order in which to sort (i.e. 'Ascending'). (Defaults to 'None').
    Property Order() As SortOrder
        Set(ByVal Value As SortOrder)
            OrderOfSort = Value
        End Set
        Get
            Return OrderOfSort
        End Get
    End Property
End Class
