' Drives a two-list mapping editor that places Modbus source registers into a fixed-length list of
' poll block slots by overriding the hooks of MappingController. LoadSourceItems filters the
' rules' default items into a source collection keyed by register. LoadDestinationItems then
' builds one slot per register in the mapping range and removes items that are already mapped from
' the source list, so it must run second. The add, remove and move handlers edit the working lists
' _sourceItems and _destinationItems. They treat a slot whose Register is 9874 as open and rely on
' each slot's ID matching its list index, and AddSourceItems and AddDestinationItems redraw the
' lists from them. Reset and Clear restore the defaults, and Save passes the slot list to the
' mapping rules.
Imports System.Text

Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary

Imports Basler.IXSATRO.DataLibrary.ModbusCollection
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.IXSATRO.DataLibrary.BinaryPointCollection


''' <summary>
''' Controller housing logic shared between different views
''' </summary>
Public Class ModbusMappingController
    Inherits MappingController

#Region " Variables "

    ''' <summary>Construct a list from the default Modbus items </summary>
    Private _defaultSourceItems As New Basler.IXSATRO.DataLibrary.ModbusCollection
    ''' <summary>Construct a list of avaiable unassigned destinations. System adds reserved names for consecuative Unassigned items</summary>
    Private _defaultDestinationItems As New List(Of ModbusItem)
    ''' <summary>The current working list of source items </summary>
    Private _sourceItems As New List(Of ModbusItem)
    ''' <summary>The current working list of destination items</summary>
    Private _destinationItems As New List(Of ModbusItem)

    ''' <summary>Base modbus mapping functionality for style numbers </summary>
    Private _mappingRules As Basler.IXSATRO.MainLibrary.ModbusMappingRules = Nothing
    Private _modbusApp As Basler.IXSATRO.MainLibrary.IModbusMappingApp = Nothing

#End Region

    ''' <summary>
    ''' _mappingRules is taken from the application before MyBase.Initialize runs, so it is already
    ''' set if the base initialization reaches overrides here that use it, such as
    ''' LoadDestinationItems or DisplaySelectedItemDetails. The cast fails if app does not implement
    ''' IModbusMappingApp.
    ''' </summary>
    Protected Overrides Sub Initialize(app As Basler.IXSATRO.MainLibrary.IApplication, viewNameSuffix As String, viewText As String)

        _mappingRules = CType(app, Basler.IXSATRO.MainLibrary.IModbusMappingApp).ModbusRules

        MyBase.Initialize(app, viewNameSuffix, viewText)

    End Sub

    ''' <summary>
    ''' Relabels the two lists and hides the add-all and remove-all buttons, which matches
    ''' Custom_AddAll performing no bulk add and returning False.
    ''' </summary>
    Protected Overrides Sub Custom_InitViewControls()
        With _view
            CType(.uiSourceListLabel, Label).Text = MLString.ml_string(1249, "Source Registers")
            CType(.uiDestinationListLabel, Label).Text = MLString.ml_string(1250, "Poll Block Registers")
            .uiAddAllButton.Visible = False
            .uiRemoveAllButton.Visible = False
            CType(.uiViewText, Label).Text = .Text
        End With
    End Sub

    ''' <summary>
    ''' Builds the details text for the selected row. An open slot (Register 9874) shows only the
    ''' uppercased destination label and the same ID-based number that AddDestinationItems puts in
    ''' its first column. Any other item shows category, register ID/size/type and description, each
    ''' value indented by formatOptionSubitem.
    ''' </summary>
    Protected Overrides Sub DisplaySelectedItemDetails(selectedItemObject As Object)

        Dim sb As New StringBuilder
        Dim item As ModbusItem = CType(selectedItemObject, ModbusItem)
        Dim formatOptionItem As String = "{0}{1}{2}"
        Dim formatOptionSubitem As String = "      "

        If item.Register = 9874 Then
            sb.Append(String.Format("{0}:{1}", CType(_view.uiDestinationListLabel, Label).Text.ToUpper, vbCrLf))
            sb.Append(String.Format("{0} - {1}", item.ID + 9875, item.Description))
        Else
            With sb
                .Append(String.Format(MLString.ml_string(1251, "CATEGORY:{0}"), vbCrLf))
                .Append(String.Format(formatOptionItem, formatOptionSubitem, item.Category, vbCrLf))
                .Append(String.Format(MLString.ml_string(1252, "REGISTER INFORMATION (ID, Size, Type):{0}"), vbCrLf))
                .Append(String.Format("{0}{1}, {2}, {3}{4}", formatOptionSubitem, item.Register, item.RegisterSize, item.Type, vbCrLf))
                .Append(String.Format(MLString.ml_string(1253, "DESCRIPTION:{0}"), vbCrLf))
                .Append(String.Format(formatOptionItem, formatOptionSubitem, item.Description, vbCrLf))

                ' Bit-mapped items list their sub items on one indented line, each resolved
                ' through _mappingRules.BinaryPoints by its ID. The branches put the indent only
                ' before the first entry and a comma after every entry but the last. For sub items
                ' 3, 5 and 8 the line reads '      A (3), B (5), C (8)', and a single sub item
                ' gets the indent and no comma.
                If item.KeyType = ModbusKeyType.BitMapped AndAlso item.SubItems.Count > 0 Then
                    .Append(String.Format(MLString.ml_string(1254, "SUB ITEMS:{0}"), vbCrLf))

                    For x As Integer = 0 To item.SubItems.Count - 1
                        Dim subItemBitmapId As Integer = CInt(item.SubItems(x))
                        Dim subItemDesc As String = _mappingRules.BinaryPoints(subItemBitmapId).Description
                        Dim subItemStr As String = String.Format("{0} ({1})", subItemDesc, subItemBitmapId)

                        If x = 0 AndAlso x <> item.SubItems.Count - 1 Then
                            .Append(String.Format("{0}{1}, ", formatOptionSubitem, subItemStr))
                        ElseIf x = 0 AndAlso x = item.SubItems.Count - 1 Then
                            .Append(String.Format("{0}{1}", formatOptionSubitem, subItemStr))
                        ElseIf x = item.SubItems.Count - 1 Then
                            .Append(String.Format("{0}", subItemStr))
                        Else
                            .Append(String.Format("{0}, ", subItemStr))
                        End If
                    Next
                End If
            End With
        End If

        DisplayDetails(sb.ToString)
    End Sub

    ''' <summary>
    ''' Maps the selected source items into consecutive destination slots starting at
    ''' firstSelectedDestIndex, in selection order, one slot per register. When the run would pass
    ''' the end of the slot list or covers a slot that is not open, it shows a warning, changes
    ''' nothing and returns False. Otherwise it updates both working lists, sets
    ''' lastSelectedDestIndex to the slot just past the last one written and returns True.
    ''' </summary>
    Protected Overrides Function Custom_Add(sourceListCtl As BaslerListView, destinationListCtl As BaslerListView, selectedItems As System.Windows.Forms.ListView.SelectedListViewItemCollection, firstSelectedDestIndex As Integer, ByRef lastSelectedDestIndex As Integer) As Boolean

        Dim returnStatus As Boolean = False

        Try
            Dim selectedSourceModbusItems As New List(Of ModbusItem)
            Dim totalSourceRegisterSize As Integer = 0

            ' Each row carries its ModbusItem in its first sub item, as set up by AddSourceItems.
            ' Sizes are summed because a multi-register item fills one slot per register.
            For Each lvItem As ListViewItem In selectedItems
                Dim modbusItem As ModbusItem = CType(sourceListCtl.GetBaslerSubItems(lvItem)(0).BaslerObject, ModbusItem)
                selectedSourceModbusItems.Add(modbusItem)
                totalSourceRegisterSize += modbusItem.RegisterSize
            Next

            ' make sure we have room for this item/s in the destination's poll block list.
            If totalSourceRegisterSize > destinationListCtl.Items.Count - firstSelectedDestIndex Then
                ' Example: with 100 slots and firstSelectedDestIndex 98, two slots remain, so a
                ' total size of 3 is refused here before anything is changed.
                Dim msg As String = MLString.ml_string(1255, "The selected source item(s) cannot be mapped to the selected destination position.")
                DisplayWarning(msg)
                Exit Try
            End If

            Dim destModbusItem As ModbusItem
            ' Every slot the run would cover must be open (Register 9874). A single mapped slot
            ' anywhere in the range rejects the whole add, so no existing mapping is overwritten.
            For x As Integer = firstSelectedDestIndex To firstSelectedDestIndex + totalSourceRegisterSize - 1
                Dim lvItem As ListViewItem = destinationListCtl.Items(x)
                destModbusItem = CType(destinationListCtl.GetBaslerSubItems(lvItem)(0).BaslerObject, ModbusItem)
                If destModbusItem.Register <> 9874 Then
                    Dim msg As String = MLString.ml_string(1256, "The selected destination item(s) has already been mapped.")
                    DisplayWarning(msg)
                    Exit Try
                End If
            Next

            ' Source items are removed only after both checks pass, so a rejected add leaves both
            ' lists untouched.
            For Each modbusItem As ModbusItem In selectedSourceModbusItems
                ' Remove the selected items from sourceitems array
                _sourceItems.Remove(modbusItem)
            Next

            ' Register i of each item goes to slot lastSelectedDestIndex + i with register
            ' BaseRegister + i. RemoveAt followed by Insert at the same index keeps the slot count
            ' and every other slot position unchanged.
            lastSelectedDestIndex = firstSelectedDestIndex
            For x As Integer = 0 To selectedSourceModbusItems.Count - 1
                Dim modbusItem As ModbusItem = selectedSourceModbusItems(x)
                Dim baseModbusItem As ModbusItem = modbusItem
                Dim i As Integer = 0
                For i = 0 To modbusItem.RegisterSize - 1
                    Dim newDestinationId As Integer = lastSelectedDestIndex + i
                    Dim newDestinationReg As Integer = baseModbusItem.BaseRegister + i

                    destModbusItem = _mappingRules.CreateNewDestinationItem(modbusItem, newDestinationId, newDestinationReg)
                    'Replace the destination item with the new item
                    _destinationItems.RemoveAt(newDestinationId)
                    _destinationItems.Insert(newDestinationId, destModbusItem)
                Next

                ' i is declared outside the For so it survives the loop, and a finished For leaves
                ' it at RegisterSize, so the next item starts right after this one. Example:
                ' starting at slot 5, items of size 2 and 1 fill slots 5, 6 and 7, and
                ' lastSelectedDestIndex ends at 8.
                lastSelectedDestIndex += i
            Next

            returnStatus = True
        Catch ex As Exception
            ' Any exception is logged and reported as False; list changes made before the
            ' exception stay in place.
            Log.Error(ex)
            returnStatus = False
        End Try

        Return returnStatus
    End Function

    Protected Overrides Function Custom_AddAll(firstSelectedDestIndex As Integer) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Unmaps the selected destination items and returns their source items to the source list.
    ''' allItemsRemoved reports whether every slot is now open. When some mapping remains and
    ''' something was unmapped, firstSelectedDestIndex is moved to the first mapped slot at or after
    ''' it. Returns True unless an exception is logged.
    ''' </summary>
    Protected Overrides Function Custom_Remove(destinationListCtl As BaslerListView, selectedItems As System.Windows.Forms.ListView.SelectedListViewItemCollection, ByRef allItemsRemoved As Boolean, ByRef firstSelectedDestIndex As Integer) As Boolean

        Dim returnStatus As Boolean = False

        Try

            Dim destItems As New List(Of ModbusItem)
            Dim modbusItemsToHiglight As New List(Of ModbusItem)
            Dim regstoHiglight As New List(Of Integer)
            Dim onlyReservedItemSelected As Boolean = False

            For Each lvItem As ListViewItem In selectedItems
                Dim modbusItem As ModbusItem = CType(destinationListCtl.GetBaslerSubItems(lvItem)(0).BaslerObject, ModbusItem)
                destItems.Add(modbusItem)
            Next

            ' For each selected mapped item, every slot sharing its BaseRegister is replaced by a
            ' reserved item at that slot's ID, so selecting any one slot of a multi-register item
            ' clears all of its slots. Iterating over ToArray lets _destinationItems change inside
            ' the loop, and Remove then Insert at ID keeps the slot count fixed.
            For Each modbusItem As ModbusItem In destItems

                If modbusItem.Register <> 9874 Then
                    For Each destination As ModbusItem In _destinationItems.ToArray
                        If destination.BaseRegister = modbusItem.BaseRegister Then
                            onlyReservedItemSelected = True
                            _destinationItems.Remove(destination)
                            _destinationItems.Insert(destination.ID, _mappingRules.CreateNewDestinationReservedItem(destination.ID))
                            ' Each slot register is recorded once, so no register is queued twice
                            ' for return to the source list.
                            If Not regstoHiglight.Contains(destination.Register) Then
                                regstoHiglight.Add(destination.Register)
                                modbusItemsToHiglight.Add(destination)
                            End If
                        End If
                    Next destination
                End If
            Next modbusItem

            'Now return the base items to the source list
            For Each modbusItem As ModbusItem In modbusItemsToHiglight

                ' A freed slot returns only the default source item whose BaseRegister equals the
                ' slot's Register. Slots written by Custom_Add carry BaseRegister + i, so an
                ' item's first slot is the one that matches. A slot with no match returns nothing.
                Dim defaultSourceItem As ModbusItem = Nothing

                For Each sourceItem As ModbusItem In _defaultSourceItems.Values
                    If modbusItem.Register = sourceItem.BaseRegister Then
                        defaultSourceItem = sourceItem
                        Exit For
                    End If
                Next
                'maintain the items in proper order
                If Not defaultSourceItem Is Nothing Then
                    ' Inserts before the first source item with a larger BaseRegister, or appends
                    ' on the last pass when none is larger, so an ascending list stays ascending.
                    ' Example: with base registers 10 and 30 present, 20 goes to index 1 and 40 is
                    ' appended.
                    If _sourceItems.Count = 0 Then
                        _sourceItems.Add(defaultSourceItem)
                    Else
                        For x As Integer = 0 To _sourceItems.Count - 1
                            If defaultSourceItem.BaseRegister < _sourceItems(x).BaseRegister Then
                                _sourceItems.Insert(x, defaultSourceItem)
                                Exit For
                            Else
                                If x = _sourceItems.Count - 1 Then
                                    _sourceItems.Add(defaultSourceItem)
                                End If
                            End If
                        Next
                    End If
                End If
            Next

            ' True only when every slot in the list, not just the selected ones, is open
            ' afterwards.
            allItemsRemoved = True
            For Each modbusItem As ModbusItem In _destinationItems
                If modbusItem.Register <> 9874 Then
                    allItemsRemoved = False
                    Exit For
                End If
            Next

            ' firstSelectedDestIndex moves forward to the first mapped slot at or after its old
            ' value. It stays as passed in when no mapped slot follows it or nothing was unmapped.
            If allItemsRemoved = False Then
                If onlyReservedItemSelected = True Then

                    If onlyReservedItemSelected = True Then
                        For x As Integer = firstSelectedDestIndex To _destinationItems.Count - 1
                            If _destinationItems(x).Register <> 9874 Then
                                firstSelectedDestIndex = x
                                Exit For
                            End If
                        Next
                    End If
                End If
            End If

            returnStatus = True
        Catch ex As Exception
            Log.Error(ex)
        End Try

        Return returnStatus
    End Function

    ''' <summary>
    ''' Reset and Clear both drop every mapping. The source list gets all default source items back,
    ''' and the slot list is refilled with the reserved items built in LoadDestinationItems.
    ''' </summary>
    Protected Overrides Sub Custom_Reset()
        _sourceItems.Clear()
        _sourceItems.AddRange(_defaultSourceItems.Values)
        _destinationItems.Clear()
        _destinationItems.AddRange(_defaultDestinationItems)
    End Sub

    Protected Overrides Sub Custom_Clear()
        _sourceItems.Clear()
        _sourceItems.AddRange(_defaultSourceItems.Values)
        _destinationItems.Clear()
        _destinationItems.AddRange(_defaultDestinationItems)
    End Sub

    ''' <summary>
    ''' Hands the whole slot list, open slots included, and the view to the mapping rules, and
    ''' returns their result as the save status.
    ''' </summary>
    Protected Overrides Function Custom_Save() As Boolean
        Return _mappingRules.SendAndSaveData(_destinationItems, Me.View)
    End Function

    ''' <summary>
    ''' Swaps the selected mapped item with the block just above it. It reads from the snapshot
    ''' tmpDestinationItems so reads are not affected by the writes into _destinationItems, and uses
    ''' each item's ID as its list index. Returns False without change for an open slot or an item
    ''' already at slot 0.
    ''' </summary>
    Protected Overrides Function Custom_MoveUp(destinationListCtl As BaslerListView, selectedItem As System.Windows.Forms.ListViewItem, ByRef newSelectedIndex As Integer) As Boolean

        Dim returnStatus As Boolean = False

        Try
            Dim selectedModbusItem As ModbusItem = CType(destinationListCtl.GetBaslerSubItems(selectedItem)(0).BaslerObject, ModbusItem)
            Dim tmpDestinationItems As New List(Of ModbusItem)
            tmpDestinationItems.AddRange(_destinationItems)

            If selectedModbusItem.Register <> 9874 Then

                Dim ItemAbove As ModbusItem = Nothing

                For x As Integer = 0 To tmpDestinationItems.Count - 1
                    If tmpDestinationItems(x).BaseRegister = selectedModbusItem.BaseRegister Then
                        If x > 0 Then
                            ItemAbove = tmpDestinationItems(x)
                        Else
                            Exit Function
                        End If
                        Exit For
                    End If
                Next

                ' ItemAbove holds the selected item's first slot. The RegisterSize of the slot
                ' directly above sets how many slots higher the selected slots are rewritten,
                ' keeping their registers.
                With CType(ItemAbove, ModbusItem)

                    'Move up the destination and fill it where the selected item existed 
                    Dim idItemAbove As Integer = .ID - 1
                    Dim newSelectedItemID As Integer = .ID - tmpDestinationItems.Item(idItemAbove).RegisterSize
                    Dim currentIndex As Integer = newSelectedItemID

                    Dim selectedItems As New List(Of ModbusItem)
                    For x As Integer = .ID To .ID + .RegisterSize - 1
                        selectedItems.Add(tmpDestinationItems.Item(x))
                    Next

                    For x As Integer = 0 To selectedItems.Count - 1
                        Dim destModbusItem As ModbusItem = _mappingRules.CreateNewDestinationItem(selectedItems(x), currentIndex + x, selectedItems(x).Register)
                        _destinationItems(currentIndex + x) = destModbusItem
                    Next

                    ' When the slot above is open, the item moves up by that slot's RegisterSize
                    ' and the slot just past its new end becomes a reserved item. Example: a
                    ' size-2 item at 7-8 below an open size-1 slot moves to 6-7, and slot 8
                    ' becomes open.
                    If tmpDestinationItems(idItemAbove).Register = 9874 Then
                        _destinationItems(currentIndex + selectedItems.Count) = _mappingRules.CreateNewDestinationReservedItem(currentIndex + selectedItems.Count)
                    Else
                        ' Otherwise the snapshot slots from the new start through the slot above
                        ' are rewritten behind the moved item. Example: a size-2 item at 7-8 under
                        ' a size-2 item at 5-6 moves to 5-6, and the displaced slots go to 7-8.
                        Dim itemsToDisplace As New List(Of ModbusItem)
                        For x As Integer = currentIndex To idItemAbove

                            itemsToDisplace.Add(tmpDestinationItems.Item(x))
                        Next

                        currentIndex += selectedItems.Count

                        For x As Integer = 0 To itemsToDisplace.Count - 1
                            Dim destModbusItem As ModbusItem = _mappingRules.CreateNewDestinationItem(itemsToDisplace(x), currentIndex + x, itemsToDisplace(x).Register)
                            _destinationItems(currentIndex + x) = destModbusItem
                        Next
                    End If

                    ' The item's new first slot, for the caller to reselect.
                    newSelectedIndex = newSelectedItemID
                End With

                returnStatus = True
            End If

        Catch ex As Exception
            Log.Error(ex)
        End Try

        Return returnStatus
    End Function

    ''' <summary>
    ''' Mirror of Custom_MoveUp: swaps the selected mapped item with the block starting just after
    ''' its last slot, reading from the snapshot. Returns False without change for an open slot or
    ''' an item found at the last slot.
    ''' </summary>
    Protected Overrides Function Custom_MoveDown(destinationListCtl As BaslerListView, selectedItem As System.Windows.Forms.ListViewItem, ByRef newSelectedIndex As Integer) As Boolean

        Dim returnStatus As Boolean = False

        Try
            Dim selectedModbusItem As ModbusItem = CType(destinationListCtl.GetBaslerSubItems(selectedItem)(0).BaslerObject, ModbusItem)
            Dim tmpDestinationItems As New List(Of ModbusItem)
            tmpDestinationItems.AddRange(_destinationItems)

            If selectedModbusItem.Register <> 9874 Then

                Dim ItemBelow As ModbusItem = Nothing

                For x As Integer = 0 To tmpDestinationItems.Count - 1
                    If tmpDestinationItems(x).BaseRegister = selectedModbusItem.BaseRegister Then
                        If x < tmpDestinationItems.Count - 1 Then
                            ItemBelow = tmpDestinationItems(x)
                        Else
                            Exit Function
                        End If
                        Exit For
                    End If
                Next

                ' idItemBelow is the first slot after the selected item, and that slot's
                ' RegisterSize sets how far the item moves. Example: a size-2 item at 5-6 above a
                ' size-3 item at 7-9 is rewritten at 8-9, the lower item moves to 5-7, and
                ' newSelectedIndex becomes 8.
                With CType(ItemBelow, ModbusItem)
                    Dim idItemBelow As Integer = .ID + .RegisterSize
                    Dim registerSize As Integer = tmpDestinationItems(idItemBelow).RegisterSize
                    Dim selectedItems As New List(Of ModbusItem)
                    For x As Integer = .ID To idItemBelow - 1
                        selectedItems.Add(tmpDestinationItems.Item(x))
                    Next

                    For x As Integer = 0 To selectedItems.Count - 1
                        Dim destModbusItem As ModbusItem = _mappingRules.CreateNewDestinationItem(selectedItems(x), .ID + registerSize + x, selectedItems(x).Register)
                        _destinationItems(.ID + registerSize + x) = destModbusItem
                    Next

                    ' With an open slot below, the item shifts down by that slot's RegisterSize
                    ' and its old first slot becomes a reserved item.
                    If tmpDestinationItems(idItemBelow).Register = 9874 Then
                        _destinationItems(.ID) = _mappingRules.CreateNewDestinationReservedItem(.ID)
                    Else
                        Dim itemsToDisplace As New List(Of ModbusItem)
                        For x As Integer = idItemBelow To idItemBelow + registerSize - 1
                            itemsToDisplace.Add(tmpDestinationItems.Item(x))
                        Next

                        For x As Integer = 0 To itemsToDisplace.Count - 1
                            Dim destModbusItem As ModbusItem = _mappingRules.CreateNewDestinationItem(itemsToDisplace(x), .ID + x, itemsToDisplace(x).Register)
                            _destinationItems(.ID + x) = destModbusItem
                        Next
                    End If

                    newSelectedIndex = .ID + registerSize
                End With
                returnStatus = True
            End If
        Catch ex As Exception
            Log.Error(ex)
        End Try

        Return returnStatus
    End Function

    ''' <summary>
    ''' Rebuilds both source collections from the rules' default items, keyed by Register.
    ''' LoadDestinationItems looks items up in _defaultSourceItems by base register, so this must
    ''' run before it.
    ''' </summary>
    Protected Overrides Sub LoadSourceItems()
        _defaultSourceItems.Clear()
        _sourceItems.Clear()

        For Each modbusItem As ModbusItem In _mappingRules.DefaultMappingItems.Values
            ' Based on the CC include/exclude field and the active CC list, 
            ' check to see if this item should be added to the source list
            If Me.App.CustomAppRules.CCIsIncludedInCCField(modbusItem.CC, Me.App.ActiveCCData(SettingCollectionTypeEnum.Compare)) Then
                _defaultSourceItems.Add(modbusItem.Register, modbusItem)
            End If
        Next
        _sourceItems.AddRange(_defaultSourceItems.Values)
    End Sub

    ''' <summary>
    ''' Creates one slot for each value from RESERVED_REG_ID + 1 to MAX_MAPPING_REG_ID; the
    ''' registers list is used only for its count. Slot x gets ID x in both lists. The defaults are
    ''' all reserved items, while the working list is built by the rules from the loaded source
    ''' items.
    ''' </summary>
    Protected Overrides Sub LoadDestinationItems()

        Dim registers As New List(Of Integer)
        For i As Integer = ModbusMappingRules.RESERVED_REG_ID + 1 To ModbusMappingRules.MAX_MAPPING_REG_ID
            registers.Add(i)
        Next

        _defaultDestinationItems.Clear()
        _destinationItems.Clear()
        For x As Integer = 0 To registers.Count - 1
            _defaultDestinationItems.Add(_mappingRules.CreateNewDestinationReservedItem(x))
            _destinationItems.Add(_mappingRules.CreateNewDestinationItem(x, _defaultSourceItems))
        Next

        'Remove already mapped items from source
        For x As Integer = 0 To _destinationItems.Count - 1
            ' A slot whose BaseRegister is not RESERVED_REG_ID counts as mapped, and its source
            ' item is taken out of the source list. The lookup expects that base register to be a
            ' key of _defaultSourceItems.
            Dim baseReg As Integer = CType(_destinationItems(x), ModbusItem).BaseRegister
            If baseReg <> ModbusMappingRules.RESERVED_REG_ID Then
                Dim modP As ModbusItem = _defaultSourceItems(baseReg)
                If _sourceItems.Contains(modP) Then
                    _sourceItems.Remove(modP)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Adds one row per working source item. The first column shows the register and carries the
    ''' ModbusItem, which the handlers read back through GetBaslerSubItems(...)(0).BaslerObject. The
    ''' second column shows the description.
    ''' </summary>
    Protected Overrides Sub AddSourceItems(listControl As BaslerListView)

        With listControl
            If Not _sourceItems Is Nothing Then

                Dim modbusItem As ModbusItem
                For Each modbusItem In _sourceItems
                    Dim lvItem As New ListViewItem

                    listControl.CreateNewBaslerSubItems()
                    listControl.AddBaslerSubItem(CStr(modbusItem.Register), modbusItem)
                    listControl.AddBaslerSubItem(modbusItem.Description, Nothing)

                    listControl.AddItemWithBaslerSubItems(lvItem)
                Next
            End If
        End With

    End Sub

    ''' <summary>
    ''' Adds one row per slot, in slot order. The first column shows the slot ID plus 9875 and
    ''' carries the ModbusItem. Open slots show only their description, and mapped slots show
    ''' 'Register - Description'.
    ''' </summary>
    Protected Overrides Sub AddDestinationItems(listControl As BaslerListView)

        With listControl
            If Not _destinationItems Is Nothing Then

                Dim modbusItem As ModbusItem
                For Each modbusItem In _destinationItems
                    Dim lvItem As New ListViewItem

                    Dim text As String = modbusItem.Description
                    listControl.CreateNewBaslerSubItems()
                    listControl.AddBaslerSubItem(CStr(modbusItem.ID + 9875), modbusItem)
                    If modbusItem.Register <> 9874 Then
                        text = String.Format("{0} - {1}", modbusItem.Register, modbusItem.Description)
                    End If
                    listControl.AddBaslerSubItem(text, Nothing)
                    listControl.AddItemWithBaslerSubItems(lvItem)
                Next
            End If
        End With

    End Sub

    ''' <summary>
    ''' Sets the move and remove buttons for the selected slot. All are off for an open slot, and
    ''' Remove is on for a mapped one. Move Up is off when the item starts at the first slot, or
    ''' else Move Down is off when it ends at the last slot. SelectedIndices(0) is read, so at least
    ''' one row must be selected.
    ''' </summary>
    Protected Overrides Sub Custom_UpdateControlStates(destinationListCtl As BaslerListView, selectedItemObject As Object)

        With _view

            Dim selectedModbusItem As ModbusItem = CType(selectedItemObject, ModbusItem)
            Dim selectedIndex As Integer = destinationListCtl.SelectedIndices.Item(0)
            Dim lastIndex As Integer = destinationListCtl.Items.Count - 1

            If selectedModbusItem.Register = 9874 Then
                .uiMoveUpButton.Enabled = False
                .uiMoveDownButton.Enabled = False
                .uiRemoveButton.Enabled = False
            Else
                .uiRemoveButton.Enabled = True
                Dim indexStarts As Integer = 0
                Dim indexEnds As Integer = 0

                ' Locates the item's first slot by BaseRegister. indexEnds is its last slot, so a
                ' size-2 item at slot 7 ends at 8.
                For x As Integer = 0 To _destinationItems.Count - 1
                    If _destinationItems(x).BaseRegister = selectedModbusItem.BaseRegister Then
                        indexStarts = x
                        indexEnds = x + (selectedModbusItem.RegisterSize - 1)
                        Exit For
                    End If
                Next

                If indexStarts = 0 Then 'disable move up
                    .uiMoveUpButton.Enabled = False
                    .uiMoveDownButton.Enabled = True
                ElseIf indexEnds = lastIndex Then 'disable move down
                    .uiMoveUpButton.Enabled = True
                    .uiMoveDownButton.Enabled = False
                Else 'enable all move up and down
                    .uiMoveUpButton.Enabled = True
                    .uiMoveDownButton.Enabled = True
                End If

            End If
        End With
    End Sub

    ''' <summary>
    ''' Enables or disables all controls according to whether the app allows Modbus mapping for the
    ''' current style number. Runs from the BeginUpdateAllControls handler.
    ''' </summary>
    Private Sub CheckStyleNumber()

        If _modbusApp.ModEnableByStyleNumber(App.StyleNumber) = False Then
            SetEnabledAllControls(False)
        Else
            SetEnabledAllControls(True)
        End If

    End Sub

#Region " Printing "

    Public Overrides Function GetPrintFlags() As BaseController.PrintFlags
        Return PrintFlags.UseEditable
    End Function

#End Region

    Private Sub ModbusMappingController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        _modbusApp = CType(MyBase.App, MainLibrary.IModbusMappingApp)
    End Sub

    Private Sub ModbusMappingController_BeginUpdateAllControls() Handles MyBase.BeginUpdateAllControls
        CheckStyleNumber()
    End Sub

End Class
