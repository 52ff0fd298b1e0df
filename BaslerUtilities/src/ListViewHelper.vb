' Sorts ListView rows by the text in one sub-item column, read as text, integer, date, IPv4
' address, or IPv4 address with a port. ListViewItemComparer handles ascending order itself. For
' descending order it builds a nested DescendingComparer, passes it the two cell texts, and that
' comparer applies the same rules with the operands swapped. Both comparers use
' ConvertIPAddressToUInt32 to turn an address into one number. SetSortOrder changes the direction
' of an existing comparer. ListViewColumn is a separate holder for one column's header, width and
' order values.
imports System.Runtime.CompilerServices.RuntimeHelpers

''' <summary>
''' Each Compare call reads sub-item _col of both items, so every row being sorted needs at least
''' _col + 1 sub-items.
''' </summary>
Public Class ListViewItemComparer
     Implements System.Collections.IComparer

	Private _col As Integer = 0
	Private _sortOrder As SortOrder = SortOrder.Ascending
	Private _sortType As SortType = SortType.String

	Public ReadOnly Property CurrentSortOrder() As SortOrder
		Get
			Return _sortOrder
		End Get
	End Property

	''' <summary>
	''' The column stays 0, so rows compare by sub-item 0, which is the item's own text.
	''' </summary>
	Public Sub New(Optional ByVal sortOrder As SortOrder = SortOrder.Ascending, Optional ByVal sortType As SortType = SortType.String)
		_sortOrder = sortOrder
		_sortType = sortType
	End Sub
	Public Sub New(ByVal column As Integer, Optional ByVal sortOrder As SortOrder = SortOrder.Ascending, Optional ByVal sortType As SortType = SortType.String)
		_col = column
		_sortOrder = sortOrder
		_sortType = sortType
	End Sub

	Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
		Dim compareResult As Integer
		Dim xObj As String
		Dim yObj As String

		' A sort order of None matches neither case, so every pair returns 0.
		Select Case _sortOrder
		Case Windows.Forms.SortOrder.Ascending
			If _sortType = SortType.Integer Then
				xObj = DirectCast(x, ListViewItem).SubItems(_col).Text
				yObj = DirectCast(y, ListViewItem).SubItems(_col).Text
				' Non-numeric texts sort after numeric ones. When both are non-numeric, they
				' count as equal.
				If IsNumeric(xObj) AndAlso IsNumeric(yObj) Then
					' Example: "12" and "9" give Math.Sign(3) = 1, so 12 sorts after 9, while a
					' string sort would put "12" first.
					compareResult = Math.Sign(CInt(xObj) - CInt(yObj))
				ElseIf Not IsNumeric(xObj) AndAlso Not IsNumeric(yObj) Then
					compareResult = 0
				ElseIf Not IsNumeric(xObj) Then
					compareResult = 1
				ElseIf Not IsNumeric(yObj) Then
					compareResult = -1
				End If
			ElseIf _sortType = SortType.IP4Address Then
				Dim xObjInt As Long = ConvertIPAddressToUInt32(DirectCast(x, ListViewItem).SubItems(_col).Text)
				Dim yObjInt As Long = ConvertIPAddressToUInt32(DirectCast(y, ListViewItem).SubItems(_col).Text)
				compareResult = Math.Sign(xObjInt - yObjInt)
			ElseIf _sortType = SortType.IP4Address_wPort Then
				Dim xObjs As String() = DirectCast(x, ListViewItem).SubItems(_col).Text.Split(":"c)
				Dim xObjIP As Long = ConvertIPAddressToUInt32(xObjs(0))
				' Text without a colon gets an empty port, and String.Compare places that before
				' any non-empty port.
				Dim xPort As String = CStr(IIf(xObjs.Length < 2, "", xObjs(1)))
				Dim yObjs As String() = DirectCast(y, ListViewItem).SubItems(_col).Text.Split(":"c)
				Dim yObjIP As Long = ConvertIPAddressToUInt32(yObjs(0))
				Dim yPort As String = CStr(IIf(yObjs.Length < 2, "", yObjs(1)))
				If xObjIP = yObjIP Then
					' Ports compare as strings, so with equal addresses port 443 sorts before port
					' 80.
					compareResult = String.Compare(xPort, yPort)
				Else
					compareResult = Math.Sign(xObjIP - yObjIP)
				End If

			ElseIf _sortType = SortType.String Then
				compareResult = String.Compare(DirectCast(x, ListViewItem).SubItems(_col).Text, DirectCast(y, ListViewItem).SubItems(_col).Text)
			Else
				' If either text is not a date, compareResult keeps its initial 0 and the two rows
				' count as equal.
				If (IsDate(DirectCast(x, ListViewItem).SubItems(_col).Text)) And (IsDate(DirectCast(y, ListViewItem).SubItems(_col).Text)) Then
					compareResult = Date.Compare(CDate(DirectCast(x, ListViewItem).SubItems(_col).Text), CDate(DirectCast(y, ListViewItem).SubItems(_col).Text))
				End If
			End If
		Case Windows.Forms.SortOrder.Descending
			' A new comparer is built on every call and receives the cell texts rather than the
			' items, so its own _col plays no part in the result.
			Dim decend As New DescendingComparer(CInt(_col), _sortType)
			compareResult = decend.Compare(DirectCast(x, ListViewItem).SubItems(_col).Text, DirectCast(y, ListViewItem).SubItems(_col).Text)
		End Select

		Return compareResult
	End Function

	Public Sub SetSortOrder(ByVal newSortOrder As System.Windows.Forms.SortOrder)
		_sortOrder = newSortOrder
	End Sub
	Friend Shared Function ConvertIPAddressToUInt32(ByVal ipAddr As String) As Int64
		Dim addrBytes As Byte() = System.Net.IPAddress.Parse(ipAddr).GetAddressBytes()
		Return (CType(addrBytes(0), Int64) << 24) _
			 + (CType(addrBytes(1), Int64) << 16) _
			 + (CType(addrBytes(2), Int64) << 8) _
			 + (CType(addrBytes(3), Int64))
	End Function
	''' <summary>
	''' Compares the two strings it is given and gets descending order by swapping the operands in
	''' each comparison.
	''' </summary>
	Private Class DescendingComparer
        Implements System.Collections.IComparer

		Private _col As Integer = 0
		Private _sortType As SortType = SortType.String

		Friend Sub New(Optional ByVal sortType As SortType = SortType.String)
			_sortType = sortType
		End Sub
		Friend Sub New(ByVal column As Integer, Optional ByVal sortType As SortType = SortType.String)
			_col = column
			_sortType = sortType
		End Sub

		Friend Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
			Dim xObjects() As String
			Dim xObjIP as Long
            Dim xPort as string
            Dim yObjects() As String
			Dim yObjIP as Long
            Dim yPort as string
            Dim compareResult As Integer

			If _sortType = SortType.Integer Then
				' Non-numeric texts sort before numeric ones here, the reverse of the ascending
				' rule. Two non-numeric texts count as equal.
				If IsNumeric(x.ToString) AndAlso IsNumeric(y.ToString) Then
					compareResult = Math.Sign((CInt(y) - CInt(x)))
				ElseIf Not IsNumeric(x) AndAlso Not IsNumeric(y) Then
					compareResult = 0
				ElseIf Not IsNumeric(x) Then
					compareResult = -1
				ElseIf Not IsNumeric(y) Then
					compareResult = 1
				End If
			ElseIf _sortType = SortType.IP4Address Then
				Dim xObjInt As Long = ListViewItemComparer.ConvertIPAddressToUInt32(x.ToString)
				Dim yObjInt As Long = ListViewItemComparer.ConvertIPAddressToUInt32(y.ToString)
				compareResult = Math.Sign(yObjInt - xObjInt)
			ElseIf _sortType = SortType.IP4Address_wPort Then
				xObjects = x.ToString.Split(":"c)
                xObjIP = ListViewItemComparer.ConvertIPAddressToUInt32(xObjects(0))
				xPort = CStr(IIf(xObjects.Length < 2, "", xObjects(1)))
                yObjects = y.ToString.Split(":"c)
				yObjIP = ListViewItemComparer.ConvertIPAddressToUInt32(yObjects(0))
				yPort = CStr(IIf(yObjects.Length < 2, "", yObjects(1)))
				If xObjIP = yObjIP Then
					compareResult = String.Compare(yPort, xPort)
				Else
					compareResult = Math.Sign(yObjIP - xObjIP)
				End If
			ElseIf _sortType = SortType.String Then
				compareResult = String.Compare(y.ToString, x.ToString)
			Else
				' As in the ascending case, if either value is not a date the result stays 0.
				If (IsDate(x)) And (IsDate(y)) Then
					compareResult = Date.Compare(CDate(y), CDate(x))
				End If
			End If
			Return compareResult
		End Function
	End Class

	''' <summary>
	''' The last three members carry the same values as String, Integer and Date, so either name
	''' selects the same branch in Compare.
	''' </summary>
	Public Enum SortType
		[String]
		[Integer]
		[Date]
		IP4Address
        IP4Address_wPort
        StringSort = [String]
        NumberSort = [Integer]
        DateSort = [Date]
    End Enum
End Class

''' <summary>
''' Public fields that only the constructor sets; oldOrder is stored beside order unchanged.
''' </summary>
Public Class ListViewColumn
    Public header As String
    Public width As Integer
    Public order As Integer
    Public oldOrder As Integer
    Public Sub New(ByVal colHeader As String, ByVal colWidth As Integer, ByVal colOrder As Integer, ByVal colOldOrder As Integer)
        header = colHeader
        width = colWidth
        order = colOrder
        oldOrder = colOldOrder
    End Sub
End Class
