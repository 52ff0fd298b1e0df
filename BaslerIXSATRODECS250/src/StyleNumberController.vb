Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.Utilities

''' <summary>
''' Controller for the style-number screen. The style number is stored as three dash-separated
''' fields: a prefix, the device type, and a string holding one character per option.
''' </summary>
Public Class StyleNumberController
    Inherits BaseStyleNumberController

#Region " Members "
    ''' <summary>
    ''' Device type the view was last drawn for. It is compared with the stored setting to
    ''' detect a model change, and written back into the style number when an option change
    ''' keeps the current settings.
    ''' </summary>
    Private _lastDeviceType As String
    Private _styleHelper As StyleNumberControllerHelper
    Private _newDeviceType As String
    Private _app As IDECS_250

#End Region

#Region " Properties "

    Protected Overrides ReadOnly Property StyleNumberFirstIndex() As Integer
        Get
            Return 5
        End Get
    End Property

    Protected Overrides ReadOnly Property StyleOptionCount() As Integer
        Get
            ' Counts every StyleOrder entry except one; with 9 entries this reports 8.
            Return MyBase.StyleOrder.Count - 1
        End Get
    End Property

#End Region

#Region " Methods "

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        ' Must set the app variable so that all of the base class initializations will have a value when creating the view
        _app = CType(app, IDECS_250)

        ' This must follow the _app assignment above.
        MyBase.Initialize(app, viewNameSuffix, viewText)

        ' Read after base initialization. The stored device type becomes the baseline, so the
        ' first BeginUpdateAllControls does not see a change.
        _lastDeviceType = app.GetSettingValue("StyleNumber.DeviceType")

    End Sub

    ''' <summary>
    ''' Runs before a combo change is committed; setting e.Cancel rejects it. Each case may set
    ''' a confirmation message. If the message stays empty, there is no prompt, the change
    ''' stands, and ApplicationRules is not called.
    ''' </summary>
    Protected Overrides Sub StyleComboIndexChanged(ByVal workControl As CustomControls.StyleOptionComboBox, ByVal e As System.ComponentModel.CancelEventArgs)

        Try

            Dim message As String = String.Empty
            Dim header As String = String.Empty
            Dim buttons As MessageBoxButtons = MessageBoxButtons.YesNo
            Dim result As DialogResult


            Select Case workControl.OptionName
                Case "DeviceType"
                    ' In test mode, answering Yes leaves the Select with no message. The new
                    ' device type is kept without loading defaults and without running
                    ' ApplicationRules.
                    If App.ProgramData.InTestMode Then
                        result = CustomMessageBoxController.ShowMessage(CType(Me.View, ContainerControl), _
                                                "Would you like to keep current settings, not loading defaults as usual?", _
                                                "This will possibly leave settings out of range", _
                                                "Test Mode Option", _
                                                MessageBoxButtons.YesNo, MessageBoxIcon.Question, True, True)
                        If result = DialogResult.Yes Then
                            Exit Select
                        End If
                    End If
                    Log.VerboseFormat("StyleComboIndexChanged: newValue {0}", CType(workControl, CustomControls.BaslerComboBox).SelectedIndex)
                    message = MLString.ml_string(4783, "Changing the Device Type will force default settings to be loaded.  Do you want to continue with this change?")
                    header = MLString.ml_string(4784, "Device Type Change")
                ' The message stays empty, so the change is accepted with no prompt.
                Case "Autotracking"
                    'nothing to do. Autotracking combo is being phased out
                Case "PowerInputFreq"
                    message = "Changing the Power Stage Configuration may affect the ranges of Field Voltage settings on the Rated Data Screen"
                    message &= " and Frequency ranges on the Bridge Screen."
                    message &= "  Some existing settings may be out of range."
                    message &= "  Do you want to continue with this change?"
                    header = "Power Stage Configuration Change"
                Case "AutoSync"
                    ' CDbl and CInt throw on non-numeric setting text. The Catch below then
                    ' logs it, and the change is neither cancelled nor applied.
                    Dim currentMatchLevel As Double = CDbl(App.GetSettingValue("DecsControl.SysOptionVolMatchBand"))
                    Dim currentVoltWindow As Double = CDbl(App.GetSettingValue("Synchronizer.VoltageWindow"))
                    Dim currentAutoSync As Integer = CInt(App.GetSettingValue("Synchronizer.SysOptionInputAutoSyncEnabled"))

                    ' Raises the match level to the voltage window when auto sync is on (1).
                    ' For example, a match level of 5 with a window of 8 sends "8". The send
                    ' happens before the prompt below, so it stands whatever the answer.
                    If currentMatchLevel < currentVoltWindow And currentAutoSync = 1 Then
                        SaveAndSendDataToDevice(CStr(currentVoltWindow), "200050032", True, False)
                    End If

                    message = "Changing the Auto Sync option may cause default settings to be loaded.  Do you want to continue with this change?"
                    header = "Auto Sync Option Change"
                Case "PSS"
                    header = MLString.ml_string(7946, "PSS Option Change")
                    ' Yes saves the style and PSS setting directly and leaves the message
                    ' empty, so no defaults load. No falls through to a second confirmation,
                    ' where answering No cancels the change.
                    Dim result1 As DialogResult = MessageBox.Show(MyBase.StyleView, MLString.ml_string(8906, "Would you like to change the PSS Option and keep current settings? Not loading default settings will require verification that logic is valid."), header, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If (result1 = DialogResult.Yes) Then
                        SaveStyleOption(_lastDeviceType)
                        SaveSetting("StyleNumber.PSS", CType(workControl, System.Windows.Forms.ComboBox).Text)
                    Else
                        message = MLString.ml_string(8907, "Default settings will be loaded.  Do you want to continue with this change?")
                    End If

            End Select

            If message <> String.Empty Then
                result = MessageBox.Show(MyBase.StyleView, message, header, buttons, _
                                         MessageBoxIcon.Exclamation)
                ' buttons is always YesNo here. No cancels the change; Yes runs
                ' ApplicationRules, which creates a new file.
                If buttons = MessageBoxButtons.YesNo AndAlso result = DialogResult.No Then
                    e.Cancel = True
                Else
                    ApplicationRules(workControl)
                End If
            End If


        Catch ex As Exception
            ' Errors are logged and swallowed. e.Cancel keeps its current value, so the combo
            ' change is not rejected.
            Log.Error(ex)
        End Try
    End Sub

    'whenever the style number changes, check view to see if it needs to change with the device type
    Protected Overridable Sub StyleNumberController_BeginUpdateAllControls() Handles MyBase.BeginUpdateAllControls

        ' If the view is not activated, _lastDeviceType stays old, and the change is picked up
        ' on the next update while the view is active.
        _newDeviceType = App.GetSettingValue("StyleNumber.DeviceType")

        'only change whole view when device type changes, and when we are active (on top of others views)
        If CType(Me.View, WeifenLuo.WinFormsUI.Docking.DockContent).IsActivated AndAlso (_lastDeviceType <> _newDeviceType) Then
            ' Model has changed.
            _lastDeviceType = _newDeviceType

            ' Update the style number setting based on the new model type.
            App.SaveSetting(Domain.STYLE_NUMBER_NAMES(0), _newDeviceType)
            ' Update the first field of the style number setting.
            Dim oldStyle() As String = App.GetSettingValue("StyleNumber.StyleNumber").Split("-"c)
            ' Keeps fields one and three and replaces the device type. For example, "A-B-C"
            ' with new type "D" gives "A-D-C". A style number with fewer than two dashes makes
            ' oldStyle(2) throw here, and nothing in this method catches it.
            Dim newStyle As String = String.Format("{0}-{1}-{2}", oldStyle(0), _newDeviceType, oldStyle(2))
            App.SaveSetting("StyleNumber.StyleNumber", newStyle)
            RedrawStyleNumber()
        End If

    End Sub

    ''' <summary>
    ''' SaveState and RestoreState bracket the list changes so each combo still shows its
    ''' selected item after items are removed or restored.
    ''' </summary>
    Protected Overrides Sub ControlsUpdatedSpecialCases()
        With _styleHelper
            ' Get rid of items that are not applicable for this model
            ' so they do not appear as extra items at the bottom
            .SaveState()

            ' Positions in StyleOrder. Both branches use the same four positions, so labels
            ' replaced for the 250E are put back for every other model.
            Dim loopCurrentIndex As Integer = 2
            Dim loopLastIndex As Integer = 4
            Dim loopLastWithPSS As Integer = 5
            Dim matchLevel As Integer = 7

            Select Case _app.Model

                Case IDECS_250.ModelType._250E
                    ' Some options should not appear with the 250E
                    .RemoveOption(IDECS_250.DECS_250_Style.PSS_P_PSS)
                    .RemoveOption(IDECS_250.DECS_250_Style.PowerInputFreq_2_High)
                    .RemoveOption(IDECS_250.DECS_250_Style.PowerInputFreq_3_HighVoltage)
                    .RemoveOption(IDECS_250.DECS_250_Style.Terminals_C_Compression)
                    .RemoveOption(IDECS_250.DECS_250_Style.Ethernet_2_FX)

                    ' Change the labels in the view to be something generic and meaningless
                    UpdateOptionLabel(StyleOrder(loopCurrentIndex), "Option 1")
                    UpdateOptionLabel(StyleOrder(loopLastIndex), "Option 2")
                    UpdateOptionLabel(StyleOrder(loopLastWithPSS), "Option 3")
                    UpdateOptionLabel(StyleOrder(matchLevel), "Option 4")
                ' The 250E branch only removes options. This branch re-enables all options in
                ' those four categories, so lists trimmed for the 250E are whole again after a
                ' model switch.
                Case Else
                    'For other models, show all of the options
                    .SetAllAvailableOptions(IDECS_250.StyleNumberPart.PSS)
                    .SetAllAvailableOptions(IDECS_250.StyleNumberPart.PowerInputFreq)
                    .SetAllAvailableOptions(IDECS_250.StyleNumberPart.Terminals)
                    .SetAllAvailableOptions(IDECS_250.StyleNumberPart.Ethernet)
                    ' Reset labels on some options, in case they were changed above
                    UpdateOptionLabel(StyleOrder(loopCurrentIndex), StyleChart(StyleOrder(loopCurrentIndex)).OptionText)
                    UpdateOptionLabel(StyleOrder(loopLastIndex), StyleChart(StyleOrder(loopLastIndex)).OptionText)
                    UpdateOptionLabel(StyleOrder(loopLastWithPSS), StyleChart(StyleOrder(loopLastWithPSS)).OptionText)
                    UpdateOptionLabel(StyleOrder(matchLevel), StyleChart(StyleOrder(matchLevel)).OptionText)
            End Select

            ' Restore the current index so it shows the correct item
            .RestoreState()
            ' Refreshed after RestoreState so the tooltips match the items now listed.
            .RefreshToolTips(StyleChart)
        End With

        ' The base special cases run only after the lists and labels are final.
        MyBase.ControlsUpdatedSpecialCases()
    End Sub

    ''' <summary>
    ''' Writes a combo selection into the stored style number. Senders that are not
    ''' StyleOptionComboBox are ignored.
    ''' </summary>
    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

        Try

            Dim control As CustomControls.StyleOptionComboBox = TryCast(sender, CustomControls.StyleOptionComboBox)

            If Not control Is Nothing Then

                Dim oldStyle() As String = App.GetSettingValue("StyleNumber.StyleNumber").Split("-"c)
                Dim newStyle() As Char = oldStyle(2).ToCharArray()
                ' Any item containing "250" is treated as a device type and replaces field
                ' two. Any other item must be a single character, because CType to Char is
                ' applied to it.
                If InStr(control.SelectedItem.ToString, "250") > 0 Then
                    oldStyle(1) = control.SelectedItem.ToString
                Else
                    ' StyleIndex is 1-based within field three. For example, "ABCD" with
                    ' StyleIndex 3 and item "X" gives "ABXD".
                    newStyle(Me.StyleChart(control.OptionName).StyleIndex - 1) = CType(control.SelectedItem, Char)
                    oldStyle(2) = New String(newStyle)
                End If
                Me.App.StyleNumber = String.Format("{0}-{1}-{2}", oldStyle(0), oldStyle(1), oldStyle(2))

                ' ViewActive is held False for the whole refresh and set back to True only
                ' after it returns.
                Me.ViewActive = False
                Me.UpdateAllControls()
                Me.ViewActive = True

            End If

        Catch ex As Exception
            Log.Error(ex)
        End Try

    End Sub

    Protected Overrides Sub GenerateView()
        ' One of the factors that determines the specific text for each option,
        ' depending on the current choice of DeviceType.
        MyBase.GenerateView("DECS-", "DeviceType")

        ' The helper is built after the base call and wraps the view as a StyleNumber screen.
        ' SetToDefaults then gives every option without a selection its first item.
        _styleHelper = New StyleNumberControllerHelper(CType(Me.View, ScreenLibrary.StyleNumber), GetType(IDECS_250.DECS_250_Style), GetType(IDECS_250.StyleNumberPart))
        _styleHelper.SetToDefaults()
    End Sub

    ''' <summary>
    ''' Matching is by substring. The Autotracking test comes first, and options containing none
    ''' of the three keywords are always visible. The 250N shows PowerInputFreq. The 250E shows
    ''' PowerInputFreq and ExcitationCurrent. Every other model shows only Autotracking.
    ''' </summary>
    Protected Overrides Function IsStyleOptionVisible(ByVal styleOption As String) As Boolean
        Dim result As Boolean = True

        Select Case _app.Model
            Case IDECS_250.ModelType._250N
                If styleOption.Contains("Autotracking") Then
                    'autotracking option not visible for 250N
                    result = False
                ElseIf styleOption.Contains("PowerInputFreq") Then
                    result = True
                ElseIf styleOption.Contains("ExcitationCurrent") Then
                    result = False
                End If

            Case IDECS_250.ModelType._250E
                If styleOption.Contains("Autotracking") Then
                    result = False
                ElseIf styleOption.Contains("PowerInputFreq") Then
                    result = True
                ElseIf styleOption.Contains("ExcitationCurrent") Then
                    result = True
                End If

            Case Else
                If styleOption.Contains("Autotracking") Then
                    result = True
                ElseIf styleOption.Contains("PowerInputFreq") Then
                    result = False
                ElseIf styleOption.Contains("ExcitationCurrent") Then
                    result = False
                End If
        End Select
        Return result

    End Function

    ''' <summary>
    ''' Runs only after the change is confirmed; an empty combo text does nothing. Each case
    ''' picks a name for CreateNewFile and then records the choice in the style number.
    ''' </summary>
    Private Sub ApplicationRules(ByVal workControl As CustomControls.StyleOptionComboBox)

        If CType(workControl, System.Windows.Forms.ComboBox).Text <> "" Then
            Select Case workControl.OptionName
                Case "DeviceType"
                    Select Case CType(workControl, System.Windows.Forms.ComboBox).Text

                        Case "250E"
                            App.CreateNewFile("250E")
                        Case "250N"
                            App.CreateNewFile("250N")
                        ' Any device type other than 250E or 250N uses the same file name as a
                        ' PSS choice other than "P".
                        Case Else
                            App.CreateNewFile("**EMPTY**")

                    End Select
                    ' Only this case writes the combo's own text as the device type. The other
                    ' cases keep _lastDeviceType.
                    SaveStyleOption(CType(workControl, System.Windows.Forms.ComboBox).Text)
                Case "PSS"
                    If CType(workControl, System.Windows.Forms.ComboBox).Text = "P" Then
                        App.CreateNewFile("PSS")
                    Else
                        App.CreateNewFile("**EMPTY**")
                    End If

                    SaveStyleOption(_lastDeviceType)
                    SaveSetting("StyleNumber.PSS", CType(workControl, System.Windows.Forms.ComboBox).Text)
                Case "AutoSync"

                    ' Only the 250E creates a file here, and "A" selects the async file. Other
                    ' models just record the setting.
                    If _app.Model = IDECS_250.ModelType._250E Then
                        'for the moment the noatosync setting means the style is async else autosync
                        If CType(workControl, System.Windows.Forms.ComboBox).Text = "A" Then
                            App.CreateNewFile("250E_ASYNC")
                        Else
                            App.CreateNewFile("250E")
                        End If

                    End If
                    SaveStyleOption(_lastDeviceType)
                    SaveSetting("StyleNumber.AutoSync", CType(workControl, System.Windows.Forms.ComboBox).Text)

                Case "PowerInputFreq"
                    ' The choice is recorded only on the 250N. On other models, only the
                    ' screen refresh below runs.
                    If _app.Model = IDECS_250.ModelType._250N Then
                        SaveStyleOption(_lastDeviceType)
                        SaveSetting("StyleNumber.PowerInputFreq", CType(workControl, System.Windows.Forms.ComboBox).Text)
                    End If
            End Select


            ' The screen refresh also runs with ViewActive held False.
            ViewActive = False
            App.RefreshActiveSettingsScreen(True, False)
            ViewActive = True


        End If
    End Sub
    ''' <summary>
    ''' Writes the device type both to the first style-number name setting and to field two of
    ''' the style number; fields one and three are kept.
    ''' </summary>
    Private Sub SaveStyleOption(ByVal devicetype As String)
        App.SaveSetting(Domain.STYLE_NUMBER_NAMES(0), devicetype)
        ' Update the first field of the style number setting.
        Dim oldStyle() As String = App.GetSettingValue("StyleNumber.StyleNumber").Split("-"c)
        Dim newStyle As String = String.Format("{0}-{1}-{2}", oldStyle(0), devicetype, oldStyle(2))
        App.SaveSetting("StyleNumber.StyleNumber", newStyle)
    End Sub

#End Region

End Class

''' <summary>
''' Typed wrappers around the base helper that take the DECS_250_Style and StyleNumberPart enums
''' instead of plain values.
''' </summary>
Friend Class StyleNumberControllerHelper
    Inherits BaseStyleNumberControllerHelper

#Region " Methods "

    ''' <summary>
    '''     Create new StyleNumberControlHelper
    ''' </summary>
    ''' <param name="view">View that contains the Style Number to work on</param>
    ''' <param name="styleType"> enum of the style options</param>
    ''' <param name="styleCategoryType"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal view As ScreenLibrary.StyleNumber, ByVal styleType As Type, ByVal styleCategoryType As Type)

        MyBase.New(view, styleType, styleCategoryType)

    End Sub

    ''' <summary>
    '''     Sets all available options for this Style Number category.
    ''' </summary>
    ''' <param name="category">Style number category to be set up</param>
    ''' <remarks></remarks>
    Public Sub SetAllAvailableOptions(ByVal category As IDECS_250.StyleNumberPart)
        ' When ALL options are available, there are no NOT available options, 
        ' so we pass an empty integer array.
        MyBase.BaseSetAvailableOptions(category, New Integer() {})
    End Sub

    ''' <summary>
    '''     Removes a style number option from the drop down menu
    ''' </summary>
    ''' <param name="style">Style number part to be removed</param>
    ''' <remarks></remarks>
    Public Sub RemoveOption(ByVal style As IDECS_250.DECS_250_Style)
        MyBase.BaseRemoveOption(style)
    End Sub

    ''' <summary>
    '''     Adds back a style number option in all the control
    ''' </summary>
    ''' <param name="style">Style number part to be added</param>
    ''' <remarks></remarks>
    Public Sub AddOption(ByVal style As IDECS_250.DECS_250_Style)
        MyBase.BaseAddOption(style)
    End Sub
    ''' <summary>
    '''     Makes the <paramref name="style" /> Style Number option identifier (the letter
    '''     used to designate an option within a category) visible.
    ''' </summary>
    ''' <param name="style">Style Number part to show the identifier for</param>
    ''' <remarks>
    '''     Pass the <paramref name="style" /> Style Number option that should be displayed to the user in the <see
    ''' cref="StyleNumber" /> view.
    '''     Use the <see cref="StyleNumberControllerHelper.ShowIdentifier" /> method instead of setting the <see
    ''' cref="CustomControls.StyleNumberLabel.ShowIdentifier" />
    '''     property to ensure that the string used for the identifier is properly set.
    ''' </remarks>
    Public Sub ShowIdentifier(ByVal style As IDECS_250.DECS_250_Style)
        MyBase.BaseShowIdentifier(style, True)
    End Sub

    ''' <summary>
    '''     Hides the <paramref name="style" /> Style Number option identifier (the letter
    '''     used to designate an option within a category).
    ''' </summary>
    ''' <param name="style">Style Number part to hide the identifier for</param>
    ''' <remarks>
    '''     Pass the <paramref name="style" /> Style Number option that should NOT be displayed to the user in the <see
    ''' cref="StyleNumber" /> view.
    '''     Use the <see cref="StyleNumberControllerHelper.HideIdentifier" /> method instead of setting the <see
    ''' cref="CustomControls.StyleNumberLabel.ShowIdentifier" />
    '''     property to ensure that the string used for the identifier is cleared.
    ''' </remarks>
    Public Sub HideIdentifier(ByVal style As IDECS_250.DECS_250_Style)
        MyBase.BaseShowIdentifier(style, False)
    End Sub

    ''' <summary>
    '''     Determines whether or not the specified Style Number option is currently selected.
    ''' </summary>
    ''' <param name="style">Style Number option to check (for example, IDECS_250.DECS_250_Style.PSS_P_PSS)</param>
    ''' <returns>True if the <paramref name="style" /> Style Number option is selected, otherwise False.</returns>
    ''' <remarks>This method is useful when a screen has a settings that can be activated by a style number option.</remarks>
    Public Function IsOptionSelected(ByVal style As IDECS_250.DECS_250_Style) As Boolean
        Return MyBase.BaseIsOptionSelected(style)
    End Function

    ''' <summary>
    '''     Queries whether the specified Style Option is active.
    ''' </summary>
    ''' <param name="ctl">Control to see if a Style Option is active</param>
    ''' <param name="style">Style Option that may or may not be active</param>
    ''' <returns>Boolean flag indicating whether or not the Style Option is active.</returns>
    ''' <remarks></remarks>
    ''' <example>
    '''     <code>
    ''' If m_ScreenSpecificController.StyleHelper.IsStyle(Me, IDECS_250.DECS_250_Style.PowerInputFreq_3_HighVoltage) Then
    '''     ' Do something for High Voltage Option
    ''' End If
    ''' </code>
    ''' </example>
    Public Function IsStyle(ByVal ctl As System.Windows.Forms.Control, ByVal [style] As IDECS_250.DECS_250_Style) As Boolean
        ' True only when the control's single selected style equals the given one.
        Return MyBase.BaseGetSelectedStyle(ctl) = [style]
    End Function

    ''' <summary>
    '''     Queries whether ANY of the Style Options are active.
    ''' </summary>
    ''' <param name="ctl">Control to check Style Option</param>
    ''' <param name="styles">Style Option that may or may not be active</param>
    ''' <returns>Boolean flag indicating whether any of the Style Options are active.</returns>
    ''' <remarks></remarks>
    ''' <example>
    '''     <code>
    ''' If m_ScreenSpecificController.StyleHelper.IsAnyStyle(Me, IDECS_250.DECS_250_Style.PowerInputFreq_2_High, _
    ''' IDECS_250.DECS_250_Style.PowerInputFreq_3_HighVoltage) Then
    '''     ' Do something for High Voltage or 2 High Option
    ''' End If
    ''' </code>
    ''' </example>
    Public Function IsAnyStyle(ByVal ctl As System.Windows.Forms.Control, ByVal ParamArray styles() As IDECS_250.DECS_250_Style) As Boolean
        ' An empty styles list returns False.
        For Each s As IDECS_250.DECS_250_Style In styles
            If Me.IsStyle(ctl, s) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    '''     Returns the currently selected options as a list instead of a | delimited string.
    ''' </summary>
    ''' <returns>A List(Of <see cref="IDECS_250.DECS_250_Style" />) with the items in the style number</returns>
    ''' <remarks></remarks>
    Public Function GetSelectedStyles() As List(Of IDECS_250.DECS_250_Style)
        Dim styleList As New List(Of IDECS_250.DECS_250_Style)
        ' The base returns integers, and each one is cast to the enum. CType does not check
        ' the value, so integers outside the enum pass through unchanged.
        styleList.AddRange(Array.ConvertAll(Of Integer, IDECS_250.DECS_250_Style)(MyBase.BaseGetSelectedStyles(), Function(n As Integer) CType(n, IDECS_250.DECS_250_Style)))
        Return styleList
    End Function

    ''' <summary>
    '''     Queries whether ANY of the Style Options are active in the provided list.
    ''' </summary>
    ''' <param name="lst">List of Style Options to check against</param>
    ''' <param name="styles">Style Option that may or may not be active</param>
    ''' <returns>Boolean flag indicating whether any of the Style Options are active.</returns>
    ''' <remarks>GetSelectedStyles will return a list to pass into this</remarks>
    ''' <example>
    '''     <code>
    ''' If m_ScreenSpecificController.StyleHelper.ListContainsAny(List, IDECS_250.DECS_250_Style.PowerInputFreq_2_High, _
    ''' IDECS_250.DECS_250_Style.PowerInputFreq_3_HighVoltage) Then
    '''     ' Do something for High Voltage or 2 High Option
    ''' End If
    ''' </code>
    ''' </example>
    Public Function ListContainsAny(ByVal lst As List(Of IDECS_250.DECS_250_Style), ByVal ParamArray styles() As IDECS_250.DECS_250_Style) As Boolean
        For Each s As IDECS_250.DECS_250_Style In styles
            ' Returns False when either lst or styles is empty.
            If lst.Contains(s) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    '''     Sets the options that have no selection to their first item.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetToDefaults()
        BaseSetToFirstItemIfNotSelected()
    End Sub

#End Region

End Class
