Imports System.Collections
Imports System.Windows.Forms
Imports Basler.IXSATRO.Communications
''' <summary>
''' An IComparer object that's used by the DataGridView to sort its rows.
''' </summary>
Public Class SecurityLevelComparer
    Implements IComparer

    ''' <summary>
    ''' Index into each row's SubItems; the constructor without a column argument uses 0.
    ''' </summary>
    Private _col As Integer
    'The column index to compare on.
    Private _sortOrder As SortOrder = SortOrder.Ascending
    ''' <summary>
    ''' Converts cell text to ISecurity.AccessLevels, so it must be set before Compare runs.
    ''' </summary>
    Private _security As ISecurity
    ''' <summary>
    ''' Property of the current objects Sort Order
    ''' </summary>
    ''' <value>New Sort Order</value>
    ''' <returns>Obtains the current Sort Order</returns>
    Public Property CurrentSortOrder() As SortOrder
        Get
            Return _sortOrder
        End Get
        Set(ByVal value As SortOrder)
            _sortOrder = value
        End Set
    End Property

    ''' <summary>
    '''  Initializes a new instance of the class with sort order.
    ''' </summary>
    ''' <param name="sortOrder">Sorting direction</param>
    ''' <param name="security">Security object for logon levels.</param>
    Public Sub New(ByVal security As ISecurity, Optional ByVal sortOrder As System.Windows.Forms.SortOrder = System.Windows.Forms.SortOrder.Ascending)
        _security = security
        _col = 0
        _sortOrder = sortOrder
    End Sub

    ''' <summary>
    '''  Initializes a new instance of the class with column number and sort order.
    ''' </summary>
    ''' <param name="column">Column to sort on.</param>
    ''' <param name="sortOrder">Sorting direction</param>
    ''' <param name="security">Security object for logon levels.</param>
    Public Sub New(ByVal security As ISecurity, ByVal column As Integer, Optional ByVal sortOrder As System.Windows.Forms.SortOrder = System.Windows.Forms.SortOrder.Ascending)
        _security = security
        _col = column
        _sortOrder = sortOrder
    End Sub

    ''' <summary>
    ''' Compares two rows in a DataGridView.
    ''' </summary>
    ''' <returns>A negative number if the first row's value is less than the second 
    ''' row's value. Zero if they are equal. A positive number if the first row's value 
    ''' is greater than the second row's value.</returns>
    ''' <remarks> NOTE: This is only called for 1 column at a time -- then a sort is reapplied 
    ''' for each column to correctly sort on multiple levels.</remarks>
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        'Shared variables (modifiers vs. Dim) offer little improvement in already fast sorting algorithm... so use Dim for clarity.
        Dim txt1 As String = DirectCast(x, ListViewItem).SubItems(_col).Text
        ' Rows are cast to ListViewItem, so any other row type throws InvalidCastException, and
        ' _col must exist in both rows.
        Dim txt2 As String = DirectCast(y, ListViewItem).SubItems(_col).Text

        'Convert the strings to AccessLevels so they can be compared correctly.
        Dim level1 As ISecurity.AccessLevels = _security.ConvertStringToEnum(txt1)
        Dim level2 As ISecurity.AccessLevels = _security.ConvertStringToEnum(txt2)

        'Compare the two items
        Select Case _sortOrder
            Case SortOrder.Ascending
                ' Ascending puts the lower level first: when x has the larger level value, level1
                ' - level2 is positive and x sorts after y. Math.Sign keeps the result in -1..1.
                Return Math.Sign(level1 - level2)
            Case SortOrder.Descending
                ' The operands are swapped, so the higher level comes first.
                Return Math.Sign(level2 - level1)
        End Select
    End Function
End Class
