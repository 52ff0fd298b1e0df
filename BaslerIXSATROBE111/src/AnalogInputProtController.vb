' Drives an analog input protection settings view. FunctionDisabledCheck reads the enable settings
' of two remote modules and stores which ones are off. Those flags then choose the disabled
' message and decide which items the ControlsUpdated handler trims from the "Source" combo box.
' The handler uses whatever the last check stored. The enabled state of the inhibit controls
' follows the Mode and InhibitMode selections, and InhibitMode only counts when CCValue is 12 or
' more.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

Public Class AnalogInputProtController
    Inherits AppController

    Private Const REMOTEMODULE1SETTING As String = "Remote_Module_1.Enable_Module"
    Private Const REMOTEMODULE2SETTING As String = "Remote_Module_2.Enable_Module"

    Private _viewNameSuffix As String
    Private _rtdModulesDisabled As Boolean
    Private _rtdModule1Disabled As Boolean
    Private _rtdModule2Disabled As Boolean

    Private Enum Mode
        ''' <summary>
        ''' The values are compared with selected combo indices, so Diabled is index 0, Over is 1
        ''' and Under is 2.
        ''' </summary>
        Diabled
        Over
        Under
    End Enum

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _viewNameSuffix = viewNameSuffix
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        If _rtdModulesDisabled Then
            Dim message As String = MLString.ml_string(4245, "This function is currently disabled since no Remote RTD Modules are enabled.")
            Me.View.ShowFunctionDisabledMessage(message, App.ProgramData.DeviceName, True)
        Else
            MyBase.DisplayFunctionDisabledMessage()
        End If
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' A function disabled by style skips the module check and leaves _rtdModulesDisabled
        ' False, so the base message is shown.
        Dim isDisabled As Boolean = MyBase.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.ANALOG_INPUT_PROT)
        If Not isDisabled Then
            '//if analog input protection is not disabled then look at the remote rtd modules states.            

            _rtdModule1Disabled = App.GetSettingValue(REMOTEMODULE1SETTING) = "0"
            ' A module counts as disabled only when its setting reads exactly "0".
            _rtdModule2Disabled = App.GetSettingValue(REMOTEMODULE2SETTING) = "0"

            '// If both remote modules are disabled then analog input protection should be disabled
            If _rtdModule1Disabled AndAlso _rtdModule2Disabled Then
                '// The color of the input source combobox items should become disabled if 
                ' rtd module 1 and 2 are disabled. 
                isDisabled = True
                _rtdModulesDisabled = True
            Else
                _rtdModulesDisabled = False
            End If
        Else
            _rtdModulesDisabled = False
        End If

        Return isDisabled
    End Function

    Protected Overrides Sub ModeChanged()
        MyBase.ModeChanged()
        SetInhibitState()
    End Sub

    Private Sub AnalogInputProtController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        MyBase.AddRule("InhibitMode", AddressOf SetInhibitLevelState)
    End Sub

    Private Sub AnalogInputProtController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        '// Remove disabled modules from the input source combobox
        If Not _rtdModulesDisabled Then
            '//get combobox control instance
            Dim sourceControl As Control = Me.View.ControlTable("Source")
            Dim sourceComboControl As IComboBox = CType(sourceControl, IComboBox)
            Dim sourceItem As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(Me.View, sourceControl)

            ' A list shorter than 8 was trimmed by an earlier update. Resetting it while keeping
            ' the selection prevents a second round of removals from deleting valid items.
            Const MIN_SOURCECOMBO_SIZE As Integer = 8

            If sourceComboControl.Items.Count < MIN_SOURCECOMBO_SIZE Then
                Me.ResetComboBoxItems("Source", GetSelectedIndex("Source"))
            End If

            ' When both modules are off, the outer test already skips this block, so at most one
            ' module's items are removed here.
            If _rtdModule1Disabled Then
                '// Removes rtd module 1 inputs from the combobox
                UpdateSourceComboItems(sourceComboControl, 1)
            ElseIf _rtdModule2Disabled Then
                '// Removes rtd module 2 inputs from the combobox
                UpdateSourceComboItems(sourceComboControl, 2)
            Else
                ' The Tag lists the original indices of the remaining items only after a removal,
                ' so it is cleared when nothing is removed.
                sourceComboControl.Tag = Nothing
            End If

            '// Disable the viewActive to prevent the event from firing a write.
            ViewActive = False
            Me.UpdateComboBoxValue(sourceItem, sourceControl)
            ViewActive = True
            ' If the stored value matches no remaining item, the selection falls back to the first
            ' item.
            If sourceComboControl.SelectedIndex = -1 Then
                sourceComboControl.SelectedIndex = 0
            End If

        End If
    End Sub

    Private Sub SetInhibitLevelState()
        Dim state As Boolean = True
        ' Below CCValue 12, InhibitLevel stays enabled whatever InhibitMode shows.
        If (App.ActiveCCData.CCValue >= 12) Then
            state = GetSelectedIndex("InhibitMode") <> Mode.Diabled
        End If
        SetEnabled("InhibitLevel", state)
    End Sub

    Private Sub SetInhibitState()
        Dim isDisabled As Boolean = GetSelectedIndex("Mode") = Mode.Diabled
        Dim notInhibtDisabled As Boolean = Not (App.ActiveCCData.CCValue >= 12) OrElse (GetSelectedIndex("InhibitMode") <> Mode.Diabled)
        ' The first argument is True when Mode is Diabled, or when CCValue is 12 or more and
        ' InhibitMode is Diabled. For example, Mode Over with InhibitMode Diabled at CCValue 12
        ' gives True.
        SetEnabledDependency(Not (Not isDisabled AndAlso notInhibtDisabled), "Mode", Mode.Diabled, "InhibitLevel")
        SetEnabledDependency(isDisabled, "Mode", Mode.Diabled, "InhibitMode")
    End Sub

    Private Sub UpdateSourceComboItems(ByVal combo As IComboBox, ByVal disabledModule As Integer)
        If disabledModule = 1 Then
            ' Each removal shifts the later items down, so index 0 is removed four times to drop
            ' the first four items. The Tag records the original indices 4 to 7 of those that
            ' remain.
            combo.Items.RemoveAt(0)
            combo.Items.RemoveAt(0)
            combo.Items.RemoveAt(0)
            combo.Items.RemoveAt(0)
            combo.Tag = "4,5,6,7"
        ElseIf disabledModule = 2 Then
            ' Removing index 4 four times drops the original items 4 to 7 and leaves 0 to 3.
            combo.Items.RemoveAt(4)
            combo.Items.RemoveAt(4)
            combo.Items.RemoveAt(4)
            combo.Items.RemoveAt(4)
            combo.Tag = "0,1,2,3"
        End If
    End Sub
End Class
