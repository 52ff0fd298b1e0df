Imports System.Collections
Imports System.Windows.Forms
Imports Basler.IXSATRO.Communications
''' <summary>
''' An IComparer object that's used by the DataGridView to sort its rows.
''' </summary>
Public Class SecurityUserNameComparer
    Implements IComparer

    ''' <summary>
    ''' Index into each row's SubItems; the constructor without a column argument uses 0.
    ''' </summary>
    Private _col As Integer
    ' The column index to compare on.
    Private _emptyUser As String
    'The username of the "empty" user placeholder in the Security ListView.
    Private _sortOrder As SortOrder = SortOrder.Ascending


    ''' <summary>
    ''' Property of the current objects Sort Order
    ''' </summary>
    Public Property CurrentSortOrder() As SortOrder
        Get
            Return _sortOrder
        End Get
        Set(ByVal value As SortOrder)
            _sortOrder = value
        End Set
    End Property

    ''' <summary>
    ''' Initializes a new instance of the class with sort order.
    ''' </summary>
    Public Sub New(Optional ByVal sortOrder As System.Windows.Forms.SortOrder = System.Windows.Forms.SortOrder.Ascending)
        _col = 0
        _sortOrder = sortOrder
        ' An empty placeholder name turns off the bottom-of-list rule below, so every row sorts by
        ' text.
        _emptyUser = String.Empty
    End Sub

    ''' <summary>
    '''  Initializes a new instance of the class with column number and sort order.
    ''' </summary>
    Public Sub New(ByVal column As Integer, ByVal emptyUser As String, Optional ByVal sortOrder As System.Windows.Forms.SortOrder = System.Windows.Forms.SortOrder.Ascending)
        'Set up the properties used for sorting
        _col = column
        _emptyUser = emptyUser
        _sortOrder = sortOrder
    End Sub

    ''' <summary>
    ''' Compares two rows in a DataGridView.
    ''' </summary>
    ''' <returns>A negative number if the first row's value is less than the second 
    ''' row's value. Zero if they are equal. A positive number if the first row's value 
    ''' is greater than the second row's value.</returns>
    ''' <remarks>
    ''' 1) This is only called for 1 column at a time -- then a sort is reapplied 
    '''    for each column to correctly sort on multiple levels.
    ''' 2) The empty user placeholder always sorts to the bottom of the list. This simplifies the 
    '''    interface for BESTLink Devices (which has only one place to add a new user), but has the 
    '''    potential to be confusing for more complex/advanced devices. The alternative is to widen 
    '''    the column so that the empty user identifier isn't truncated.</remarks>

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        'Shared variables (modifiers vs. Dim) offer little improvement in already fast sorting algorithm... so use Dim for clarity.
        Dim txt1 As String = DirectCast(x, ListViewItem).SubItems(_col).Text
        Dim txt2 As String = DirectCast(y, ListViewItem).SubItems(_col).Text

        ' This runs before the sort-order switch, so the placeholder stays last in both
        ' directions.
        If _emptyUser <> String.Empty Then
            If txt1 = _emptyUser AndAlso txt2 = _emptyUser Then
                ' Two placeholder rows compare equal, which keeps the comparison consistent for
                ' the sort.
                Return 0
            ElseIf txt1 = _emptyUser Then
                ' A positive result moves x, the placeholder, after y.
                Return 1
            ElseIf txt2 = _emptyUser Then
                Return -1
            End If
        End If

        Select Case _sortOrder
            Case SortOrder.Ascending
                ' String.Compare without further arguments is case-sensitive and uses the current
                ' culture.
                Return String.Compare(txt1, txt2)
            Case SortOrder.Descending
                ' The arguments are swapped to reverse the order.
                Return String.Compare(txt2, txt1)
        End Select
    End Function
End Class
