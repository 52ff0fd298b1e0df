' Keeps a ListView whose rows carry BaslerListViewSubItem objects and stores each row's sub-item
' list in a Hashtable keyed by the text of its first sub-item. A row is built in three steps:
' CreateNewBaslerSubItems starts a staging list, AddBaslerSubItem fills it, and
' AddItemWithBaslerSubItems copies the staged entries onto a ListViewItem, stores the list and
' adds the row. The GetBaslerSubItems overloads read stored lists back as arrays. Enabled-state
' changes are routed through a CompatibilityHelper, and AutoResizeColumns sizes each column to the
' wider of its header and its cells.
Partial Public Class BaslerListView
    Implements ICompatibilityControl
    Implements IColumnControl
    Implements IControlTesting

    ''' <summary>
    ''' Designer constructor: it runs the parameterless constructor for normal setup and then
    ''' registers the control with the container.
    ''' </summary>
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()
        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows.Forms Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.Font = Basler.Utilities.FormUtils.GetNormalFont()

    End Sub

    ''' <summary>
    ''' Staging list for the row being built. It is Nothing until CreateNewBaslerSubItems runs, so
    ''' either AddBaslerSubItem overload called before that throws NullReferenceException.
    ''' </summary>
    Private _subItems As ArrayList
    ''' <summary>
    ''' Maps a row key, the text of its first sub-item, to that row's ArrayList of
    ''' BaslerListViewSubItem.
    ''' </summary>
    Private _items As New Hashtable

    ''' <summary>
    ''' The helper is handed the base-class enabled handlers as delegates, so the overrides below
    ''' can leave the decision to call them to the helper; it raises SetEnabled to change Enabled.
    ''' </summary>
    Private WithEvents _compatibilityHelper As New CompatibilityHelper( _
    AddressOf MyBase.OnEnabledChanged, AddressOf MyBase.OnParentEnabledChanged)
    '##########################################################################################################
    '#							Add the following to satisfy the implementation of ICompatible                #
    '##########################################################################################################
#Region "ICompatibilityControl Members"
    <System.ComponentModel.Browsable(False), System.ComponentModel.DefaultValue(True)> _
    Public Property IsCompatible() As Boolean Implements ICompatibilityControl.IsCompatible
        Get
            Return _compatibilityHelper.IsCompatible
        End Get
        Set(ByVal Value As Boolean)
            _compatibilityHelper.IsCompatible = Value
        End Set
    End Property
#End Region

    Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
        _compatibilityHelper.OnEnabledChanged(e, Enabled)

    End Sub

    Protected Overrides Sub OnParentEnabledChanged(ByVal e As EventArgs)
        _compatibilityHelper.OnParentEnabledChanged(e)
    End Sub

    ''' <summary>
    ''' Setting Enabled here raises OnEnabledChanged again, which passes back through the helper.
    ''' </summary>
    Private Sub _compatibilityHelper_SetEnabled(ByVal enabled As Boolean) Handles _compatibilityHelper.SetEnabled
        Me.Enabled = enabled
    End Sub

    Private _columnNumber As Integer = 1
    <System.ComponentModel.Category("Basler Properties"), System.ComponentModel.DefaultValue(1), _
    System.ComponentModel.Description("Column number the control is in.")> _
    Property ColumnNumber() As Integer Implements IColumnControl.ColumnNumber
        Get
            Return _columnNumber
        End Get
        Set(ByVal Value As Integer)
            ' Values below 1 are clamped, so 0 or -3 are stored as 1.
            If (Value < 1) Then
                _columnNumber = 1
            Else
                _columnNumber = Value
            End If
        End Set
    End Property

    Private _columnAlignment As ColumnControlAlignment = ColumnControlAlignment.Left
    <System.ComponentModel.Category("Basler Properties"), System.ComponentModel.DefaultValue(GetType(ColumnControlAlignment), "Left"), _
    System.ComponentModel.Description("Column alignment (left,center,right) default is left")> _
    Property ColumnAlignment() As ColumnControlAlignment Implements IColumnControl.ColumnAlignment
        Get
            Return _columnAlignment
        End Get
        Set(ByVal Value As ColumnControlAlignment)
            _columnAlignment = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    ReadOnly Property NeedsSpaceForErrorProvider() As Boolean Implements IColumnControl.NeedsSpaceForErrorProvider
        Get
            Return False
        End Get
    End Property

    Public Event KeysPressedForTesting As IControlTesting.KeysPressedForTestingEventHandler Implements IControlTesting.KeysPressedForTesting

    Private Sub KeyUp_Handler(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyUp
        Dim k As IControlTesting.KeyUpTestOptions
        ' A result of zero means no test key combination was pressed, and no event is raised.
        k = ControlHelpers.CheckTestKeyPresses(e)
        If k <> 0 Then RaiseEvent KeysPressedForTesting(k)
    End Sub
    Public Function AddItemWithBaslerSubItems(ByVal item As ListViewItem) As ListViewItem
        Dim subitem() As BaslerListViewSubItem
        subitem = GetBaslerSubItems(_subItems)

        item.SubItems.Clear()
        For i As Integer = 0 To subitem.Length - 1
            item.SubItems.Insert(i, subitem(i))
        Next
        ' The staged list is stored by reference, so call CreateNewBaslerSubItems before staging
        ' the next row or this row's stored list grows too. An empty staged list makes subitem(0)
        ' throw, and a repeated first-sub-item text makes Hashtable.Add throw ArgumentException.
        _items.Add(subitem(0).Text, _subItems)
        Items.Add(item)

        Return item
    End Function

    ''' <summary>
    ''' Clears both the visible rows and the key table so lookups never find removed rows.
    ''' </summary>
    Public Sub ClearBaslerItems()
        Items.Clear()
        _items.Clear()
    End Sub
    Public Function GetBaslerSubItems(ByVal key As Object) As BaslerListViewSubItem()
        Dim subitems As ArrayList = Nothing
        ' With an empty table, subitems stays Nothing. A key that is not in the table also
        ' gives Nothing from the Hashtable. Either way an empty array is returned.
        If _items.Count > 0 Then
            subitems = CType(_items(key), ArrayList)
        End If

        Return GetBaslerSubItems(If(subitems, New ArrayList))

    End Function
    ''' <summary>
    ''' Looks up by the row's first sub-item text, the same key AddItemWithBaslerSubItems stored.
    ''' </summary>
    Public Function GetBaslerSubItems(ByVal item As ListViewItem) As BaslerListViewSubItem()
        Return GetBaslerSubItems(GetItemKey(item))

    End Function
    Public Function GetBaslerSubItems(ByVal subItemsArrayList As ArrayList) As BaslerListViewSubItem()
        ' The upper bound is Count - 1, so an empty list gives a zero-length array and the loop is
        ' skipped.
        Dim SubitemArray(subItemsArrayList.Count - 1) As BaslerListViewSubItem
        For i As Integer = 0 To subItemsArrayList.Count - 1
            ' Any entry that is not a BaslerListViewSubItem throws InvalidCastException here.
            SubitemArray(i) = CType(subItemsArrayList.Item(i), BaslerListViewSubItem)
        Next
        Return SubitemArray
    End Function
    Public Function GetItemKey(ByVal item As ListViewItem) As Object
        Return item.SubItems(0).Text

    End Function
    Public Sub CreateNewBaslerSubItems()
        ' A fresh list is created instead of clearing the old one, so the list already stored for
        ' the previous row stays intact.
        _subItems = Nothing
        _subItems = New ArrayList
    End Sub
    Public Sub AddBaslerSubItem(ByVal item As BaslerListViewSubItem)
        _subItems.Add(item)
    End Sub
    Public Sub AddBaslerSubItem(ByVal text As String, ByVal obj As Object)
        Dim subItem As New BaslerListViewSubItem
        subItem.Text = text
        subItem.BaslerObject = obj
        _subItems.Add(subItem)
    End Sub

    Public Sub AutoResizeColumns()
        ' Marshals to the UI thread and returns; the re-invoked call does the work.
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf AutoResizeColumns))
            Exit Sub
        End If

        Dim itemWidth As Integer
        Dim subItemWidth As Integer
        Dim maxSubItemWidth As Single
        For Col As Integer = 0 To Columns.Count - 1
            'get the column header text width
            itemWidth = Basler.Utilities.FormUtils.MeasureTextWidth(Me, Columns(Col).Text)
            maxSubItemWidth = 0
            For Each item As ListViewItem In Items
                'get the subitem width
                If Col < item.SubItems.Count Then
                    subItemWidth = Basler.Utilities.FormUtils.MeasureTextWidth(Me, item.SubItems(Col).Text)
                    maxSubItemWidth = Math.Max(maxSubItemWidth, subItemWidth)
                End If
            Next
            ' The header wins if it is wider than the widest cell plus 2. Example: header 50,
            ' widest cell 40 gives 52 > 40; the last column then gets 70, other columns use header
            ' autosize. With a widest cell of 80, the last column gets 100.
            If ((itemWidth + 2) > maxSubItemWidth) Then
                If (Col = Columns.Count - 1) Then
                    Columns(Col).Width = itemWidth + 20
                Else
                    AutoResizeColumn(Col, ColumnHeaderAutoResizeStyle.HeaderSize)
                End If
            Else
                If (Col = Columns.Count - 1) Then
                    Columns(Col).Width = CInt(maxSubItemWidth) + 20
                Else
                    AutoResizeColumn(Col, ColumnHeaderAutoResizeStyle.ColumnContent)
                End If
            End If
        Next
    End Sub
End Class
