Imports System.Windows.Forms
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' This is the base controller for source-to-destination mapping screens. Derived classes hold
''' the data and do each operation in the Custom_ members. The base then rebuilds the lists,
''' restores the selection, sets the button states and updates the dirty flag. A Custom_
''' function that returns False leaves the lists and the dirty flag untouched.
''' </summary>
Public MustInherit Class MappingController
    Inherits BaseSettingsController

#Region " Member Declarations "

#Region " Constants "

    Private Const _ADD_BUTTON_FORMAT = "{0} >>"
    Private Const _REMOVE_BUTTON_FORMAT = "<< {0}"

#End Region

    ''' <summary>
    ''' WithEvents lets the Handles clauses below bind to the view. It is assigned on the first
    ''' BeginUpdateAllControls, and every handler relies on it being set by then.
    ''' </summary>
    Protected WithEvents _view As MappingView

#End Region

#Region " Constructors "

    Protected Sub New()
        MyBase.New()
    End Sub

#End Region

#Region " Public Methods "

    Private Sub MappingController_BeginUpdateAllControls() Handles MyBase.BeginUpdateAllControls
        Try
            If Not Initialized Then
                ' This must be assigned before any initialization, because every routine below
                ' reaches the controls through _view.
                _view = CType(Me.View, MappingView)

                ' Derived setup runs before InitBaseViewControls, so any caption or visibility
                ' a derived class sets on the shared buttons is overwritten by the base
                ' values.
                Custom_InitViewControls()
                InitBaseViewControls()
                InitListControls()
            Else
                ' The base returns False, so item text is redrawn on later updates only when a
                ' derived class overrides RefreshControls.
                If RefreshControls() Then
                    RefreshItemText(_view.uiSourceList)
                    RefreshItemText(_view.uiDestinationList)
                End If
            End If

            ' Lists are reloaded only on the first pass or when nothing is unsaved, so a later
            ' refresh of all controls keeps the user's pending edits in both lists instead of
            ' replacing them with stored values.
            If Not Initialized OrElse Not IsDirty Then
                'populate all the list controls
                LoadSourceItems()
                LoadDestinationItems()

                UpdateAllListControls(0, 0)
                SetSaveState(False)
                ' This runs after InitBaseViewControls has disabled the destination buttons,
                ' so Clear and Reset are enabled after every load, even when the destination
                ' list is empty.
                EnableResetButtons()

                'set the focus on the first item in the source list.
                SelectSourceList(0)
            End If
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    Private Sub MappingController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        If Initialized Then
            'make sure the entire Tuning form is visible
            ScrollViewTextIntoView()
        End If
    End Sub

    Protected Overridable Function RefreshControls() As Boolean
        Return False
    End Function

    Protected Overridable Sub RefreshItemText(lst As Basler.IXSATRO.CustomControls.BaslerListView)

    End Sub

    Public Overrides Function IsControlPrintable(ctl As System.Windows.Forms.Control) As Boolean
        ' Only the destination list, which holds the chosen mapping, is printed.
        Return ctl Is _view.uiDestinationList
    End Function


#End Region

#Region " Event Handlers "

    Private Sub _view_Shown(sender As Object, e As EventArgs) Handles _view.Shown
        'make sure the entire Mapping form is visible
        ScrollViewTextIntoView()
    End Sub

    ''' <summary>
    ''' Each view handler below logs an exception and swallows it, so a failure in an override
    ''' never reaches the form. Any control changes made before the throw stay in place.
    ''' </summary>
    Private Sub _view_SourceList_SelectedIndexChanged(ByVal sourceListCtl As Basler.IXSATRO.CustomControls.BaslerListView, ByVal detailsLabel As System.Windows.Forms.RichTextBox) Handles _view.SourceList_SelectedIndexChanged
        Try
            SourceList_IndexChanged(sourceListCtl, detailsLabel)
        Catch ex As Exception
            Me.Log.Error(ex)
        End Try
    End Sub

    Private Sub _view_DestinationList_SelectedIndexChanged(ByVal destinationListCtl As Basler.IXSATRO.CustomControls.BaslerListView, ByVal detailsLabel As System.Windows.Forms.RichTextBox) Handles _view.DestinationList_SelectedIndexChanged
        Try
            DestinationList_IndexChanged(destinationListCtl, detailsLabel)
        Catch ex As Exception
            Me.Log.Error(ex)
        End Try
    End Sub

    Private Sub _view_AddButton_Click(ByVal sourceListCtl As Basler.IXSATRO.CustomControls.BaslerListView, ByVal destinationListCtl As Basler.IXSATRO.CustomControls.BaslerListView) Handles _view.AddButton_Click
        Try
            Add(sourceListCtl, destinationListCtl)
        Catch ex As Exception
            Me.Log.Error(ex)
        End Try
    End Sub

    Private Sub _view_AddAllButton_Click(ByVal sourceListCtl As Basler.IXSATRO.CustomControls.BaslerListView, ByVal destinationListCtl As Basler.IXSATRO.CustomControls.BaslerListView) Handles _view.AddAllButton_Click
        Try
            AddAll(sourceListCtl, destinationListCtl)
        Catch ex As Exception
            Me.Log.Error(ex)
        End Try
    End Sub

    Private Sub _view_RemoveButton_Click(ByVal destinationListCtl As Basler.IXSATRO.CustomControls.BaslerListView, ByVal sourceListCtl As Basler.IXSATRO.CustomControls.BaslerListView) Handles _view.RemoveButton_Click
        Try
            Remove(destinationListCtl, sourceListCtl)
        Catch ex As Exception
            Me.Log.Error(ex)
        End Try
    End Sub

    Private Sub _view_RemoveAllButton_Click(ByVal destinationListCtl As Basler.IXSATRO.CustomControls.BaslerListView, ByVal sourceListCtl As Basler.IXSATRO.CustomControls.BaslerListView) Handles _view.RemoveAllButton_Click
        Try
            RemoveAll(destinationListCtl, sourceListCtl)
        Catch ex As Exception
            Me.Log.Error(ex)
        End Try
    End Sub

    Private Sub _view_SaveButton_Click() Handles _view.SaveButton_Click
        Try
            Save()
        Catch ex As Exception
            Me.Log.Error(ex)
        End Try
    End Sub

    Private Sub _view_ResetButton_Click() Handles _view.ResetButton_Click
        Try
            Reset()
        Catch ex As Exception
            Me.Log.Error(ex)
        End Try
    End Sub

    Private Sub _view_ClearButton_Click() Handles _view.ClearButton_Click
        Try
            Clear()
        Catch ex As Exception
            Me.Log.Error(ex)
        End Try
    End Sub

    Private Sub _view_MoveUpButton_Click(ByVal destinationListCtl As Basler.IXSATRO.CustomControls.BaslerListView) Handles _view.MoveUpButton_Click
        Try
            MoveUp(destinationListCtl)
        Catch ex As Exception
            Me.Log.Error(ex)
        End Try
    End Sub

    Private Sub _view_MoveDownButton_Click(ByVal destinationListCtl As Basler.IXSATRO.CustomControls.BaslerListView) Handles _view.MoveDownButton_Click
        Try
            MoveDown(destinationListCtl)
        Catch ex As Exception
            Me.Log.Error(ex)
        End Try
    End Sub

#End Region


#Region " Protected Methods and Functions "

    'Initializes all of the generic/common view controls
    Protected Overridable Sub InitBaseViewControls()
        With _view
            .uiSaveButton.Text = MLString.ml_string(1229, "Save")
            .uiResetButton.Text = MLString.ml_string(1230, "Reset")

            'No reset function provided in 3rd box architect/basic
            .uiResetButton.Visible = False

            .uiClearButton.Text = MLString.ml_string(266, "Clear")
            ' The arrow is added after localization, so it points toward the destination list
            ' in every language. For example, a caption of "Add" becomes "Add >>".
            .uiAddButton.Text = String.Format(_ADD_BUTTON_FORMAT, MLString.ml_string(1231, "Add"))
            .uiAddAllButton.Text = MLString.ml_string(1232, "Add All")
            ' This produces, for example, "<< Remove", with the arrow pointing back toward the
            ' source list.
            .uiRemoveButton.Text = String.Format(_REMOVE_BUTTON_FORMAT, MLString.ml_string(1233, "Remove"))
            .uiRemoveAllButton.Text = MLString.ml_string(1234, "Remove All")
            .uiMoveUpButton.Text = MLString.ml_string(1235, "Move Up")
            .uiMoveDownButton.Text = MLString.ml_string(1236, "Move Down")
            ' The destination buttons start disabled. Add, Add All and the load path enable
            ' them again.
            SetDestinationListControlStates(False)
        End With
    End Sub

    '"abstract" method to be implemented by derived classes
    Protected MustOverride Sub Custom_InitViewControls()

    '"abstract" method to be implemented by derived classes
    Protected MustOverride Sub Custom_UpdateControlStates(ByVal destinationListCtl As Basler.IXSATRO.CustomControls.BaslerListView, ByVal selectedItemObject As Object)

    '"abstract" method to be implemented by derived classes
    Protected MustOverride Sub DisplaySelectedItemDetails(ByVal selectedItemObject As Object)

    Protected Overridable Sub SourceList_IndexChanged(ByVal sourceListCtl As Basler.IXSATRO.CustomControls.BaslerListView, ByVal detailsLabel As System.Windows.Forms.RichTextBox)
        ' Details are shown only for exactly one selected row. No selection or several
        ' selected rows clear the details text.
        If sourceListCtl.SelectedItems.Count = 1 Then
            Dim item As ListViewItem = sourceListCtl.SelectedItems(0)
            Dim bItems() As BaslerListViewSubItem = sourceListCtl.GetBaslerSubItems(item)
            ' The object behind a row is taken from its first Basler sub item, so every row
            ' added to either list needs at least one.
            Me.DisplaySelectedItemDetails(bItems(0).BaslerObject)
        Else
            DisplayDetails(String.Empty)
        End If
    End Sub

    Protected Overridable Sub DestinationList_IndexChanged(ByVal destinationListCtl As Basler.IXSATRO.CustomControls.BaslerListView, ByVal detailsLabel As System.Windows.Forms.RichTextBox)
        If destinationListCtl.SelectedItems.Count = 1 Then
            Dim item As ListViewItem = destinationListCtl.SelectedItems(0)
            Dim bItems() As BaslerListViewSubItem = destinationListCtl.GetBaslerSubItems(item)
            Me.DisplaySelectedItemDetails(bItems(0).BaslerObject)
            ' For a single selection, the derived class decides which destination buttons
            ' apply to the selected object.
            Me.Custom_UpdateControlStates(destinationListCtl, bItems(0).BaslerObject)
        Else
            ' With zero or several rows selected, Remove stays enabled because it works on
            ' many rows, but moving is disabled because MoveUp and MoveDown act on a single
            ' row.
            With _view
                .uiRemoveButton.Enabled = True
                .uiMoveUpButton.Enabled = False
                .uiMoveDownButton.Enabled = False
            End With
            DisplayDetails(String.Empty)
        End If
    End Sub

    'action to be taken when the add button is pushed.
    Protected Overridable Sub Add(ByVal sourceListCtl As Basler.IXSATRO.CustomControls.BaslerListView, ByVal destinationListCtl As Basler.IXSATRO.CustomControls.BaslerListView)
        If sourceListCtl.SelectedItems.Count > 0 Then
            Dim selectedSourceIndex As Integer = sourceListCtl.SelectedIndices(0)
            ' This collection reflects the source list's live selection, so Custom_Add has to
            ' read it before UpdateAllListControls clears and refills the list.
            Dim sourceItems As System.Windows.Forms.ListView.SelectedListViewItemCollection = sourceListCtl.SelectedItems
            Dim firstSelectedDestIndex As Integer = 0
            ' This is set before the selected destination index is read, so it starts at 0
            ' unless Custom_Add assigns it through its ByRef argument.
            Dim lastSelectedDestIndex As Integer = firstSelectedDestIndex
            If destinationListCtl.SelectedItems.Count > 0 Then
                firstSelectedDestIndex = destinationListCtl.SelectedIndices(0)
            End If
            ' If Custom_Add reports a last index past the end, the selection falls back to the
            ' first selected destination row. For example, with 3 destination items a reported
            ' index of 3 selects firstSelectedDestIndex instead.
            If Custom_Add(sourceListCtl, destinationListCtl, sourceItems, firstSelectedDestIndex, lastSelectedDestIndex) Then
                'update the form controls to reflect the change in active status
                If lastSelectedDestIndex > destinationListCtl.Items.Count - 1 Then
                    UpdateAllListControls(selectedSourceIndex, firstSelectedDestIndex)
                Else
                    UpdateAllListControls(selectedSourceIndex, lastSelectedDestIndex)
                End If

                'set the dirty flag
                SetSaveState(True)

                ' After a successful add the destination list has items, so the list-wide
                ' buttons are enabled. Remove and the move buttons follow the destination
                ' selection instead.
                _view.uiResetButton.Enabled = True
                _view.uiClearButton.Enabled = True
                _view.uiRemoveAllButton.Enabled = True

                'make sure that the source list has the focus after add
                SelectSourceList(selectedSourceIndex)
            End If
        End If
    End Sub

    'action to be taken when the add all button is pushed.
    Protected Overridable Sub AddAll(ByVal sourceListCtl As Basler.IXSATRO.CustomControls.BaslerListView, ByVal destinationListCtl As Basler.IXSATRO.CustomControls.BaslerListView)
        Dim firstSelectedDestIndex As Integer = 0
        If destinationListCtl.SelectedItems.Count > 0 Then
            'get the index of the selected items
            firstSelectedDestIndex = destinationListCtl.SelectedIndices(0)
        End If
        ' The lists are always rebuilt with the first row of each selected.
        If Custom_AddAll(firstSelectedDestIndex) = True Then
            'update the form controls to reflect the change in active status
            UpdateAllListControls(0, 0)

            'set the dirty flag
            SetSaveState(True)

            ' A successful Add All enables every destination button, including the move
            ' buttons, before any destination row is selected.
            SetDestinationListControlStates(True)
        End If
    End Sub

    'action to be taken when the remove button is pushed.
    Protected Overridable Sub Remove(ByVal destinationListCtl As Basler.IXSATRO.CustomControls.BaslerListView, ByVal sourceListCtl As Basler.IXSATRO.CustomControls.BaslerListView)
        If destinationListCtl.SelectedItems.Count > 0 Then
            'get the index of the first selected item in the destinationListCtl
            Dim firstSelectedDestIndex As Integer = destinationListCtl.SelectedIndices(0)
            'get the selected items in the destinationListCtl
            Dim destItems As System.Windows.Forms.ListView.SelectedListViewItemCollection = destinationListCtl.SelectedItems
            'get the index of the first selected item in the sourceListCtl
            Dim selectedSourceIndex As Integer = 0
            'usually, the source items are not used in this method 
            'but if they are needed, they are here
            Dim allItemsRemoved As Boolean = False

            ' The source selection is kept so that rebuilding the source list restores the
            ' user's position there.
            If sourceListCtl.SelectedItems.Count > 0 Then
                selectedSourceIndex = sourceListCtl.SelectedIndices(0)
            End If

            ' Custom_Remove may move firstSelectedDestIndex through ByRef to choose the row
            ' selected after the rebuild, and it sets allItemsRemoved when the destination
            ' list ends up empty. An index left past the end is clamped by
            ' UpdateDestinationListControl. For example, removing row 4 of 5 leaves index 4,
            ' which becomes 3.
            If Custom_Remove(destinationListCtl, destItems, allItemsRemoved,
              firstSelectedDestIndex) = True Then

                'update the form controls to reflect the change in active status
                UpdateAllListControls(selectedSourceIndex, firstSelectedDestIndex)
                'set the dirty flag
                SetSaveState(True)

                ' Buttons are disabled only when the derived class reports that the list is
                ' now empty. Otherwise they keep their current state.
                If allItemsRemoved = True Then SetDestinationListControlStates(False)

                'the focus is now on the destination list
                destinationListCtl.Select()
            End If
        End If
    End Sub

    'action to be taken when the remove all button is pushed.
    Protected Overridable Sub RemoveAll(ByVal destinationListCtl As Basler.IXSATRO.CustomControls.BaslerListView, ByVal sourceListCtl As Basler.IXSATRO.CustomControls.BaslerListView)
        SetSaveState(True)
        DisplayWarning("ToDo: Implement RemoveAll")
    End Sub

    'Save button pushed
    Public Overrides Sub Save()
        ' On failure the flag stays dirty, so the Save button remains enabled for another try.
        If Custom_Save() Then
            SetSaveState(False)
            DisplayDetails(MLString.ml_string(1238, "Mappings Saved."))
        Else
            SetSaveState(True)
            DisplayWarning(MLString.ml_string(1239, "ERROR: Mappings Save Failed!"))
        End If
    End Sub

    '"virtual" method.  This method is not used in Basic/Architect, and must be overridded in higher levels
    'This method currently should not be called
    Protected Overridable Sub Reset()
        'reset button not currently used on Mappings form
    End Sub

    'Set the dirty flag and the associated control 
    Protected Overridable Sub SetSaveState(ByVal dirty As Boolean)
        ' The Save button always mirrors IsDirty. Change the dirty state only through this
        ' method so the two cannot drift apart.
        If dirty Then
            _view.uiSaveButton.Enabled = True
        Else
            _view.uiSaveButton.Enabled = False
        End If
        ' BeginUpdateAllControls reads this flag to decide whether the lists may be reloaded.
        Me.IsDirty = dirty
    End Sub

    Protected Overridable Sub Clear()
        ' Answering No leaves the lists, the buttons and the dirty flag unchanged.
        If MessageBox.Show(MLString.ml_string(1240, "Are you sure you want to clear all of your mappings?"), _
          MLString.ml_string(1241, "Clear All Mappings?"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' Custom_Clear returns nothing, so the base always treats the clear as done. The
            ' cleared state is marked dirty because it is not stored until Save.
            Custom_Clear()
            'update the form controls
            UpdateAllListControls(0, 0)

            SetDestinationListControlStates(False)

            SetSaveState(True)
            DisplayDetails(MLString.ml_string(1242, "Mappings Cleared."))
        End If
    End Sub

    'action to be taken when the MoveUp button is pushed
    Protected Overridable Sub MoveUp(ByVal destinationListCtl As Basler.IXSATRO.CustomControls.BaslerListView)
        If destinationListCtl.SelectedItems.Count > 0 Then
            Dim selectedIndex As Integer = destinationListCtl.SelectedIndices(0)
            Dim selectedItem As ListViewItem = destinationListCtl.SelectedItems(0)

            ' Custom_MoveUp receives the index ByRef and sets it to the moved row's new
            ' position. For example, moving row 2 up returns 1, which the rebuild then
            ' selects. Only the first selected row is passed, and only the destination list is
            ' rebuilt.
            If Custom_MoveUp(destinationListCtl, selectedItem, selectedIndex) = True Then
                'update the form controls to show the new ordered list
                UpdateDestinationListControl(destinationListCtl, selectedIndex)
                SetSaveState(True)
                destinationListCtl.Select()
            End If
        End If
    End Sub

    'action to be taken when the MoveDown button is pushed
    Protected Overridable Sub MoveDown(ByVal destinationListCtl As Basler.IXSATRO.CustomControls.BaslerListView)
        If destinationListCtl.SelectedItems.Count > 0 Then
            Dim selectedIndex As Integer = destinationListCtl.SelectedIndices(0)
            Dim selectedItem As ListViewItem = destinationListCtl.SelectedItems(0)

            ' Custom_MoveDown returns the new position through ByRef in the same way. For
            ' example, row 2 moved down becomes 3.
            If Custom_MoveDown(destinationListCtl, selectedItem, selectedIndex) = True Then
                'update the form controls to show the new ordered list
                UpdateDestinationListControl(destinationListCtl, selectedIndex)
                SetSaveState(True)
                destinationListCtl.Select()
            End If
        End If
    End Sub

    'set the Enabled status of all destination list controls (and associated buttons) based
    'on whether there are any items in the destination list or not.
    Protected Overridable Sub SetDestinationListControlStates(ByVal isEnabled As Boolean)
        ' The Reset button is enabled and disabled here even though InitBaseViewControls hides
        ' it.
        With _view
            .uiResetButton.Enabled = isEnabled
            .uiClearButton.Enabled = isEnabled
            .uiRemoveButton.Enabled = isEnabled
            .uiRemoveAllButton.Enabled = isEnabled
            .uiMoveUpButton.Enabled = isEnabled
            .uiMoveDownButton.Enabled = isEnabled
        End With
    End Sub

    'update the form controls to reflect the dirty status
    'or any recent change to list control items.
    Protected Overridable Sub UpdateAllListControls(ByVal selectedSourceIndex As Integer, ByVal selectedDestIndex As Integer)
        ' The source list is rebuilt before the destination list, and each is cleared and
        ' refilled completely rather than edited in place.
        With _view
            UpdateSourceListControl(.uiSourceList, selectedSourceIndex)
            UpdateDestinationListControl(.uiDestinationList, selectedDestIndex)

            'autosize the columns for the 2 list controls
            AutoResizeList(.uiSourceList)
            AutoResizeList(.uiDestinationList)
        End With
    End Sub

    Protected Sub AutoResizeList(ByVal listControl As Basler.IXSATRO.CustomControls.BaslerListView)
        listControl.AutoResizeColumns()
    End Sub

    Protected Sub DisplayDetails(ByVal message As String)
        With _view.uiSourceDetails
            .BackColor = System.Drawing.SystemColors.Control
            .ForeColor = System.Drawing.SystemColors.ControlText
            .Text = message
        End With
    End Sub

    Protected Sub DisplayWarning(ByVal message As String)
        With _view.uiSourceDetails
            ' The gold background marks a warning. It stays until the next DisplayDetails call
            ' restores the system colors.
            .BackColor = System.Drawing.Color.Gold
            .ForeColor = System.Drawing.Color.Black
            .Text = message
        End With
    End Sub

    'Updates the contents of the source list based on the original list.
    'A generic method that can be used to recreate all items in the source list
    Protected Sub UpdateSourceListControl(ByVal listControl As Basler.IXSATRO.CustomControls.BaslerListView, ByVal selectedIndex As Integer)
        With listControl
            ' Painting is suspended while the list is emptied and refilled, so the user does
            ' not see it flicker.
            .BeginUpdate()
            .ClearBaslerItems()
            AddSourceItems(listControl)

            'fix cases where the selected index could potentially be one larger 
            'than the number of items.
            If selectedIndex > (.Items.Count - 1) Then
                selectedIndex = (.Items.Count - 1)
            End If

            ' After clamping, an empty list gives an index of -1, and this check stops it from
            ' being used. For example, with 4 items an index of 4 becomes 3.
            If .Items.Count > 0 Then
                ' The list was just cleared, so this row becomes the only selected one.
                .SelectedIndices.Add(selectedIndex)
                .EnsureVisible(selectedIndex)
            End If
            .EndUpdate()
        End With
    End Sub

    'Updates the contents of the destination list based on the original destination
    'list.  A generic method that can be used to recreate all items in the destination
    'list control
    Protected Sub UpdateDestinationListControl(ByVal listControl As Basler.IXSATRO.CustomControls.BaslerListView, ByVal selectedIndex As Integer)
        With listControl
            .BeginUpdate()
            .ClearBaslerItems()
            AddDestinationItems(listControl)

            'fix cases where the selected index could potentially be one larger 
            'than the number of items.
            If selectedIndex > (.Items.Count - 1) Then
                selectedIndex = (.Items.Count - 1)
            End If

            ' The same -1 index on an empty list is skipped here.
            If .Items.Count > 0 Then
                .SelectedIndices.Add(selectedIndex)
                .EnsureVisible(selectedIndex)
            End If
            .EndUpdate()
        End With
    End Sub

#End Region

#Region " Private Methods and Functions "

    'make sure the entire screen is visible
    Private Sub ScrollViewTextIntoView()
        _view.uiViewText.Select()
        _view.ScrollControlIntoView(_view.uiViewText)
    End Sub

    'when initialized, set the first item in the source list to be
    'selected and sets the focus to the source list so that the user
    'can explore the list using the arrow keys on the keyboard.
    Private Sub SelectSourceList(ByVal index As Integer)
        With _view.uiSourceList
            ' This focuses the list and shows details for the row at the index, but does not
            ' change which row is selected. Callers pass the same index that the previous
            ' rebuild selected.
            .Select()

            'ensure the index is not larger than the number of items in the
            'sourceList
            If index > (.Items.Count - 1) Then
                index = (.Items.Count - 1)
            End If

            ' On an empty source list the details text is left as it was.
            If .Items.Count > 0 Then
                Dim item As ListViewItem = .Items(index)
                Dim bItems() As BaslerListViewSubItem = .GetBaslerSubItems(item)
                Me.DisplaySelectedItemDetails(bItems(0).BaslerObject)
            End If
        End With
    End Sub

    Private Sub InitListControls()
        Dim sourceLst As ListView = _view.uiSourceList
        With sourceLst
            ' Clearing first keeps both lists at exactly two columns, ID then ItemName, 40 and
            ' 250 pixels wide.
            .Columns.Clear()
            .Columns.Add("ID", 40, HorizontalAlignment.Left)
            .Columns.Add("ItemName", 250, HorizontalAlignment.Left)
        End With

        Dim destinationLst As ListView = _view.uiDestinationList
        With destinationLst
            .Columns.Clear()
            .Columns.Add("ID", 40, HorizontalAlignment.Left)
            .Columns.Add("ItemName", 250, HorizontalAlignment.Left)
        End With
    End Sub

    Private Sub EnableResetButtons()
        With _view
            .uiClearButton.Enabled = True
            .uiResetButton.Enabled = True
        End With
    End Sub

#End Region

#Region " Abstract Methods and Functions "

    'action to be taken when the add button is pushed.
    Protected MustOverride Function Custom_Add(ByVal sourceListCtl As Basler.IXSATRO.CustomControls.BaslerListView, ByVal destinationListCtl As Basler.IXSATRO.CustomControls.BaslerListView, ByVal selectedItems As System.Windows.Forms.ListView.SelectedListViewItemCollection, ByVal firstSelectedDestIndex As Integer, ByRef lastSelectedDestIndex As Integer) As Boolean

    'action to be taken when the add all button is pushed.
    Protected MustOverride Function Custom_AddAll(ByVal firstSelectedDestIndex As Integer) As Boolean

    'action to be taken when the remove button is pushed.
    Protected MustOverride Function Custom_Remove(ByVal destinationListCtl As Basler.IXSATRO.CustomControls.BaslerListView, ByVal selectedItems As System.Windows.Forms.ListView.SelectedListViewItemCollection, ByRef allItemsRemoved As Boolean, ByRef firstSelectedDestIndex As Integer) As Boolean

    'action to be taken when the MoveUp button is pushed.
    Protected MustOverride Function Custom_MoveUp(ByVal destinationListCtl As Basler.IXSATRO.CustomControls.BaslerListView, ByVal selectedItem As ListViewItem, ByRef newSelectedIndex As Integer) As Boolean

    'action to be taken when the MoveDown button is pushed.
    Protected MustOverride Function Custom_MoveDown(ByVal destinationListCtl As Basler.IXSATRO.CustomControls.BaslerListView, ByVal selectedItem As ListViewItem, ByRef newSelectedIndex As Integer) As Boolean

    'action to be taken when the Save button is pushed.
    Protected MustOverride Function Custom_Save() As Boolean

    Protected MustOverride Sub Custom_Reset()

    Protected MustOverride Sub Custom_Clear()

    'load the original items contained in the source list.
    Protected MustOverride Sub LoadSourceItems()

    'load the original items contained in the destination list.
    Protected MustOverride Sub LoadDestinationItems()

    'A generic method that can be used to recreate all items
    'in the source list control.
    Protected MustOverride Sub AddSourceItems(ByVal listControl As Basler.IXSATRO.CustomControls.BaslerListView)

    'A generic method that can be used to recreate all items
    'in the destination list control.
    Protected MustOverride Sub AddDestinationItems(ByVal listControl As Basler.IXSATRO.CustomControls.BaslerListView)

#End Region

End Class
