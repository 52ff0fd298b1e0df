Imports System.ComponentModel
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' Base controller for style-number screens. Every chart row produces four controls whose names are
''' the lookup keys used everywhere else: "{name}_1" is the number combo in uiStyleNumberPanel,
''' "{name}_2" is the option combo in uiStyleOptionsPanel, "{name}Label" is the option label and
''' "{name}_Panel" is the option list. Derived screens must supply StyleNumberFirstIndex.
''' </summary>
Public MustInherit Class BaseStyleNumberController
    Inherits BaseSettingsController

#Region "Member Variables"
    Private Const STYLE_CHART_TABLE_NAME As String = "StyleChart"
    Private WithEvents _app As IApplication

    ''' <summary>
    ''' This flag is set when the first editable part wires the shared Insert menu item. The Click
    ''' handler is therefore added once, and Destroy removes it only if it was added.
    ''' </summary>
    Private _optionEventHandlerAdded As Boolean
    ''' <summary>
    ''' This is the style number as it was before the most recent combo change.
    ''' </summary>
    Protected _previousStyleNumber As String

    ''' <summary>
    ''' Holds the chart keys in row order (ordered by ID). This order sets the left-to-right combo
    ''' order, the option rows and every visibility pass.
    ''' </summary>
    Private _styleOrder As List(Of String)
    ''' <summary>
    ''' The dictionary is keyed by OptionName. A duplicate OptionName in the chart table makes Add
    ''' throw during loading, and the whole load fails.
    ''' </summary>
    Private _styleChart As Dictionary(Of String, StyleChartItem)

#End Region

    Protected Sub New()
        MyBase.New()
    End Sub

#Region "Properties"

    ''' <summary>The index used to determine the option number of the first part of the combobox.</summary>
    ''' <value>A zero based index used to determine the option number of the first part of the combobox.</value>
    ''' <remarks>This index is used when isolating each screen number part in the decision
    ''' chart.</remarks>
    Protected MustOverride ReadOnly Property StyleNumberFirstIndex() As Integer

    ''' <summary>This value is used to determine the base of the style number.</summary>
    ''' <value>Device name.</value>
    ''' <remarks></remarks>
    Protected Overridable ReadOnly Property BaseStyleNumber() As String
        Get
            Return App.ProgramData.DeviceName
        End Get
    End Property

    ''' <summary>All style number options according to their defined order.</summary>
    ''' <value>All style number options according to their defined order.</value>
    ''' <remarks>
    ''' </remarks>
    Protected ReadOnly Property StyleOrder() As List(Of String)
        Get
            Return _styleOrder
        End Get
    End Property

    ''' <summary>The style number chart data.</summary>
    ''' <value>The style number chart.</value>
    ''' <remarks>
    ''' </remarks>
    Protected ReadOnly Property StyleChart() As Dictionary(Of String, StyleChartItem)
        Get
            Return _styleChart
        End Get
    End Property

    ''' <summary>The screen view.</summary>
    ''' <remarks></remarks>
    Protected WithEvents _view As StyleNumber

    ''' <summary>The screen view of type StyleNumber.</summary>
    ''' <value>The screen view of type StyleNumber.</value>
    ''' <remarks></remarks>
    Protected ReadOnly Property StyleView() As StyleNumber
        Get
            Return _view
        End Get
    End Property

    ''' <summary>The field data within a <see cref="SettingsCollection">collection</see>.</summary>
    ''' <param name="dataType">The 
    ''' <see cref="SettingsCollection.SettingCollectionTypeEnum">collection</see> 
    ''' to perform the operation on.</param>
    ''' <value>The value of the field within a <see cref="SettingsCollection">collection</see></value>
    ''' <remarks></remarks>
    Protected Overridable Property StyleNumber(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Reference) As String
        Get
            Return App.StyleNumber(dataType)
        End Get
        Set(ByVal Value As String)
            App.StyleNumber(dataType) = Value
        End Set
    End Property

    ''' <summary>The number of style options.</summary>
    ''' <value>The number of style options.</value>
    ''' <remarks></remarks>
    Protected Overridable ReadOnly Property StyleOptionCount() As Integer
        Get
            ' This is zero when the chart table has no rows.
            Return _styleChart.Count
        End Get
    End Property

    ''' <summary>The style number table name.</summary>
    ''' <value>The style number table name.</value>
    ''' <remarks>
    ''' </remarks>
    Protected Overridable ReadOnly Property TableName() As String
        Get
            Return STYLE_CHART_TABLE_NAME
        End Get
    End Property

#End Region

#Region "Structures"

    ''' <summary>Defines each style number option in the style chart.</summary>
    Public Structure StyleChartItem

        ''' <summary>The style option's internal name.</summary>
        Public OptionName As String

        ''' <summary>The style option's unique descriptive text.</summary>
        Public OptionText As String

        ''' <summary>A list that contains all user visible options for the style number option.</summary>
        Public Options As List(Of StyleChartOptionsItem)

        ''' <summary>A list that contains all hidden options for the style number option.</summary>
        Public HiddenOptions As List(Of StyleChartOptionsItem)

        ''' <summary>The style option's position within the style number.</summary>
        Public StyleIndex As Integer

        ''' <summary>The number of characters used by the style option within the style number.</summary>
        Public PartLength As Integer

        ''' <summary>Determines if the style option is always disabled.</summary>
        Public AlwaysDisabled As Boolean

        ''' <summary>Determines if the style option can be edited by the user.</summary>
        Public IsEditable As Boolean

        ''' <summary>The associated setting item. This name also is the name of the associated setting list.</summary>
        Public SettingAndListMapping As String

        ''' <summary>Initializes a new instance of a <see cref="StyleChartItem"/></summary>
        Public Sub New(ByVal name As String, _
                       ByVal text As String, _
                       ByVal index As Integer, _
                       ByVal length As Integer, _
                       ByVal disabled As Boolean, _
                       ByVal editable As Boolean, _
                       ByVal setting As String)
            OptionName = name
            OptionText = text
            StyleIndex = index
            PartLength = length
            AlwaysDisabled = disabled
            IsEditable = editable
            SettingAndListMapping = setting
            ' The lists are created here so that every chart item owns its own lists; a structure
            ' built with the default constructor has Nothing in both. Because StyleChartItem is a
            ' structure, any copy still points to the same two lists.
            Options = New List(Of StyleChartOptionsItem)
            HiddenOptions = New List(Of StyleChartOptionsItem)
        End Sub

    End Structure

    ''' <summary>Defines the available options for a particular style option from the style chart. These options are represented as items in the combobox.</summary>
    Public Class StyleChartOptionsItem

        Public OptionIdentifier As String
        Public OptionText As String
        Public OptionID As String
        Public OptionValue As String
        Public CCField As String

        Public Sub New(ByVal identifier As String, ByVal text As String, ByVal value As String, ByVal ccVersion As String)
            OptionIdentifier = identifier
            OptionText = text
            OptionValue = value
            CCField = ccVersion
        End Sub

    End Class

#End Region

#Region "Methods"

    ''' <summary>Performs the view initialization.</summary>
    ''' <param name="app">A reference to the application.</param>
    ''' <param name="viewNameSuffix">The unique view name suffix.</param>
    ''' <param name="viewText">Value displayed on screen in the Title Bar.</param>
    ''' <remarks>
    ''' </remarks>
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        ' _view must be set before the chart is read and the view is generated, because
        ' GenerateView uses it. The chart must be loaded before GenerateView walks _styleOrder.
        ' Both steps run before the base initialization, so the dynamic controls already exist
        ' when it runs.
        _app = app
        _view = CType(View, StyleNumber)

        ReadDataFromDatabase()
        GenerateView()

        MyBase.Initialize(app, viewNameSuffix, viewText)

        ' Make sure the title for this screen is set.
        _view.uiTitle.Text = viewText

        ' The popup handler records which combo opened the menu before the menu item is clicked.
        AddHandler _view.InsertOptionContextMenu.Popup, AddressOf Me.ContextMenuPopupEventHandler
    End Sub

    ''' <summary>Performs any necessary cleanup just before being destroyed.</summary>
    ''' <remarks></remarks>
    Public Overrides Sub Destroy()

        ' Event handlers are removed before the base cleanup. _view is still used after
        ' MyBase.Destroy to detach the menu handlers.
        UnregisterEventHandlers()

        MyBase.Destroy()

        ' Set objects to nothing to make sure they get destroyed and don't accidentally
        ' get used elsewhere and cause problems.
        _app = Nothing
        If _view IsNot Nothing Then
            RemoveHandler _view.InsertOptionContextMenu.Popup, AddressOf Me.ContextMenuPopupEventHandler
            ' The Click handler is removed only if InsertStyleNumberCombo added it.
            If _optionEventHandlerAdded Then
                RemoveHandler _view.InsertOptionMenuItem.Click, AddressOf Me.InsertStyleOption_Click
            End If
        End If
    End Sub

    ''' <summary>Handles the selected index changed events before the control is saved.</summary>
    ''' <param name="sender">The control that generated the event.</param>
    ''' <param name="e">The arguments of the event.</param>
    ''' <remarks>Only invoked when the user made a valid change to the control.</remarks>
    Protected Overrides Sub ControlSelectedIndexChanged_BeforeSave(ByVal sender As Object, ByVal e As CancelEventArgs)

        ' A derived screen can veto the change through StyleComboIndexChanged. On a veto, the
        ' controls are refreshed from the stored values while ViewActive is False, and the save is
        ' cancelled. An exception is logged and not rethrown, and e.Cancel keeps its incoming
        ' value.
        Try

            Dim styleOptionCombo As StyleOptionComboBox = TryCast(sender, StyleOptionComboBox)
            If styleOptionCombo IsNot Nothing Then
                Dim args As New CancelEventArgs
                StyleComboIndexChanged(styleOptionCombo, args)
                If args.Cancel Then
                    ViewActive = False
                    UpdateAllControls()
                    ViewActive = True
                    e.Cancel = True
                End If
            End If

        Catch ex As Exception
            Log.Error(ex)
        End Try

    End Sub

    ''' <summary>Handles the selected index changed events after the control is saved.</summary>
    ''' <param name="sender">The control that generated the event.</param>
    ''' <param name="e">The arguments of the event.</param>
    ''' <remarks>Only invoked when the user made a valid change to the control.</remarks>
    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

        Try

            Dim styleOptionCombo As StyleOptionComboBox = TryCast(sender, StyleOptionComboBox)

            If styleOptionCombo IsNot Nothing Then

                ' Find the index of the selected option in the style number for the control that generated the event
                Dim styleChartItemIndex As Integer = StyleChart.Item(styleOptionCombo.OptionName).StyleIndex

                ' Convert the style number to a char array to manipulate the string correctly
                Dim strCharAry() As Char = StyleNumber.ToCharArray

                ' Set the selected value into the styleChartItemIndex position in the style number
                strCharAry(styleChartItemIndex + StyleNumberFirstIndex) = CChar(styleOptionCombo.SelectedItem.ToString)
                ' The previous style number is captured before the new one is saved, so derived
                ' screens can compare the old and new values after the change.
                _previousStyleNumber = StyleNumber

                StyleNumber = New String(strCharAry)

                ' The refresh runs while the view is marked inactive, and the screen-object cache
                ' is cleared after the new number is stored.
                ViewActive = False
                UpdateAllControls()
                App.ServiceManager.Dac.ScreenObjects.ClearCache()
                ViewActive = True

            End If

        Catch ex As Exception
            Log.Error(ex)
        End Try

    End Sub

    ''' <summary>Checks if the control is to be printed.</summary>
    ''' <param name="ctl">The <see cref="Control">control</see> to check.</param>
    ''' <returns><b>True</b> if the control is to be printed; otherwise <b>false</b>.</returns>
    ''' <remarks></remarks>
    Public Overrides Function IsControlPrintable(ByVal ctl As Control) As Boolean

        ' Controls that are not tied to a hidden part stay printable.
        Dim visible As Boolean = True

        If TypeOf ctl Is StyleOptionComboBox Then
            Dim combo As StyleOptionComboBox = CType(ctl, StyleOptionComboBox)
            visible = IsStyleOptionVisible(combo.OptionName)
        Else

            ' Check if any of the items are part of the option name.
            ' These would include the visible label, the combo box,
            ' and the style number label.
            For Each styleOption As String In _styleOrder
                Dim optionVisible As Boolean = IsStyleOptionVisible(styleOption)
                If Not optionVisible Then
                    Dim styleItem As StyleChartItem = _styleChart(styleOption)
                    ' These names must match the formats used in GenerateView and
                    ' RedrawStyleNumber. Changing the pattern in one place leaves controls
                    ' printable while their part is hidden.
                    If ctl.Name.Equals(String.Format("{0}_1", styleItem.OptionName), StringComparison.InvariantCulture) Then
                        ' The control found is the style number combo box
                        visible = optionVisible
                        Exit For
                    ElseIf ctl.Name.Equals(String.Format("{0}_2", styleItem.OptionName), StringComparison.InvariantCulture) Then
                        ' The control found is the visible style option combo box
                        visible = optionVisible
                        Exit For
                    ElseIf ctl.Name.Equals(String.Format("{0}Label", styleItem.OptionName), StringComparison.InvariantCulture) Then
                        ' The control found is the style option label
                        visible = optionVisible
                        Exit For
                    ElseIf ctl.Name.Equals(String.Format("{0}_Panel", styleItem.OptionName), StringComparison.InvariantCulture) Then
                        ' The control found is the style option panel
                        visible = optionVisible
                        Exit For
                    End If
                End If
            Next

        End If

        Return visible

    End Function

    ''' <summary>This method should be overridden to add custom formatting of the controls.</summary>
    ''' <param name="ctls">The list of <see cref="Control">controls</see></param>
    ''' <remarks></remarks>
    Protected Overrides Sub FormatControlFonts(ByVal ctls As List(Of System.Windows.Forms.Control))

        ' Override to add custom formatting of the controls

    End Sub

    ''' <summary>Checks if the settings control has a valid setting item and has a value on the active CC.</summary>
    ''' <param name="ctl">The control to check.</param>
    ''' <returns><b>True</b> if the conrol is valid; otherwise <b>false</b>.</returns>
    ''' <remarks></remarks>
    Protected Overrides Function HasValidSettingItem(ByVal ctl As Control) As Boolean

        ' Style combos are always treated as valid so the rest of the screen handling still
        ' applies to them.
        If TypeOf ctl Is StyleOptionComboBox Then
            ' Style Option controls do not have a setting list item.  Since the user should be able to do a
            ' right-click and the print options.
            Return True
        End If

        Return MyBase.HasValidSettingItem(ctl)

    End Function

    ''' <summary>Saves the combobox control.</summary>
    ''' <param name="sender">The control that generated the event.</param>
    ''' <param name="e">The arguments of the event.</param>
    ''' <remarks></remarks>
    Protected Overrides Sub SaveControl(ByVal sender As Object, ByVal e As CancelEventArgs)

        ' Only StyleOptionComboBox senders are expected; DirectCast throws on any other type.
        Dim combo As StyleOptionComboBox = DirectCast(sender, StyleOptionComboBox)

        ' The check relies on the exact OrangeRed colour used to mark an incompatible value. If
        ' another colour marks that state, invalid values get overwritten.
        If combo.BackColor.Equals(Color.OrangeRed) Then
            ' This control contains the invalid value so don't overwrite it with the
            ' new value until the upper control has been modified so the value of this
            ' control is compatible.
            e.Cancel = True
            Return
        End If

        Dim stylePart As StyleChartItem = _styleChart(combo.OptionName)

        ' Matching is on the displayed text against OptionIdentifier. If an identifier exists in
        ' both lists, the visible option wins.
        Dim item As StyleChartOptionsItem = (From itm In stylePart.Options Where itm.OptionIdentifier = combo.Text).FirstOrDefault
        Dim hiddenItem As StyleChartOptionsItem = (From itm In stylePart.HiddenOptions Where itm.OptionIdentifier = combo.Text).FirstOrDefault
        Dim newValue As String = String.Empty

        If item IsNot Nothing Then
            ' This item was found in the exposed style options
            newValue = item.OptionValue
            combo.ContainsHiddenStyleOption = False
            combo.ContainsUnkownStyleOption = False
        ElseIf hiddenItem IsNot Nothing Then
            ' This item was found in the hidden style options
            newValue = hiddenItem.OptionValue
            combo.ContainsHiddenStyleOption = True
            combo.ContainsUnkownStyleOption = False
        Else
            ' This is an unknown style option
            newValue = combo.Text
            combo.ContainsHiddenStyleOption = False
            combo.ContainsUnkownStyleOption = True
        End If

        ' The value always goes to the Reference collection under the part's SettingAndListMapping
        ' name.
        App.SaveSetting(stylePart.SettingAndListMapping, newValue, SettingsCollection.SettingCollectionTypeEnum.Reference)
        ' OldState records the index that was just saved.
        combo.OldState = combo.SelectedIndex

    End Sub

    ''' <summary>Handles the updating of the specified  combobox control.</summary>
    ''' <param name="ctl">The control to handle.</param>
    ''' <param name="comboInterface">The combobox to handle.</param>
    ''' <remarks>
    ''' </remarks>
    Protected Overrides Sub UpdateComboBoxControlData(ByVal ctl As System.Windows.Forms.Control, ByVal comboInterface As IComboBox)

        Dim combo As StyleOptionComboBox = DirectCast(ctl, StyleOptionComboBox)

        If _styleChart.ContainsKey(combo.OptionName) Then

            ' Get the label and combo controls for the specified item
            Dim stylePart As StyleChartItem = _styleChart(combo.OptionName)

            ' Obtain the hidden and visible Style Options for the current style part based on the the active CC
            Dim currentStyleOption As String = App.GetSettingValue(stylePart.SettingAndListMapping, SettingsCollection.SettingCollectionTypeEnum.Reference)
            ' Both lists are limited to options whose CCField includes the active CC of the
            ' Reference collection.
            Dim visibleStyleOptions As StyleChartOptionsItem() = (From itm In stylePart.Options Where _app.CustomAppRules.CCIsIncludedInCCField(itm.CCField, App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Reference), "")).ToArray
            Dim hiddenStyleOptions As StyleChartOptionsItem() = (From itm In stylePart.HiddenOptions Where _app.CustomAppRules.CCIsIncludedInCCField(itm.CCField, App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Reference), "")).ToArray

            ' Empty the combobox so it can be repopulated.
            combo.BeginDataUpdate()
            combo.Items.Clear()

            ' Add any visible options to the combobox
            For Each tmpOpt As StyleChartOptionsItem In stylePart.Options
                If _app.CustomAppRules.CCIsIncludedInCCField(tmpOpt.CCField, App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Reference), "") Then
                    combo.Items.Add(tmpOpt.OptionIdentifier)
                End If
            Next

            ' Check if any valid items were inserted into the collection from above
            If combo.Items.Count = 0 Then
                ' The combobox has no items at all since no active CC was set in the project, so just add the value 
                ' from the database to the combo and select it.
                combo.Items.Add(currentStyleOption)
                combo.SelectedIndex = 0
                combo.OldState = 0
                combo.ContainsHiddenStyleOption = False
                combo.ContainsUnkownStyleOption = False
                combo.IsCompatible = False
            Else
                ' Now test for the current style option's compatibility with the active CC.

                ' Find the first occurrence of a visible item with a value matching the current value
                Dim item As StyleChartOptionsItem = (From itm In visibleStyleOptions Where itm.OptionValue = currentStyleOption).FirstOrDefault
                ' Find the first occurrence of a hidden item with a value matching the current value
                Dim hiddenItem As StyleChartOptionsItem = (From itm In hiddenStyleOptions Where itm.OptionValue = currentStyleOption).FirstOrDefault

                combo.Description = stylePart.OptionName
                If item IsNot Nothing Then
                    ' The current style option is valid and exists as a visible item in the combo box, so let the user change it
                    Dim index As Integer = Array.IndexOf(visibleStyleOptions, item)
                    combo.SelectedIndex = index
                    combo.OldState = index
                    combo.ContainsHiddenStyleOption = False
                    combo.ContainsUnkownStyleOption = False
                ElseIf hiddenItem IsNot Nothing Then
                    ' The current style option is "hidden", so it is not a user selectable item.
                    ' To provide a visible presentation of this value, the value is inserted into the combo.
                    combo.Items.Add(hiddenItem.OptionIdentifier)
                    combo.SelectedIndex = combo.Items.Count - 1
                    combo.OldState = combo.Items.Count - 1
                    combo.ContainsHiddenStyleOption = True
                    combo.ContainsUnkownStyleOption = False
                Else
                    ' This is an unknown style option
                    combo.Items.Add(currentStyleOption)
                    combo.SelectedIndex = combo.Items.Count - 1
                    combo.OldState = combo.Items.Count - 1
                    combo.ContainsHiddenStyleOption = False
                    combo.ContainsUnkownStyleOption = True
                End If

                ' The combo is marked compatible in all three cases of this branch, including
                ' hidden and unknown values.
                combo.IsCompatible = True

            End If

            ' The width is recalculated after the items are rebuilt.
            combo.AdjustComboBoxWidth()
            combo.EndDataUpdate()

        End If

    End Sub

    ''' <summary>
    ''' Determine if the controller should call the LoadDefaults method. 
    ''' </summary>
    ''' <remarks>
    ''' By default, do nothing. This method should be overriden by 
    ''' a derived controller or in a screen controller.
    ''' </remarks>
    Protected Overridable Sub CheckForLoadDefaults()
        ' Do nothing
    End Sub

    ''' <summary>
    ''' The popup event handler for the context menu shown when the 
    ''' a user right-clicks on a style number combo control.
    ''' </summary>
    ''' <param name="sender">The control where the user right-clicked (insert number)</param>
    ''' <param name="e">n/a</param>
    ''' <remarks>
    ''' Goal: We need to know what control the user right-clicked before the menu item gets clicked so 
    ''' that we can add items to that specific control.
    ''' </remarks>
    Private Sub ContextMenuPopupEventHandler(ByVal sender As Object, ByVal e As EventArgs)

        ' Cast the control use for the context menu 
        Dim cm As ContextMenu = DirectCast(sender, ContextMenu)
        ' The menu is attached only to StyleOptionComboBox controls, so SourceControl is one of
        ' them. The control's name is stored in the menu item's Tag, which lets the click handler
        ' find the same combo later through ControlTable.
        Dim strcombo As StyleOptionComboBox = CType(DirectCast(cm, ContextMenu).SourceControl, StyleOptionComboBox)

        ' Note: The name of the control is set when the StyleOptionComboBox is created
        _view.InsertOptionMenuItem.Tag = strcombo.Name
    End Sub

    ''' <summary>Performs any special updates functions after all controls have been updated.</summary>
    ''' <remarks>
    ''' This method is called after a call to "UpdateAllControls" (a.k.a the update screen mehtod)
    ''' This method allows any special controls to be updated but leaves the standard framework approach
    ''' There is no standard framework handling for special controls.
    ''' </remarks>
    Protected Overridable Sub ControlsUpdatedSpecialCases()
        ' Do nothing
    End Sub

    ''' <summary>Event for when the selected index changes for any combo box representing a style number option.</summary>
    ''' <param name="workControl">The control that generated the event.</param>
    ''' <param name="e">The arguments of the event.</param>
    ''' <remarks>
    ''' This method is raised during the "validation" phase of the control update process.
    ''' Doing any "work" within this method is not advised as any work derived in this
    ''' method may have to be undone if the user makes an invalid screen selection or
    ''' decides to guide back to select a different screen.
    ''' </remarks>
    Protected Overridable Sub StyleComboIndexChanged(ByVal workControl As StyleOptionComboBox, ByVal e As CancelEventArgs)
        ' Optionally override in derived screens.
    End Sub

#End Region

#Region "Event Handlers"

    ''' <summary>Occurs when all controls on form are updated</summary>
    ''' <remarks>This method is executed on the UI thread.</remarks>
    Protected Overridable Sub StyleNumberController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        ' Steps run in this order: the defaults check, the enabled state of each part, derived
        ' special cases under suspended layout, the visibility redraw, and then the unknown
        ' marker, which reads the flags set during the update.
        Try
            ' Determine if the GenerateOrderData should be called. 
            CheckForLoadDefaults()

            With _view
                ' Only the number-panel combos are walked, but UpdatePart sets both the "_1" and
                ' "_2" combos for each part.
                For Each c As Control In .uiStyleNumberPanel.Controls
                    Dim combo As StyleOptionComboBox = TryCast(c, StyleOptionComboBox)
                    If combo IsNot Nothing Then
                        ' A combo whose OptionName is missing from the chart throws here. The
                        ' exception is logged and the rest of this update is skipped.
                        Dim stylePart As StyleChartItem = _styleChart(combo.OptionName)
                        UpdatePart(stylePart)
                    End If
                Next

                .uiStyleNumberPanel.SuspendLayout()
                .uiStyleOptionsPanel.SuspendLayout()

                ControlsUpdatedSpecialCases()

                .uiStyleNumberPanel.ResumeLayout()
                .uiStyleOptionsPanel.ResumeLayout()

                RedrawStyleNumber()
            End With

            CheckForUnknownStyleOption()

        Catch ex As Exception
            Log.Error(ex)
        End Try

    End Sub

    ''' <summary>Resizes the style options group to fit the style options panel.</summary>
    ''' <remarks></remarks>
    Private Sub BaseStyleNumberController_ViewUpdated() Handles Me.ViewUpdated
        ' The group size is the panel size plus the panel margins and the group padding, plus a
        ' fixed 24 pixels of width and 18 of height. For example, a 300-pixel panel with margins
        ' of 3+3 and padding of 3+3 gives 312, and the group becomes 336 wide.
        Dim ctlView As StyleNumber = _view
        Dim styleBounds As New Rectangle()
        styleBounds.Width = ctlView.uiStyleOptionsPanel.Bounds.Width + ctlView.uiStyleOptionsPanel.Margin.Left + ctlView.uiStyleOptionsPanel.Margin.Right + ctlView.uiStyleOptionsGroup.Padding.Left + ctlView.uiStyleOptionsGroup.Padding.Right
        styleBounds.Height = ctlView.uiStyleOptionsPanel.Bounds.Height + ctlView.uiStyleOptionsPanel.Margin.Top + ctlView.uiStyleOptionsPanel.Margin.Bottom + ctlView.uiStyleOptionsGroup.Padding.Top + ctlView.uiStyleOptionsGroup.Padding.Bottom
        ctlView.uiStyleOptionsGroup.SetBounds(0, 0, styleBounds.Width + 24, styleBounds.Height + 18, BoundsSpecified.Size)
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Get a reference to a combobox in the StyleNumber View based on name
    ''' </summary>
    ''' <param name="name">The name of the UI combobox element.</param>
    ''' <returns>A UI combobox reference.</returns>
    ''' <remarks>
    ''' Note: Each style number element consist of two combo box instances. The combo box
    ''' within the style number control panel presents the visual
    ''' representation of the style number element. The combo box within the style option panel is 
    ''' enabled based on the user's app state and the app rules.
    ''' </remarks>
    Protected Function GetStyleComboBox(ByVal name As String) As StyleOptionComboBox

        Dim returnCombo As StyleOptionComboBox = Nothing
        ' Any name containing "_1" is looked up in the number panel; every other name is looked up
        ' in the options panel. When the control is missing the result is Nothing, so callers test
        ' for Nothing.
        If name.Contains("_1") Then
            returnCombo = DirectCast(_view.uiStyleNumberPanel.Controls(name), StyleOptionComboBox)
        Else
            returnCombo = DirectCast(_view.uiStyleOptionsPanel.Controls(name), StyleOptionComboBox)
        End If
        Return returnCombo

    End Function

#End Region

#Region "UI Construction (Private and Protected Methods)"

    ''' <summary>
    ''' Generate the screen's view.
    ''' </summary>
    ''' <remarks>
    ''' Style Number Screens override this method to generate the screen.
    ''' This generated the StyleNumber BASE style number. DO NOT add specific style numbers.
    ''' This version does not change the prefix and suffix of the base style number.
    ''' </remarks>
    Protected Overridable Sub GenerateView()
        ' For a device name of "ABC", the label text is "ABC- ".
        GenerateView(String.Format("{0}- ", BaseStyleNumber))
    End Sub

    ''' <summary>
    ''' Generate the base screen.
    ''' </summary>
    ''' <param name="deviceLabel">The static string that gets appended to the device name to create the label for the left most Style Number group.</param>
    ''' <remarks>
    ''' This method generates the StyleNumber BASE style number. The value
    ''' deviceLabel value normally defaults to an empty string ("") and should be
    ''' a value like "BE1-" if something needs to be appended prior to the
    ''' NumberPart1 combo.
    ''' </remarks>
    Protected Sub GenerateView(ByVal deviceLabel As String, Optional ByVal deviceSuffixCombo As String = "")
        ' The handlers are registered before any control is added, so ControlAdded places every
        ' generated control in ControlTable. InsertStyleOption_Click later finds its combo there
        ' by name.
        RegisterEventHandlers()

        ' Generate the base style number. DO NOT add specific style numbers.
        _view.uiStyleNumberGroup.SuspendLayout()
        ' The group text is a format string whose {0} placeholder takes the base style number. It
        ' is formatted once, when the view is built.
        _view.uiStyleNumberGroup.Text = String.Format(_view.uiStyleNumberGroup.Text, BaseStyleNumber)
        _view.uiDeviceLabel.Text = deviceLabel
        ' The "?" marker is placed right after the device label.
        _view.uiUnknownStyleLabel.Left = _view.uiDeviceLabel.Right
        For Each styleOption As String In _styleOrder
            ' The combos are added in style order, and each one starts with the visibility the
            ' screen's rules give it.
            InsertStyleNumberCombo(_styleChart(styleOption)).Visible = IsStyleOptionVisible(styleOption)
            ' A "- " separator label follows the part named by deviceSuffixCombo, and only that
            ' part.
            If styleOption = deviceSuffixCombo Then
                Dim newLabel As New BaslerLabel()
                newLabel.Text = "- "
                newLabel.Size = New Size(48, 21)
                StyleView.uiStyleNumberPanel.Controls.Add(newLabel)
            End If
        Next
        _view.uiStyleNumberGroup.ResumeLayout()

        _view.uiStyleOptionsPanel.SuspendLayout()
        _view.uiStyleOptionsGroup.Text = String.Format(_view.uiStyleOptionsGroup.Text, BaseStyleNumber)
        ' There is one row per part, with the option combo in column 0, the label in column 1 and
        ' the option list in column 2.
        _view.uiStyleOptionsPanel.RowCount = _styleOrder.Count
        ' The counter starts at -1 so the first part lands in row 0.
        Dim rowNumber As Integer = -1
        For Each styleOption As String In _styleOrder
            rowNumber += 1
            Dim styleItem As StyleChartItem = _styleChart(styleOption)

            _view.uiStyleOptionsPanel.Controls.Add(InsertStyleOptionComboBox(styleItem), 0, rowNumber)

            Dim labelDisplay As BaslerResizingLabel = InsertOptionLabel(styleItem)
            labelDisplay.Dock = DockStyle.Left
            _view.uiStyleOptionsPanel.Controls.Add(labelDisplay, 1, rowNumber)

            Dim optionPanelName As String = String.Format("{0}_Panel", styleItem.OptionName)
            Dim pnlOptions As New FlowLayoutPanel() With {.Name = optionPanelName, .FlowDirection = FlowDirection.TopDown, .WrapContents = False, .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .Padding = New Padding(0), .Margin = New Padding(0, 3, 0, 0)}
            For Each [option] As StyleChartOptionsItem In styleItem.Options
                InsertOptionItem([option], styleItem.OptionName, pnlOptions)
            Next

            _view.uiStyleOptionsPanel.Controls.Add(pnlOptions, 2, rowNumber)
        Next
        _view.uiStyleOptionsPanel.AutoSize = True
        _view.uiStyleOptionsPanel.AutoSizeMode = AutoSizeMode.GrowAndShrink

        For Each colDef As ColumnStyle In _view.uiStyleOptionsPanel.ColumnStyles
            colDef.SizeType = SizeType.AutoSize
        Next
        For Each rowDef As RowStyle In _view.uiStyleOptionsPanel.RowStyles
            rowDef.SizeType = SizeType.AutoSize
        Next

        _view.uiStyleOptionsPanel.ResumeLayout()
        RedrawStyleNumber()
    End Sub

    ''' <summary>Indicated whether or not the style option is visible or hidden based on the screen's specific rules.</summary>
    ''' <param name="styleOption">The style option to check.</param>
    ''' <returns><b>True</b> if the style option is visible; otherwise <b>false</b>.</returns>
    ''' <remarks>This method will need to be overridden by the controllers that show/hide style options based on certain selected options.</remarks>
    Protected Overridable Function IsStyleOptionVisible(ByVal styleOption As String) As Boolean
        Return True
    End Function

    ''' <summary>Redraw the style number and re-apply visibility settings.</summary>
    ''' <remarks></remarks>
    Protected Sub RedrawStyleNumber()
        ' Layout is suspended so the visibility changes cause a single layout pass.
        Me.View.SuspendLayout()
        For Each strStyleOption As String In _styleOrder
            Dim visible As Boolean = IsStyleOptionVisible(strStyleOption)
            Dim styleItem As StyleChartItem = _styleChart(strStyleOption)
            ' All four controls of a part always share the same visibility.
            MyBase.SetVisible(String.Format("{0}_1", styleItem.OptionName), visible)
            MyBase.SetVisible(String.Format("{0}_2", styleItem.OptionName), visible)
            MyBase.SetVisible(String.Format("{0}Label", styleItem.OptionName), visible)
            MyBase.SetVisible(String.Format("{0}_Panel", styleItem.OptionName), visible)
        Next
        Me.View.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Update options label
    ''' </summary>
    ''' <param name="optionName">The option name.</param>
    ''' <param name="newDescription">The new label string.</param>
    ''' <remarks>
    ''' The user interface shows the option name (the style number label) and the select item 
    ''' from the combo. The two values are combined for the visual prestentation of the
    ''' style number (i.e. label + selected item -> current style number).
    ''' </remarks>
    Protected Sub UpdateOptionLabel(ByVal optionName As String, ByVal newDescription As String)
        ' optionName must match an existing part; otherwise the label lookup returns Nothing and
        ' setting Text throws.
        DirectCast(_view.uiStyleOptionsPanel.Controls(String.Format("{0}Label", optionName)), BaslerResizingLabel).Text = newDescription
    End Sub

    ''' <summary>If one of the numbers of the style number contains a value that is
    ''' not defined, show the "?" next to the style number combo.</summary>
    Private Sub CheckForUnknownStyleOption()
        Dim unknownStyleOptionFound As Boolean = False
        ' The marker shows when any one part holds an unknown value.
        For Each styleItem As StyleChartItem In _styleChart.Values()
            Dim combo As StyleOptionComboBox = GetStyleComboBox(String.Format("{0}_1", styleItem.OptionName))
            If combo IsNot Nothing AndAlso combo.ContainsUnkownStyleOption Then
                unknownStyleOptionFound = True
            End If
        Next
        If unknownStyleOptionFound Then
            _view.uiUnknownStyleLabel.Visible = True
            ' The group is widened just enough to fit the marker, plus 4 pixels.
            If _view.uiUnknownStyleLabel.Right > _view.uiStyleNumberGroup.Width Then
                _view.uiStyleNumberGroup.Width = _view.uiUnknownStyleLabel.Right + 4
            End If
        Else
            _view.uiUnknownStyleLabel.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Generate the text used for the tooltip on the style number combos.
    ''' </summary>
    ''' <remarks>
    ''' Tooltips are used as a IXSATRO user interface design to 
    ''' provide a visual presentation that is not obtruse and 
    ''' allows full Windows support for format, size, and location 
    ''' customization.
    ''' </remarks>
    Private Sub GenerateToolTip(ByVal combo As StyleOptionComboBox, ByVal styleItem As StyleChartItem)
        Dim sb As New System.Text.StringBuilder()

        ' The tooltip lists only visible options, one "identifier) text" line per option. Hidden
        ' options never appear in it.
        For Each descItem As StyleChartOptionsItem In styleItem.Options
            If sb.Length > 0 Then sb.Append(vbCrLf)
            sb.Append(String.Format("{0}) {1}", descItem.OptionIdentifier, descItem.OptionText))
        Next

        _view.uiToolTipController.SetTitle(combo, styleItem.OptionText)
        _view.uiToolTipController.SetToolTip(combo, sb.ToString())
    End Sub

    ''' <summary>
    ''' Builds one entry of the option list: the identifier followed by ")" at x 4 and the option
    ''' text at x 40.
    ''' </summary>
    Private Function InsertOptionItem(ByVal styleOption As StyleChartOptionsItem, ByVal optionName As String, ByVal pnl As FlowLayoutPanel) As Control

        Dim optionItem As New BaslerPanel With {
            .Name = String.Format("Panel_{0}_{1}", optionName, styleOption.OptionIdentifier), _
            .ColumnNumber = 3, _
            .ContainerNumberofColumns = 2, _
            .ContainerMinimumColumnWidth = 28, _
            .Size = New Size(24, 20), _
            .Margin = New Padding(0)}

        pnl.Controls.Add(optionItem)

        Dim lblOptionIdentifier As BaslerResizingLabel = New BaslerResizingLabel() With {.Name = String.Format("Label1_{0}_{1}", optionName, styleOption.OptionID), .Location = New Point(4, 0)}
        lblOptionIdentifier.Text = String.Format("{0})", styleOption.OptionIdentifier)

        Dim lblOptionText As BaslerResizingLabel = New BaslerResizingLabel() With {.Name = String.Format("Label2_{0}_{1}", optionName, styleOption.OptionID), .Location = New Point(40, 0), .ColumnNumber = 2}
        lblOptionText.Text = String.Format("{0}", styleOption.OptionText)

        optionItem.Controls.Add(lblOptionIdentifier)
        optionItem.Controls.Add(lblOptionText)

        Return optionItem

    End Function

    ''' <summary>
    ''' Create the style number option label.
    ''' </summary>
    ''' <param name="styleItem">The numer style option to insert.</param>
    ''' <remarks>
    ''' Create a label for the specified style option.
    ''' </remarks>
    Private Function InsertOptionLabel(ByVal styleItem As StyleChartItem) As BaslerResizingLabel

        ' The "{0}Label" name is what RedrawStyleNumber, IsControlPrintable and UpdateOptionLabel
        ' look for.
        Dim lblOptionText As New BaslerResizingLabel() With {.Name = String.Format("{0}Label", styleItem.OptionName), .Margin = New Padding(10, 3, 10, 3)}
        lblOptionText.Text = styleItem.OptionText
        Return lblOptionText

    End Function

    ''' <summary>
    ''' Create and insert the line display after a style option.
    ''' </summary>
    ''' <param name="lineNumber">The line number is a unique number used as an index in the line's name.</param>
    ''' <param name="top">The top position for the separator line.</param>
    ''' <remarks>
    ''' Insert a line into the view after a specific style option.
    ''' </remarks>
    Private Sub InsertSeparatorLine(ByVal lineNumber As Integer, ByVal top As Integer)

        Dim newLine As BaslerLine = New BaslerLine With {
            .Name = String.Format("Line_{0}", lineNumber.ToString), _
            .IsHorizontal = True, _
            .ForeColor = SystemColors.ActiveBorder, _
            .TabStop = False, _
            .Location = New Point(0, top), _
            .Size = New Size(100, 1)}

        _view.uiStyleOptionsPanel.Controls.Add(newLine)

    End Sub

    ''' <summary>Create and insert the style number combo box.</summary>
    ''' <param name="styleItem">The style option to insert.</param>
    ''' <returns>The combobox control.</returns>
    ''' <remarks>Only the option's current value is shown to the user. The user is only allowed to choose a different option in the style option combo.</remarks>
    Private Function InsertStyleNumberCombo(ByVal styleItem As StyleChartItem) As StyleOptionComboBox

        Dim cboStyleOptionDisplay As New StyleOptionComboBox() With {
            .Name = String.Format("{0}_1", styleItem.OptionName), _
            .Size = New Size(48, 21), _
            .ComboBoxMinWidth = 20, _
            .AutoResize = True, _
            .Margin = New Padding(2, 0, 2, 0), _
            .OptionName = styleItem.OptionName}

        ' Only editable parts get the Insert option menu.
        If styleItem.IsEditable Then
            cboStyleOptionDisplay.ContextMenu = _view.InsertOptionContextMenu
            If Not _optionEventHandlerAdded Then
                AddHandler _view.InsertOptionMenuItem.Click, AddressOf Me.InsertStyleOption_Click
                _optionEventHandlerAdded = True
            End If
        End If

        _view.uiStyleNumberPanel.Controls.Add(cboStyleOptionDisplay)

        GenerateToolTip(cboStyleOptionDisplay, styleItem)

        Return cboStyleOptionDisplay
    End Function

    ''' <summary>Create the style option combo box.</summary>
    ''' <param name="styleItem">The style option to insert.</param>
    ''' <returns>The combobox control</returns>
    ''' <remarks>The user can change the option in the style option combo in order to adjust the style number combo.</remarks>
    Private Function InsertStyleOptionComboBox(ByVal styleItem As StyleChartItem) As StyleOptionComboBox

        Dim cboStyleOption As New StyleOptionComboBox() With {
            .Name = String.Format("{0}_2", styleItem.OptionName), _
            .Size = New Size(50, 21), _
            .ComboBoxMinWidth = 20, _
            .AutoResize = True, _
            .ColumnNumber = 1, _
            .OptionName = styleItem.OptionName}

        If styleItem.IsEditable Then
            cboStyleOption.ContextMenu = _view.InsertOptionContextMenu
        End If

        Return cboStyleOption

    End Function

    ''' <summary>
    ''' Event handler for inserting a style option. 
    ''' </summary>
    ''' <param name="sender">Required parameter for event handler.</param>
    ''' <param name="e">Required parameter for event handler.</param>
    ''' <remarks>
    ''' This is a general-purpose method called as an event handler for the context
    ''' menu item "Insert option..." It's main purpose is to open the a modal dialog 
    ''' called InsertStyleOptionView. On return from this screen, the entered value
    ''' is added to the style number combo and selected.
    ''' </remarks>
    Private Sub InsertStyleOption_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Get the style number ui element that is stored in the tag property
        ' Note: The combo name is set when the StyleOptionComboBox is created
        Dim strNumber As String = DirectCast(sender, MenuItem).Tag.ToString()
        ' The Tag holds the name recorded by ContextMenuPopupEventHandler, and the lookup depends
        ' on the control having been registered through uiStylePanel_ControlAdded.
        Dim strStyleNumber As StyleOptionComboBox = DirectCast(StyleView.ControlTable(strNumber), StyleOptionComboBox)

        ' Seed the list of available hidden options based on the active CC
        Dim hodlBuddiesHodl = From itm In _styleChart(strStyleNumber.OptionName).HiddenOptions
                              Where _app.CustomAppRules.CCIsIncludedInCCField(itm.CCField, App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Reference), "")
                              Select itm.OptionIdentifier

        Dim hiddenOptionList As List(Of String) = hodlBuddiesHodl.ToList

        ' The dialog opens only when at least one hidden option applies to the active CC;
        ' otherwise the attempt is only logged.
        If hiddenOptionList.Count > 0 Then

            ' Create a modal form
            Using frmCustStyleNumber As New InsertStyleOptionView(hiddenOptionList)

                ' Show the dialog window
                If frmCustStyleNumber.ShowDialog(StyleView) = DialogResult.OK Then
                    Dim ret As String = frmCustStyleNumber.EnteredOption
                    ' The loop has no Exit For, so the last item matching the entered text is
                    ' selected; that is the item just added.
                    strStyleNumber.Items.Add(ret)
                    ' Set the to the item selected by the user.
                    For count As Integer = 0 To strStyleNumber.Items.Count - 1
                        If strStyleNumber.Items.Item(count).ToString() = ret Then
                            strStyleNumber.SelectedIndex = count
                        End If
                    Next
                End If
            End Using
        Else
            Log.Verbose("No hidden style options available.  InsertStyleOption view not shown.")
        End If

    End Sub

#End Region

#Region "Data (Style Number) Preparation (Private and Protected Methods)"

    ''' <summary>Retrieves all the style number data from the database.</summary>
    ''' <remarks></remarks>
    Private Sub ReadDataFromDatabase()
        ' Fresh collections are created on every call, so reading the chart again does not append
        ' to old data.
        _styleChart = New Dictionary(Of String, StyleChartItem)
        _styleOrder = New List(Of String)
        Using appDb As New MainDatabase(App.DatabaseFileNamenPath)
            Try
                ' Rows are read in ID order, and that order becomes the style order.
                Using dr As IDataReader = appDb.ReadData(appDb.ReadAllDataFromTableOrderedCommand(TableName, "ID"))
                    While dr.Read()

                        Dim optionName As String = dr("OptionName").ToString()
                        Dim optionText As String = dr("OptionText").ToString()
                        ' A non-numeric OptionTextID throws, and the error is rethrown below
                        ' wrapped as a load error. A negative ID keeps the OptionText column as
                        ' the text.
                        Dim textID As Integer = CInt(dr("OptionTextID").ToString())
                        If textID >= 0 Then
                            optionText = App.DatabaseStrings.GetMLString(textID)

                            'MLString Fix for registered trademark and trademark symbols
                            optionText = optionText.Replace("@TM", "™")
                            optionText = optionText.Replace("@R", "®")
                        End If
                        Dim index As Integer = Convert.ToInt32(dr("StyleIndex").ToString())
                        Dim length As Integer = Convert.ToInt32(dr("PartLength").ToString())
                        ' Convert.ToBoolean on a string accepts only "True" or "False", in any
                        ' letter case. Any other text throws and fails the whole load.
                        Dim disabled As Boolean = Convert.ToBoolean(dr("AlwaysDisabled").ToString())
                        Dim editable As Boolean = Convert.ToBoolean(dr("Editable").ToString())
                        Dim setting As String = dr("SettingAndListMapping").ToString()

                        ' Create an empty style part
                        Dim stylePart As StyleChartItem = New StyleChartItem(optionName, optionText, index, length, disabled, editable, setting)

                        ' Add the options to the style part from the listing configuration data
                        ' Retrieve the specific settings list items.
                        For Each styleOption As Basler.IXSATRO.DataLibrary.ListMapping In (From itm In App.Dac.ScreenObjects.ListMappings
                                                                                            Where itm.Name = setting
                                                                                            Order By itm.SortOrder).ToArray

                            Dim opt As String = styleOption.EnumValue
                            Dim desc As String = styleOption.Description
                            Dim ccVersion As String = styleOption.CCField
                            ' Parse any special symbols in desc
                            desc = desc.Replace("@TM", "™")
                            desc = desc.Replace("@R", "®")

                            ' Allow derived screens to customize the description
                            desc = CustomRead_StyleChartOptionsItem(styleOption.DescriptionID, desc)

                            ' A leading "*" marks an option that is stored but hidden. Trim also
                            ' removes trailing asterisks, so "*7*" becomes the identifier "7".
                            If styleOption.Abbreviation.StartsWith("*") Then
                                ' options that begin with * are not shown on the screen, but must be available
                                ' because some settings are contained in the style number
                                Dim identifier As String = styleOption.Abbreviation.Trim("*"c)
                                stylePart.HiddenOptions.Add(New StyleChartOptionsItem(identifier, desc, opt, ccVersion))

                            Else
                                ' Provide the option as a visual entry that can be selected.
                                Dim identifier As String = styleOption.Abbreviation
                                stylePart.Options.Add(New StyleChartOptionsItem(identifier, desc, opt, ccVersion))
                            End If

                        Next

                        ' Add the collected data for the specific Style Number part to the chart and order objects for use by the view.
                        _styleChart.Add(optionName, stylePart)
                        _styleOrder.Add(optionName)
                    End While
                    dr.Close()
                End Using
            Catch ex As Exception
                ' If we can't load data, it's kind of a fatal error.
                Throw New Exception("Error Loading Screen Chart Data", ex)
            End Try
        End Using

    End Sub

    ''' <summary>Override for handling custom processing of screen specific values.</summary>
    ''' <param name="txtid">The text ID of the item to look up.</param>
    ''' <param name="txt">The original description fro standard listing processing.</param>
    ''' <returns>The text or modified text for the style chart option.</returns>
    ''' <remarks>Some screens may have unique processing needs that are not satisfied by the standard
    ''' listing processing. This method serves as a hook to allow for this.</remarks>
    Protected Overridable Function CustomRead_StyleChartOptionsItem(ByVal txtid As Integer, ByVal txt As String) As String

        Return txt

    End Function

#End Region

#Region "Screen Info Update (Private and Protected Methods)"

    ''' <summary>Update one stylepart in the view (always or conditionally)</summary>
    ''' <param name="styleItem"></param>
    ''' <remarks></remarks>
    Private Sub UpdatePart(ByVal styleItem As StyleChartItem)
        Dim combo1 As StyleOptionComboBox = GetStyleComboBox(String.Format("{0}_1", styleItem.OptionName))
        Dim combo2 As StyleOptionComboBox = GetStyleComboBox(String.Format("{0}_2", styleItem.OptionName))
        ' AlwaysDisabled takes precedence over the connection state.
        If styleItem.AlwaysDisabled Then
            combo1.Enabled = False
            combo2.Enabled = False
        Else
            Dim state As Boolean = True

            ' Lock down control if there is a hot connection and the app is running live
            If _app.ServiceManager.IsValidComms() AndAlso _app.IsLiveMode Then
                state = False
            End If

            combo1.Enabled = state
            combo2.Enabled = state
        End If
    End Sub

#End Region

#Region "Event Handlers (Private Methods)"

    ''' <summary>
    ''' Setup event handlers for view add/remove control events
    ''' </summary>
    ''' <remarks>
    ''' This procsss allows the dynamically added controls in the user interface 
    ''' (Style Number combos) to be added to the controltable for SetFocus management. 
    ''' </remarks>
    Private Sub RegisterEventHandlers()

        ' Both panels share the same add and remove handlers.
        AddHandler _view.uiStyleNumberPanel.ControlAdded, AddressOf uiStylePanel_ControlAdded
        AddHandler _view.uiStyleNumberPanel.ControlRemoved, AddressOf uiStylePanel_ControlRemoved
        AddHandler _view.uiStyleOptionsPanel.ControlAdded, AddressOf uiStylePanel_ControlAdded
        AddHandler _view.uiStyleOptionsPanel.ControlRemoved, AddressOf uiStylePanel_ControlRemoved

        ' Event handler for painting the separator line between each style number option.
        AddHandler _view.uiStyleOptionsPanel.CellPaint, AddressOf uiStyleOptionsPanel_CellPaint

    End Sub

    ''' <summary>
    ''' Remove event handlers for view add/remove control events
    ''' </summary>
    ''' <remarks>
    ''' This procsss removes the handlers that keep the dynamically added controls in the user interface 
    ''' (Style Number combos) in the controltable for SetFocus management. 
    ''' </remarks>
    Private Sub UnregisterEventHandlers()

        RemoveHandler _view.uiStyleNumberPanel.ControlAdded, AddressOf uiStylePanel_ControlAdded
        RemoveHandler _view.uiStyleNumberPanel.ControlRemoved, AddressOf uiStylePanel_ControlRemoved
        RemoveHandler _view.uiStyleOptionsPanel.ControlAdded, AddressOf uiStylePanel_ControlAdded
        RemoveHandler _view.uiStyleOptionsPanel.ControlRemoved, AddressOf uiStylePanel_ControlRemoved

        ' Remove event handler for painting the separator line between each style number option.
        RemoveHandler _view.uiStyleOptionsPanel.CellPaint, AddressOf uiStyleOptionsPanel_CellPaint

    End Sub

    Private Sub uiStylePanel_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs)
        ' Child controls are added as well, so focus management reaches the inner parts of each
        ' combo.
        Me.View.ControlTable.Add(e.Control)

        ' Note:  Style Number combo control contains sub-controls.  We need to add the control
        '        and any subcontrols to the SetFocus control list.
        If e.Control.Controls.Count > 0 Then
            Me.View.ControlTable.AddChildControls(e.Control)
        End If
    End Sub

    Private Sub uiStylePanel_ControlRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs)
        Me.View.ControlTable.Remove(e.Control)
    End Sub

    ''' <summary>Event to draw the separator lines between option rows.</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>The border bottom only appears when the last item is visible.  It's instead much easier to draw the partition line at the top of every row but the first.</remarks>
    Private Sub uiStyleOptionsPanel_CellPaint(ByVal sender As Object, ByVal e As TableLayoutCellPaintEventArgs)

        Using pen As Pen = New System.Drawing.Pen(Color.Black, 1)
            Try
                ' Row 0 gets no line; every later row draws one along its top edge. For example,
                ' row 2's line separates rows 1 and 2.
                If e.Row > 0 Then
                    e.Graphics.DrawLine(pen, e.CellBounds.Left, e.CellBounds.Top, e.CellBounds.Right, e.CellBounds.Top)
                End If
            Catch ex As Exception
                ' Cell and row context is attached to the exception before it is logged; painting
                ' continues.
                ex.Data.Add("CellBounds", e.CellBounds)
                ex.Data.Add("Row", e.Row)
                ex.Data.Add("Column", e.Column)
                Log.Error(ex)
            End Try
        End Using

    End Sub

    ''' <summary>Debug method used to force the active style to the specified style number</summary>
    ''' <param name="style">The style to set. Each part is separated by a dash. I.e. BE1-101-101-00000</param>
    ''' <remarks>
    ''' This is a debug only feature
    ''' </remarks>
    Private Sub DebugSetCurrentStyle(ByVal style As String)

        ' The parts are applied in turn to the chart's number combos. Extra parts are ignored, and
        ' missing parts leave the remaining combos unchanged.
        Dim inputStyle() As String = Split(style, "-")
        Dim cnt As Integer
        For Each stylePart As StyleChartItem In _styleChart.Values()
            Dim combo As StyleOptionComboBox = GetStyleComboBox(String.Format("{0}_1", stylePart.OptionName))
            If combo IsNot Nothing AndAlso cnt < inputStyle.Length Then
                combo.Text = inputStyle(cnt)
            End If
            cnt += 1
        Next
    End Sub

    ''' <summary>Debug style request by user event handler</summary>
    ''' <remarks>Calls the low level method to do the work.</remarks>
    Private Sub DebugStyleRequest() Handles _view.DebugStyleNumberRequest
        ' A cancelled or blank entry changes nothing.
        Dim ret As String = InputBox("Enter Style", , DebugGetCurrentStyle())
        If Not String.IsNullOrWhiteSpace(ret) Then
            DebugSetCurrentStyle(ret)
        End If
    End Sub

    Private Function DebugGetCurrentStyle() As String
        Dim ret As String = String.Empty
        For Each stylePart As StyleChartItem In _styleChart.Values()
            Dim combo As StyleOptionComboBox = GetStyleComboBox(String.Format("{0}_1", stylePart.OptionName))
            If combo IsNot Nothing Then
                ' Parts are joined with "-" in the same order DebugSetCurrentStyle uses to split
                ' them.
                If Not String.IsNullOrWhiteSpace(ret) Then
                    ret = ret & "-"
                End If
                ret = ret & combo.Text
            End If
        Next

        Return ret
    End Function

#End Region

End Class
