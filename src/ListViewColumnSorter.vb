Option Compare Binary
Option Explicit On
Option Infer On

''' <summary>
''' Compares ListView items by the text of one column, ignoring case. Numbers and dates are compared
''' as text, so "10" sorts before "9", and "2.5" before "12".
''' </summary>
Public Class ListViewColumnSorter
    Implements System.Collections.IComparer

    ''' <summary>
    ''' Specifies the column to be sorted
    ''' </summary>
    Private ColumnToSort As Integer

    ''' <summary>
    ''' Specifies the order in which to sort (i.e. 'Ascending').
    ''' </summary>
    Private OrderOfSort As SortOrder

    ''' <summary>
    ''' Case insensitive comparer object
    ''' </summary>
    Private ObjectCompare As System.Collections.CaseInsensitiveComparer

    ''' <summary>
    ''' Class constructor.  Initializes various elements
    ''' </summary>
    Public Sub New()
        ' Initialize the column to '0'
        ColumnToSort = 0

        ' Initialize the sort order to 'none'
        OrderOfSort = SortOrder.None

        ' Initialize the CaseInsensitiveComparer object
        ObjectCompare = New CaseInsensitiveComparer()

    End Sub

    ''' <summary>
    ''' This method is inherited from the IComparer interface.  It compares the two objects passed using a case insensitive comparison.
    ''' </summary>
    ''' <param name="x">First object to be compared</param>
    ''' <param name="y">Second object to be compared</param>
    ''' <returns>The result of the comparison. "0" if equal, negative if 'x' is less than 'y' and positive if 'x' is greater than 'y'</returns>
    Public Function Compare(
        ByVal x As Object,
        ByVal y As Object) As Integer Implements IComparer.Compare

        Dim ListviewX As ListViewItem
        Dim ListviewY As ListViewItem

        ' Any object other than a ListViewItem makes the cast throw before the protected block
        ' below.
        ListviewX = CType(x, ListViewItem)
        ListviewY = CType(y, ListViewItem)

        ' Compare the two items
        Dim compareResult As Integer

        ' If either item has fewer subitems than SortColumn needs, the exception is swallowed and
        ' compareResult stays 0. Such items compare as equal, so their order is left to the sort.
        Try
            ' The comparer was built with the culture that was current when this sorter was
            ' created. A later culture change does not affect the comparison.
            compareResult = ObjectCompare.Compare(ListviewX.SubItems(ColumnToSort).Text, ListviewY.SubItems(ColumnToSort).Text)
        Catch ex As Exception

        End Try

        ' Calculate correct return value based on object comparison and sorting order
        If (OrderOfSort = SortOrder.Ascending) Then
            ' Ascending sort is selected, return typical result of compare operation
            Return compareResult

        ElseIf (OrderOfSort = SortOrder.Descending) Then
            ' Descending sort is selected, return negative result of compare operation
            Return (-compareResult)
        Else
            ' Return '0' to indicate they are equal
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Gets or sets the number of the column to which to apply the sorting operation (Defaults to '0').
    ''' </summary>
    Public Property SortColumn() As Integer
        Set(ByVal Value As Integer)
            ColumnToSort = Value
        End Set
        Get
            Return ColumnToSort
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the order of sorting to apply (for example, 'Ascending' or 'Descending').
    ''' </summary>
    Public Property Order() As SortOrder
        Set(ByVal Value As SortOrder)
            OrderOfSort = Value
        End Set
        Get
            Return OrderOfSort
        End Get
    End Property
End Class
