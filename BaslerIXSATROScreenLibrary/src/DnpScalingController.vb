' Edits per-point scale factors for one DNP data type, which each subclass supplies. On the first
' full update the view is built, with three list columns and a numeric box limited to 0.001 to
' 1,000,000,000. Default items are then filtered by the IED's CC data and merged with the stored
' setting value into _sourceItems. Selecting a row loads its scale into the box, and a real edit
' writes the value back into that same AnalogItem and marks the screen dirty. Save All sends the
' whole list through DnpRules, and IsDirty decides whether later refreshes reload from settings or
' keep the unsaved edits.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary.Dnp
Imports Basler.IXSATRO.MainLibrary
''' <summary>
''' Subclasses supply the DNP type, the default item list, a parameterless Initialize and any extra
''' view setup; this class does the loading, editing and saving.
''' </summary>
Public MustInherit Class DnpScalingController
    Inherits BaseSettingsController

#Region "Private Members"

    Private _DEFAULT_SAVE_BACKCOLOR As Color = SystemColors.ControlLightLight
    Private _DIRTY_SAVE_BACKCOLOR As Color = Color.Gold
    ''' <summary>
    ''' Assigned from View on the first BeginUpdateAllControls, so the view event handlers below
    ''' only fire after that point.
    ''' </summary>
    Protected WithEvents _view As DnpScalingView
    ''' <summary>
    ''' Defaults that pass the CC filter in LoadSourceItems; they serve as the base list for parsing
    ''' the stored setting.
    ''' </summary>
    Private _defaultSourceItems As New List(Of AnalogItem)
    ''' <summary>
    ''' The working list that is shown and edited. Its AnalogItem objects are the same ones attached
    ''' to the list rows, so edits made through a row change this list directly.
    ''' </summary>
    Private _sourceItems As New List(Of AnalogItem)
    Private _dnpRules As DnpRules
    ''' <summary>
    ''' Formatted scale text captured when a row is selected or an edit is committed.
    ''' ScaleFactor_Validated compares the box text against it to detect a real user change.
    ''' </summary>
    Private _selectedItemValue As String = String.Empty
    ''' <summary>
    ''' Holds the selected item's row index, used to restore the selection after a reload.
    ''' </summary>
    Private _selectedItemIndex As Integer

#End Region

#Region "Protected Properties"

    Protected ReadOnly Property DnpRules As DnpRules
        Get
            Return _dnpRules
        End Get
    End Property

    Protected MustOverride ReadOnly Property DnpType() As DnpTypes
    Protected MustOverride Overloads Sub Initialize()
    Protected MustOverride Sub Custom_InitViewControls()
    Protected MustOverride ReadOnly Property DefaultScaleFactorValues() As List(Of AnalogItem)

#End Region

#Region "Public Constructors"

    Protected Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Protected Methods"

    ''' <summary>
    ''' Initializes the controller.
    ''' </summary>
    ''' <param name="app"></param>
    ''' <param name="viewNameSuffix"></param>
    ''' <param name="viewText"></param>
    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' DnpRules is captured first so the subclass Initialize can use it, and both run before
        ' the base initialization.
        _dnpRules = CType(app, IDnpApp).Rules
        Initialize()
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

#End Region

#Region "Private Methods"

#Region "Event Handlers"

    Private Sub MappingController_BeginUpdateAllControls() Handles Me.BeginUpdateAllControls
        Try
            ' The view controls are built only once, on the first full update.
            If (Initialized = False) Then
                _view = CType(View, DnpScalingView)
                Custom_InitViewControls()
                InitBaseViewControls()
                InitScaleFactorControl()
                InitListControl()
            End If

            ' The list is reloaded from settings on the first update or when there are no unsaved
            ' edits, so a refresh does not throw away pending changes.
            If (Initialized = False OrElse IsDirty = False) Then
                LoadSourceItems()
                ' The last selected row index is restored after the reload;
                ' UpdateSourceListControl clamps it if the list has shrunk.
                UpdateSourceListControl(_selectedItemIndex)

                SetSaveState(False)
            End If
        Catch ex As Exception
            Log.Error(ex)
        End Try

    End Sub

    Private Sub MappingController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        If (Initialized = True) Then
            ScrollViewTextIntoView()
        End If

        _view.uiScaleFactor.IsValidObject = True
    End Sub

    Private Sub View_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles _view.Shown
        ScrollViewTextIntoView()
    End Sub

    Private Sub SourceList_SelectedIndexChanged(ByVal sourceListCtl As BaslerListView) Handles _view.SourceList_SelectedIndexChanged
        Try
            SourceList_IndexChanged(sourceListCtl)
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    Private Sub ScaleFactor_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles _view.ScaleFactor_Validating
        Dim ctlNTBL As NumericTextBoxAndLabel = CType(sender, NumericTextBoxAndLabel)
        ShowErrorProvider(ctlNTBL, "")
    End Sub

    Private Sub ScaleFactor_Validated(ByVal sender As Object) Handles _view.ScaleFactor_Validated
        Dim ctlNTBL As NumericTextBoxAndLabel = CType(sender, NumericTextBoxAndLabel)
        Dim selectedIndex As Integer = GetSelectedItemIndex()

        ' GetSelectedItemIndex returns -1 when no row is selected, and in that case the edit is
        ' ignored.
        If (selectedIndex >= 0) Then
            'The control value gets formatted which changes the IfTextChanged value from false to true when the format is done during validated.
            'So make sure the user changed the text before modifying the setting text.
            If (_selectedItemValue <> ctlNTBL.Text) Then
                ' Updates both the shared AnalogItem and the list's Scale Factor column (sub-item
                ' 1), keeping both in step with the box before the screen is marked dirty.
                _sourceItems(selectedIndex).Scale = CDbl(ctlNTBL.Text)
                _view.uiSourceList.Items(selectedIndex).SubItems(1).Text = ctlNTBL.Text
                _selectedItemValue = ctlNTBL.Text
                SetSaveState(True)
            End If
        End If
    End Sub

    Private Sub SaveButton_Click() Handles _view.SaveButton_Click

        Try
            Save()
        Catch ex As Exception
            Log.Error(ex)
        End Try

    End Sub

#End Region

#Region "Initialization Methods"

    Protected Overridable Sub InitBaseViewControls()
        Dim tmpView As DnpScalingView = _view

        tmpView.uiSaveButton.Text = ml_string(1220, "Save All")

        tmpView.uiMinLabel.Text = ml_string(1221, "Scale Factor Min:")
        ' These min and max labels show the same 0.001 to 1,000,000,000 range that
        ' InitScaleFactorControl enforces on the numeric box.
        tmpView.uiMinValue.Text = GetFormatedValue(0.001)

        tmpView.uiMaxLabel.Text = ml_string(1222, "Scale Factor Max:")
        tmpView.uiMaxValue.Text = GetFormatedValue(1000000000.0)
    End Sub

    Private Sub InitListControl()
        Dim ctl As ListView = CType(_view.uiSourceList, ListView)
        ctl.Columns.Clear()

        ' The column order ID, Scale Factor, Description must match the sub-item order in
        ' AddSourceItems and the index 1 used in ScaleFactor_Validated.
        ctl.Columns.Add(ml_string(1223, "ID"), 40, HorizontalAlignment.Left)
        ctl.Columns.Add(ml_string(1224, "Scale Factor"), 100, HorizontalAlignment.Left)
        ctl.Columns.Add(ml_string(1225, "Description"), 250, HorizontalAlignment.Left)
    End Sub

    Private Sub InitScaleFactorControl()
        Dim ctlNTBL As NumericTextBoxAndLabel = _view.uiScaleFactor
        ctlNTBL.DeviceNumMin = GetFormatedValue(0.001)
        ctlNTBL.DeviceNumMax = GetFormatedValue(1000000000.0)
        ' The increment equals the minimum, so the up/down arrows step by 0.001, which also
        ' matches the three decimals of "#0.000".
        ctlNTBL.DeviceNumIncrement = ctlNTBL.DeviceNumMin
        ctlNTBL.DeviceFormat = "#0.000"
        ctlNTBL.DeviceData = "0"
        ' The placeholder "0" is set and then the dirty flag is cleared, so this initial setup
        ' does not count as a user change.
        ctlNTBL.ResetControlDataDirty()
        ctlNTBL.ElementAttributes.Clear()
        ctlNTBL.AllowDecimalPoint = True
        ctlNTBL.AllowUpDownArrows = True
        ctlNTBL.Description = ml_string(1224, "Scale Factor")
    End Sub

#End Region

#Region "Save Methods"

    Public Overrides Sub Save()
        ' If sending fails, the screen stays dirty with Save All enabled, so the edits are kept
        ' and can be retried.
        If (SaveScaleFactors() = True) Then
            SetSaveState(False)
        Else
            SetSaveState(True)
        End If
    End Sub

    Protected Overridable Sub SetSaveState(ByVal dirty As Boolean)
        If dirty = True Then
            _view.uiSaveButton.Enabled = True

        Else
            _view.uiSaveButton.Enabled = False
        End If

        ' IsDirty is the flag that BeginUpdateAllControls checks before it reloads the list from
        ' settings.
        IsDirty = dirty
    End Sub

#End Region

#Region "List Control Methods"

    Protected Sub UpdateSourceListControl(selectedIndex As Integer)
        Dim ctl As BaslerListView = _view.uiSourceList

        ctl.BeginUpdate()
        ctl.ClearBaslerItems()

        AddSourceItems(_view.uiSourceList)

        ' Clamps a stale index to the last row. For example, an index of 7 with 5 rows becomes 4.
        ' With no rows, no row is selected.
        If (selectedIndex > ctl.Items.Count - 1) Then
            selectedIndex = ctl.Items.Count - 1
        End If

        If (ctl.Items.Count > 0) Then
            ctl.SelectedIndices.Add(selectedIndex)
            ctl.EnsureVisible(selectedIndex)
        End If

        ctl.AutoResizeColumns()

        ctl.EndUpdate()
    End Sub

    Protected Sub AutoResizeList(ByVal listControl As BaslerListView)
        listControl.AutoResizeColumns()
    End Sub

    Protected Overridable Sub AddSourceItems(ByVal listControl As BaslerListView)
        With listControl
            If (_sourceItems IsNot Nothing) Then
                For Each item As AnalogItem In _sourceItems
                    Dim lvItem As New ListViewItem

                    ' The first sub-item carries the AnalogItem itself, and
                    ' SourceList_IndexChanged reads it back from there. The other two sub-items
                    ' are display text only.
                    .CreateNewBaslerSubItems()
                    .AddBaslerSubItem(GetFormatedID(item.ID), item)
                    .AddBaslerSubItem(GetFormatedValue(item.Scale), Nothing)
                    .AddBaslerSubItem(GetFormatedDescription(item.ID), Nothing)

                    .AddItemWithBaslerSubItems(lvItem)
                Next
            End If
        End With
    End Sub

    Protected Overridable Sub SourceList_IndexChanged(ByVal sourceListCtl As BaslerListView)
        ' The edit box is only loaded when exactly one row is selected.
        If (sourceListCtl.SelectedItems.Count = 1) Then
            Dim lvItem As ListViewItem = sourceListCtl.SelectedItems(0)
            Dim selItem As AnalogItem = CType(sourceListCtl.GetBaslerSubItems(lvItem)(0).BaslerObject, AnalogItem)

            SetupSelectedItemControls(selItem)
        End If
    End Sub

#End Region

#End Region

#Region "Private Methods"

    Protected Overridable Sub LoadSourceItems()
        _defaultSourceItems.Clear()
        _sourceItems.Clear()

        ' Only defaults whose CC field includes the active IED CC data are offered.
        For index As Integer = 0 To DefaultScaleFactorValues.Count - 1
            Dim item As AnalogItem = DefaultScaleFactorValues(index)
            If (App.CustomAppRules.CCIsIncludedInCCField(item.CC, App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.IED), "")) Then
                _defaultSourceItems.Add(item)
            End If
        Next
        Dim scalingName As String = GetScalingName(DnpType)
        Dim settingValue As String = App.GetSettingValue(scalingName)
        ' The stored setting for this DNP type is read by name and turned into items by
        ' GetScaleFactorList, using the filtered defaults as the base.
        _sourceItems.AddRange(GetScaleFactorList(settingValue, _defaultSourceItems))

    End Sub

    Private Sub SetupSelectedItemControls(ByVal selectedAnalogItem As AnalogItem)
        Dim ctlNTBL As NumericTextBoxAndLabel = _view.uiScaleFactor
        ' The selected item is the same object held in _sourceItems.
        ctlNTBL.Text = GetFormatedValue(selectedAnalogItem.Scale)
        _selectedItemValue = ctlNTBL.Text
        ' This index is what BeginUpdateAllControls passes back after a reload to re-select the
        ' same row.
        _selectedItemIndex = _sourceItems.IndexOf(selectedAnalogItem)

        _view.uiSelectedScaleFactor.Text = GetFormatedDescription(selectedAnalogItem.ID)

        ResizeAndLayoutScreen()
    End Sub

    Private Function SaveScaleFactors() As Boolean
        ' A new list is passed to the rules, but it holds the same AnalogItem objects as
        ' _sourceItems.
        Dim itemList As New List(Of AnalogItem)
        For index As Integer = 0 To _sourceItems.Count - 1
            itemList.Add(_sourceItems(index))
        Next

        Return _dnpRules.SendAndSaveScaleFactorData(DnpType, itemList, View)
    End Function

    Private Function GetSelectedItemIndex() As Integer
        Dim selectedIndex As Integer

        If (_view.uiSourceList.SelectedIndices.Count > 0) Then
            selectedIndex = _view.uiSourceList.SelectedIndices.Item(0)
        Else
            selectedIndex = -1
        End If

        Return selectedIndex
    End Function

    Private Function GetFormatedID(ByVal id As Integer) As String
        Dim formatedValue As String = String.Empty
        ' The ID width depends on the number of defaults. With 1001 or more entries, IDs are
        ' padded to four digits; otherwise to three, so ID 7 shows as "007".
        If (DefaultScaleFactorValues.Count - 1 > 999) Then
            formatedValue = Format(id, "0000")
        Else
            formatedValue = Format(id, "000")
        End If
        Return formatedValue
    End Function

    Private Function GetFormatedDescription(ByVal id As Integer) As String
        Dim description As String = String.Empty
        ' First would throw if the ID were absent, but it is only called for items that are
        ' already in _sourceItems.
        Dim item As AnalogItem = (From itm In _sourceItems Where itm.ID = id).First
        Dim matchedUnit As Unit = (From unt In App.Dac.ScreenObjects.Units Where unt.Name = item.Unit).FirstOrDefault
        ' The unit abbreviation is appended in parentheses when the item's unit name matches a
        ' known unit, giving for example "Description (abbr)". Otherwise the plain description is
        ' used.
        If (matchedUnit Is Nothing OrElse matchedUnit.Abbreviation = String.Empty) Then
            description = item.Description
        Else
            description = String.Format("{0} ({1})", item.Description, matchedUnit.Abbreviation)
        End If
        Return description
    End Function

#Region "Scroll Text Into View"

    Private Sub ScrollViewTextIntoView()
        ' The text is selected before the scroll so that it has focus when the view brings it into
        ' sight.
        _view.uiViewText.Select()
        _view.ScrollControlIntoView(_view.uiViewText)
    End Sub

#End Region

#End Region

End Class
