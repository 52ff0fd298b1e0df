Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.DataLibrary.Dnp
Imports Basler.IXSATRO.MainLibrary
Imports System.Windows.Forms

Public MustInherit Class DnpMappingController
    Inherits MappingController

    ''' <summary>
    ''' Marks a reserved slot in the user map. Slots are told apart by Name only, so a real
    ''' point with this name would be treated as empty.
    ''' </summary>
    Private Const _EMPTY_DESTINATION_NAME As String = "[EMPTY]"

#Region "Member Variables"

    Private _defaultSourceItems As New List(Of DnpItem)
    Private _defaultDestinationItems As New List(Of DnpItem)
    Private _sourceItems As New List(Of DnpItem)
    Private _destinationItems As New List(Of DnpItem)
    Private _dnpRules As MainLibrary.DnpRules

#End Region

#Region "Properties"

    Protected MustOverride ReadOnly Property DefaultMappingItemValues() As List(Of DnpItem)

    Protected MustOverride ReadOnly Property MappingType() As DnpMappingTypes
    Protected MustOverride ReadOnly Property ActiveNumOfPoints() As Integer

#End Region

#Region "Private Methods"

    Protected Sub New()
    End Sub

    Protected ReadOnly Property DnpRules() As MainLibrary.DnpRules
        Get
            Return _dnpRules
        End Get
    End Property

    ''' <summary>
    ''' Derived classes must implement this function to set and update the text on 
    ''' the Source and Target DNP Mapping lists.
    ''' </summary>
    Protected MustOverride Overloads Sub Initialize()

    ''' <summary>
    ''' Order matters: the rules must be set before the derived Initialize reads DnpRules, and
    ''' the defaults are filled before the base initialization runs.
    ''' </summary>
    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        ' Get the dnp rules manager
        _dnpRules = CType(app, MainLibrary.IDnpApp).Rules

        Initialize()

        MyBase.Initialize(app, viewNameSuffix, viewText)

    End Sub

    Protected Overrides Sub Custom_InitViewControls()

        With _view

            CType(.uiSourceListLabel, Label).Text = MLString.ml_string(1217, "DNP Points")
            CType(.uiDestinationListLabel, Label).Text = MLString.ml_string(1218, "DNP User Map")

            ' Hide Remove All Button
            CType(.uiRemoveAllButton, Button).Visible = False

            ' Set the view text
            CType(.uiViewText, Label).Text = .Text

        End With

    End Sub

    Protected Overrides Sub Custom_UpdateControlStates(ByVal destinationListCtl As CustomControls.BaslerListView, ByVal selectedItemObject As Object)

        With _view

            Dim selectedItem As DnpItem = CType(selectedItemObject, DnpItem)
            ' SelectedIndices(0) needs at least one selected row. _destinationItems is indexed
            ' by the control's row index, so both must hold the same order.
            Dim selectedIndex As Integer = destinationListCtl.SelectedIndices(0)
            Dim lastDestnIndex As Integer = destinationListCtl.Items.Count - 1
            ' Filled items sit above all [EMPTY] slots. Scanning down from the selection for
            ' the first [EMPTY] gives the last filled row, e.g. [A, B, C, EMPTY] with B
            ' selected gives 2: B can move up and down, C only up.
            Dim lastSelectedAllowedItemIndex As Integer = lastDestnIndex

            If selectedItem.Name = _EMPTY_DESTINATION_NAME Then

                .uiMoveUpButton.Enabled = False
                .uiMoveDownButton.Enabled = False
                .uiRemoveButton.Enabled = False

            Else

                .uiRemoveButton.Enabled = True

                ' Get the last selected allowed item index
                For i As Integer = selectedIndex To lastDestnIndex

                    If _destinationItems(i).Name = _EMPTY_DESTINATION_NAME Then

                        ' Get the last selected allowed item index
                        lastSelectedAllowedItemIndex = i - 1
                        Exit For

                    End If

                Next


                ' Both indices 0 means the user map holds a single point, so it cannot move.
                If selectedIndex = 0 AndAlso lastSelectedAllowedItemIndex = 0 Then

                    .uiMoveUpButton.Enabled = False
                    .uiMoveDownButton.Enabled = False

                ElseIf selectedIndex = 0 Then

                    ' Don't let first allowed item move up
                    .uiMoveUpButton.Enabled = False
                    .uiMoveDownButton.Enabled = True

                ElseIf selectedIndex = lastSelectedAllowedItemIndex Then

                    ' Don't let last allowed item move down
                    .uiMoveUpButton.Enabled = True
                    .uiMoveDownButton.Enabled = False

                Else

                    ' Item can move either way
                    .uiMoveUpButton.Enabled = True
                    .uiMoveDownButton.Enabled = True

                End If

            End If

        End With

    End Sub

    Protected Overrides Sub DisplaySelectedItemDetails(ByVal selectedItemObject As Object)
        ' Don't show any details for dnp points
    End Sub

    Protected Overrides Sub LoadSourceItems()

        Dim dnpItem As DnpItem = Nothing

        _defaultSourceItems.Clear()
        _sourceItems.Clear()

        For i As Integer = 0 To DefaultMappingItemValues.Count - 1

            dnpItem = DefaultMappingItemValues(i)

            ' Points not included by the current CC settings, active and staged, are left out
            ' of the source list.
            If App.CustomAppRules.CCIsIncludedInCCField(dnpItem.CC, App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.ActiveAndStaged)) Then

                _defaultSourceItems.Add(dnpItem)

            End If

        Next

        _sourceItems.AddRange(_defaultSourceItems)

    End Sub

    Protected Overrides Sub LoadDestinationItems()

        Dim dnpItem As DnpItem = Nothing

        _destinationItems.Clear()
        _defaultDestinationItems.Clear()

        For i As Integer = 0 To DefaultMappingItemValues.Count - 1

            ' Positions at or beyond ActiveNumOfPoints are always reserved. A point hidden by
            ' the CC settings gets no slot, so the list can be shorter than
            ' DefaultMappingItemValues.
            If i >= ActiveNumOfPoints Then

                ' Add reserved items
                _defaultDestinationItems.Add(CreateNewDestinationReservedItem(i))
                _destinationItems.Add(CreateNewDestinationReservedItem(i))

            Else

                ' Create a dnp item that is mapped to an active out pin by default
                dnpItem = CreateNewDestinationItem(i)

                ' Only include in list to the user if it is visible with the current CC settings
                If App.CustomAppRules.CCIsIncludedInCCField(dnpItem.CC, App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.ActiveAndStaged)) Then

                    ' Add default item
                    _defaultDestinationItems.Add(CreateNewDestinationReservedItem(i))
                    ' The saved default is a reserved slot, not the mapped point, so Reset and
                    ' Clear leave the user map with only [EMPTY] slots and every point back in
                    ' the source list.
                    _destinationItems.Add(dnpItem)

                End If

            End If


        Next

        ' Remove items from the source list that are current in the destination list

        Dim newSourceItems As New List(Of DnpItem)
        ' Removal works on a copy so _sourceItems keeps its entries while it is searched by
        ' destination ID below.
        newSourceItems.AddRange(_sourceItems)

        For i As Integer = 0 To _destinationItems.Count - 1

            Dim destnDnpItem As DnpItem = _destinationItems(i)

            ' Filled items come first, so the first [EMPTY] ends the scan.
            If destnDnpItem.Name = _EMPTY_DESTINATION_NAME Then

                ' All out points are mapped, remove the rest
                Exit For

            Else

                Dim sourceDnpItem As DnpItem = _sourceItems.Find(Function(s) s.ID = destnDnpItem.ID)
                newSourceItems.Remove(sourceDnpItem)

            End If

        Next

        _sourceItems.Clear()
        _sourceItems.AddRange(newSourceItems)

    End Sub

    Protected Overrides Sub AddSourceItems(ByVal listControl As BaslerListView)

        With listControl

            If _sourceItems IsNot Nothing Then

                For Each dnpItem As DnpItem In _sourceItems

                    ' Create new list view item
                    Dim listViewItem As New ListViewItem()

                    ' Create new sub items
                    .CreateNewBaslerSubItems()

                    ' Add id sub item
                    .AddBaslerSubItem(GetFormatedID(dnpItem.ID), dnpItem)

                    ' Add name and description column
                    .AddBaslerSubItem(dnpItem.Description, Nothing)

                    ' Add listview item to source listview
                    .AddItemWithBaslerSubItems(listViewItem)

                Next

            End If

        End With

    End Sub

    Protected Overrides Sub AddDestinationItems(ByVal listControl As BaslerListView)

        With listControl

            If _destinationItems IsNot Nothing Then

                For i As Integer = 0 To _destinationItems.Count - 1

                    Dim dnpItem As DnpItem = _destinationItems(i)

                    ' Create new list view item
                    Dim listViewItem As New ListViewItem()

                    ' Format the ID
                    Dim nameColumnText As String = dnpItem.Description
                    ' Reserved slots have an empty Description, so their name column stays
                    ' blank; filled rows show "point ID - description". The first column shows
                    ' the map position i, not the point ID.
                    Dim nameColumn As String = dnpItem.Name

                    ' Create new sub items
                    .CreateNewBaslerSubItems()

                    ' Add id sub item
                    .AddBaslerSubItem(GetFormatedID(i), dnpItem)

                    ' Format the name column and text
                    If nameColumn <> _EMPTY_DESTINATION_NAME Then

                        nameColumnText = String.Format("{0} - {1}", GetFormatedID(dnpItem.ID), dnpItem.Description)

                    End If

                    ' Add name column sub item
                    .AddBaslerSubItem(nameColumnText, Nothing)

                    ' Add listview item to source listview
                    .AddItemWithBaslerSubItems(listViewItem)

                Next

            End If

        End With

    End Sub

    Protected Overrides Sub RefreshItemText(ByVal listControl As BaslerListView)
        ' Don't Refresh Item Text
    End Sub

    Protected Overrides Function Custom_Add(ByVal sourceListCtl As BaslerListView, ByVal destinationListCtl As BaslerListView, ByVal selectedItems As System.Windows.Forms.ListView.SelectedListViewItemCollection, ByVal firstSelectedDestIndex As Integer, ByRef lastSelectedDestIndex As Integer) As Boolean

        Dim actionResult As Boolean = False

        Try

            Dim selectedDnpItems As New List(Of DnpItem)

            ' Convert selected items to items
            For Each selectedItem As ListViewItem In selectedItems

                Dim selectedDnpItem As DnpItem = CType(sourceListCtl.GetBaslerSubItems(selectedItem)(0).BaslerObject, DnpItem)
                selectedDnpItems.Add(selectedDnpItem)

            Next

            actionResult = Me.AddItems(selectedDnpItems, firstSelectedDestIndex)

            ' Return the selected dest index
            If actionResult Then

                ' AddItems may have moved firstSelectedDestIndex up to the first empty slot,
                ' so this counts from where insertion began: start 2 with three items gives 5,
                ' one past the last added row.
                lastSelectedDestIndex = firstSelectedDestIndex + selectedDnpItems.Count

            Else

                ' On failure the selection stays at the starting slot.
                lastSelectedDestIndex = firstSelectedDestIndex

            End If

        Catch ex As Exception

            Log.Error(ex)
            actionResult = False

        End Try

        Return actionResult

    End Function

    Protected Overrides Function Custom_AddAll(ByVal firstSelectedDestIndex As Integer) As Boolean

        Dim actionResult As Boolean = False

        Try

            Dim selectedDnpItems As New List(Of DnpItem)
            selectedDnpItems.AddRange(_sourceItems)
            actionResult = Me.AddItems(selectedDnpItems, firstSelectedDestIndex)

        Catch ex As Exception

            Log.Error(ex)
            actionResult = False

        End Try

        Return actionResult

    End Function

    Protected Overrides Function Custom_Remove(ByVal destinationListCtl As CustomControls.BaslerListView, ByVal selectedItems As System.Windows.Forms.ListView.SelectedListViewItemCollection, ByRef allItemsRemoved As Boolean, ByRef firstSelectedDestIndex As Integer) As Boolean

        Dim actionResult As Boolean = False

        Try

            Dim selectedDnpItems As New Dictionary(Of Integer, DnpItem)

            ' Create a list of type DestinationItem(index, item)
            For Each selectedItem As ListViewItem In selectedItems

                Dim selectedDnpItem As DnpItem = CType(destinationListCtl.GetBaslerSubItems(selectedItem)(0).BaslerObject, DnpItem)
                Dim itemIndex As Integer = destinationListCtl.Items.IndexOf(selectedItem)

                ' Reserved slots are skipped so they are never sent back to the source list.
                If selectedDnpItem.Name <> _EMPTY_DESTINATION_NAME Then

                    selectedDnpItems.Add(itemIndex, selectedDnpItem)

                End If

            Next

            actionResult = Me.RemoveItems(selectedDnpItems, firstSelectedDestIndex, allItemsRemoved)

        Catch ex As Exception

            Log.Error(ex)
            actionResult = False

        End Try

        Return actionResult

    End Function

    Protected Overrides Function Custom_MoveDown(ByVal destinationListCtl As CustomControls.BaslerListView, ByVal selectedItem As System.Windows.Forms.ListViewItem, ByRef newSelectedIndex As Integer) As Boolean

        Dim actionResult As Boolean = False

        Try

            actionResult = Me.MoveItem(1, destinationListCtl, selectedItem, newSelectedIndex)

        Catch ex As Exception

            Log.Error(ex)
            actionResult = False

        End Try

        Return actionResult

    End Function

    Protected Overrides Function Custom_MoveUp(ByVal destinationListCtl As CustomControls.BaslerListView, ByVal selectedItem As System.Windows.Forms.ListViewItem, ByRef newSelectedIndex As Integer) As Boolean

        Dim actionResult As Boolean = False

        Try

            actionResult = Me.MoveItem(-1, destinationListCtl, selectedItem, newSelectedIndex)

        Catch ex As Exception

            Log.Error(ex)
            actionResult = False

        End Try

        Return actionResult

    End Function

    Protected Overrides Sub Custom_Reset()

        ' Reset the source list items
        _sourceItems.Clear()
        _sourceItems.AddRange(_defaultSourceItems)

        ' Reset the destination list items
        _destinationItems.Clear()
        _destinationItems.AddRange(_defaultDestinationItems)

    End Sub

    Protected Overrides Sub Custom_Clear()

        ' reset list of source items
        _sourceItems.Clear()
        _sourceItems.AddRange(_defaultSourceItems)

        ' Reset the destination list items
        _destinationItems.Clear()
        _destinationItems.AddRange(_defaultDestinationItems)

    End Sub

    Protected Overrides Function Custom_Save() As Boolean

        ' Set list of destination items 
        Dim destinationItems As New List(Of DnpItem)
        For i As Integer = 0 To _destinationItems.Count - 1

            ' Reserved slots are not saved; the filled points go to the device in their
            ' current order.
            If _destinationItems(i).Name <> _EMPTY_DESTINATION_NAME Then

                destinationItems.Add(CType(_destinationItems(i), DnpItem))

            End If

        Next

        ' Save data in binary
        Return _dnpRules.SendAndSaveMappingData(Me.MappingType, destinationItems, Me.View)


    End Function

    Private Function CreateNewDestinationReservedItem(ByVal index As Integer) As DnpItem

        Return New DnpItem(index, _EMPTY_DESTINATION_NAME, String.Empty, String.Empty)

    End Function

    Private Function CreateNewDestinationItem(ByVal newID As Integer) As DnpItem

        ' GetMappedValue gives the index into DefaultMappingItemValues for map position newID;
        ' it must fall within that list.
        Dim mappedValue As Integer = _dnpRules.GetMappedValue(Me.MappingType, newID, Me.ActiveNumOfPoints)
        Dim dnpItem As DnpItem = CType(Me.DefaultMappingItemValues.Item(mappedValue), DnpItem)

        Return CreateNewDestinationItem(dnpItem)

    End Function

    Private Function CreateNewDestinationItem(ByVal oldItem As DnpItem) As DnpItem

        With oldItem

            ' Returns a new DnpItem, so the destination entry is a separate object from the
            ' default or source item.
            Return New DnpItem(.ID, .Name, .Description, .CC)

        End With

    End Function

    Private Function GetFormatedID(ByVal id As Integer) As String

        Dim formatedID As String = String.Empty

        ' More than 1000 points uses four digits: with 1001 points, ID 7 shows as "0007"; with
        ' 1000 or fewer, "007".
        If Me.DefaultMappingItemValues.Count - 1 > 999 Then

            formatedID = Format(id, "0000")

        Else

            formatedID = Format(id, "000")

        End If

        Return formatedID

    End Function

    ''' <summary>
    ''' selectedIndex is ByRef: when the chosen slot is [EMPTY], it is moved to the first
    ''' earlier [EMPTY] so added points stay packed above the reserved slots.
    ''' </summary>
    Private Function AddItems(ByVal items As List(Of DnpItem), ByRef selectedIndex As Integer) As Boolean

        Dim actionResult As Boolean = False

        Try

            ' An out-of-range index throws here, and the add is logged and reported as failed.
            Dim destinationItem As DnpItem = _destinationItems(selectedIndex)

            ' If the destination item the user selected is empty, find the first empty index and insert there
            Dim startingAddedIndex As Integer = 0
            If destinationItem.Name = _EMPTY_DESTINATION_NAME Then

                For i As Integer = 0 To selectedIndex - 1

                    If _destinationItems(i).Name = _EMPTY_DESTINATION_NAME Then

                        selectedIndex = i
                        Exit For

                    End If

                Next

            End If


            ' Each Insert is paired with removing the last entry, so the list length stays the
            ' same; the entry dropped is the last slot.
            startingAddedIndex = selectedIndex

            ' Move items the user selected from the source list to the destination list
            For Each item As DnpItem In items

                ' Remove items from the source list
                _sourceItems.Remove(item)

                ' Insert items into the destination list
                _destinationItems.Insert(startingAddedIndex, CreateNewDestinationItem(item))

                ' Remove last empty item
                _destinationItems.RemoveAt(_destinationItems.Count - 1)

                ' Increment the added index
                startingAddedIndex += 1

            Next

            actionResult = True

        Catch ex As Exception

            Log.Error(ex)
            actionResult = False

        End Try

        Return actionResult

    End Function

    Private Function RemoveItems(ByVal items As Dictionary(Of Integer, DnpItem), ByRef selectedIndex As Integer, ByRef allItemsRemoved As Boolean) As Boolean

        Dim actionResult As Boolean = False

        Try

            Dim i As Integer = 0

            ' --- Remove old item from destination list and put it back into order that it was added in

            For Each index As Integer In items.Keys

                ' Keys are the rows being removed. Each row becomes a reserved slot and its
                ' point goes back into the source list sorted by ID, e.g. source IDs 2, 5, 9
                ' plus 7 gives 2, 5, 7, 9; 12 would be appended.
                Dim removedDnpItem As DnpItem = items.Item(index)

                ' Place back into the source list in order of insertion
                _destinationItems(index) = CreateNewDestinationReservedItem(index)

                ' Check if the source list has items, if table is empty, just add the item
                If _sourceItems.Count <= 0 Then

                    _sourceItems.Add(removedDnpItem)

                Else

                    ' Add item into the source list, in order by their id
                    For i = 0 To _sourceItems.Count - 1

                        If removedDnpItem.ID < _sourceItems.Item(i).ID Then

                            ' Insert item before the current index
                            _sourceItems.Insert(i, removedDnpItem)
                            Exit For

                        ElseIf i = _sourceItems.Count - 1 Then

                            _sourceItems.Add(removedDnpItem)

                        End If

                    Next

                End If

            Next

            ' ---- Remove all items from destination list.  We are doing this so that we can keep the current order of items. ----

            ' 1. Create new list of all non empty dnp items
            Dim currentDestinationItems As New List(Of DnpItem)
            ' Captured before the rebuild so the list regains its full length once [EMPTY]
            ' slots are added back.
            Dim destinationListCount As Integer = _destinationItems.Count
            allItemsRemoved = True

            For i = 0 To destinationListCount - 1

                ' Only add to list if not an empty dnp item
                If _destinationItems(i).Name <> _EMPTY_DESTINATION_NAME Then

                    ' destination contains item, all items are not removed
                    ' Use currentDestinationItems to create new order
                    currentDestinationItems.Add(_destinationItems(i))

                End If

            Next

            ' 2. Remove all items from destination list
            _destinationItems.Clear()
            ' Surviving points close up toward the top in their current order; the reserved
            ' slots after them are numbered by their new position.
            _destinationItems.AddRange(currentDestinationItems)

            ' 3. Add empty dnp items back into the list
            For i = currentDestinationItems.Count To destinationListCount - 1
                _destinationItems.Add(CreateNewDestinationReservedItem(i))
            Next

            If currentDestinationItems.Count <= 0 Then
                ' No more items in destination list, all items removed
                allItemsRemoved = True

            Else
                allItemsRemoved = False

            End If

            ' Set the selected index for the screen
            If selectedIndex > 0 AndAlso _destinationItems(selectedIndex).Name = _EMPTY_DESTINATION_NAME Then

                ' If the selection now lands on an [EMPTY] row, it steps back one row.
                selectedIndex -= 1

            ElseIf selectedIndex <= 0 Then

                selectedIndex = 0

            End If

            actionResult = True

        Catch ex As Exception

            Log.Error(ex)
            actionResult = False

        End Try

        Return actionResult

    End Function

    ''' <summary>
    ''' indexOffset is +1 for down and -1 for up. There is no bounds check here: the button
    ''' states keep moves within the filled rows, and an out-of-range index throws, is logged
    ''' and returns False.
    ''' </summary>
    Private Function MoveItem(ByVal indexOffset As Integer, ByVal destinationListCtl As BaslerListView, ByVal selectedItem As ListViewItem, ByRef newSelectedIndex As Integer) As Boolean

        Dim actionResult As Boolean = False

        Try

            ' Get selected item
            Dim selectedItemObj As DnpItem = CType(destinationListCtl.GetBaslerSubItems(selectedItem)(0).BaslerObject, DnpItem)
            Dim fromIndex As Integer = destinationListCtl.Items.IndexOf(selectedItem)
            Dim toIndex As Integer = fromIndex + indexOffset

            ' Get toIndex Item
            Dim toIndexDnpItem As DnpItem = _destinationItems(toIndex)

            ' Swap the objects
            _destinationItems(fromIndex) = toIndexDnpItem
            _destinationItems(toIndex) = selectedItemObj

            newSelectedIndex = toIndex

            actionResult = True

        Catch ex As Exception

            Log.Error(ex)
            actionResult = False

        End Try

        Return actionResult

    End Function

#End Region

End Class
