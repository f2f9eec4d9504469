Imports System.Collections

''' <summary>
''' Compares two ListViewItem objects by the text of the sub-item at SortColumn, ignoring case.
''' Columns listed in the constructor argument are compared as dates when both cells parse. Every
''' item must have a sub-item at SortColumn, or Compare throws.
''' </summary>
Public Class ListViewColumnSorter
    Implements IComparer

    ''' <summary>
    '''  Specifies the order in which to sort (i.e. 'Ascending').
    ''' </summary>
    Private OrderOfSort As SortOrder
    ''' <summary>
    ''' Case insensitive comparer object
    ''' </summary>
    Private ObjectCompare As CaseInsensitiveComparer

    ''' <summary>
    ''' This will be used in case one of your fields in the listview looks like a date field. 
    ''' This example will work only if you have converted the field to a datetime value in the 
    ''' listview items
    ''' </summary>
    Private m_DateTimeColumns As New List(Of Integer)

    ''' <summary>
    ''' Class constructor.  Initializes various elements
    ''' </summary>
    Public Sub New(lst As List(Of Integer))
        ' The list is kept by reference, not copied, so later changes to the caller's list change
        ' which columns sort as dates. Passing Nothing makes every Compare call throw.
        m_DateTimeColumns = lst
        ' Initialize the column to '0'.
        ColumnToSort = 0
        ' Initialize the sort order to 'none'.
        OrderOfSort = SortOrder.None
        ' Initialize the CaseInsensitiveComparer object.
        ObjectCompare = New CaseInsensitiveComparer()
    End Sub

    ''' <summary>
    ''' This method is inherited from the IComparer interface.  It compares the two objects passed using a case insensitive comparison.
    ''' </summary>
    ''' <param name="x">First object</param>
    ''' <param name="y">Second object</param>
    ''' <returns>The result of the comparison. "0" if equal, negative if 'x' is less than 'y' and positive if 'x' is greater than 'y'</returns>
    Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
        Dim compareResult As Integer
        Dim listviewX As ListViewItem
        Dim listviewY As ListViewItem

        ' Cast the objects to be compared to ListViewItem objects
        listviewX = DirectCast(x, ListViewItem)
        listviewY = DirectCast(y, ListViewItem)

        ' DateTime.Parse uses the current culture. If either cell fails to parse, only this pair
        ' falls back to text comparison, so a date cell compared with a non-date cell is ordered
        ' as text.
        If (m_DateTimeColumns.Contains(ColumnToSort)) Then
            Try
                Dim dtx As DateTime = DateTime.Parse(listviewX.SubItems(ColumnToSort).Text)
                Dim dty As DateTime = DateTime.Parse(listviewY.SubItems(ColumnToSort).Text)
                compareResult = ObjectCompare.Compare(dtx, dty)
            Catch ex As Exception
                compareResult = ObjectCompare.Compare(listviewX.SubItems(ColumnToSort).Text, listviewY.SubItems(ColumnToSort).Text)
            End Try
        Else
            ' Compare the two items
            compareResult = ObjectCompare.Compare(listviewX.SubItems(ColumnToSort).Text, listviewY.SubItems(ColumnToSort).Text)
        End If

        ' Calculate correct return value based on object comparison
        If OrderOfSort = SortOrder.Ascending Then
            ' Ascending sort is selected, return normal result of compare operation
            Return compareResult
        Else
            ' With SortOrder.None every pair reports equal, so no ordering is imposed.
            If OrderOfSort = SortOrder.Descending Then
                ' Descending sort is selected, return negative result of compare operation
                Return (-compareResult)
            Else
                ' Return '0' to indicate they are equal
                Return 0
            End If
        End If
    End Function

    ''' <summary>
    ''' Gets or sets the number of the column to which to apply the sorting operation (Defaults to '0'.
    ''' </summary>
    Public Property SortColumn() As Integer
        Set(value As Integer)
            ' No range check is made here; a bad index only fails once Compare runs.
            ColumnToSort = value
        End Set
        Get
            Return ColumnToSort
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the order of sorting to apply (for example, 'Ascending' or 'Descending').
    ''' </summary>
    Public Property Order() As SortOrder
        Set(value As SortOrder)
            OrderOfSort = value
        End Set
        Get
            Return OrderOfSort
        End Get
    End Property

    ''' <summary>
    ''' Specifies the column to be sorted
    ''' </summary>
    Private ColumnToSort As Integer

End Class
