Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' a controller class whose sole purpose is to set the enable state of the
''' voltmode/curmode fields on the outputs page
''' </summary>
''' <remarks></remarks>
Public Class RemoteAnalogOutputsController
    Inherits AnalogParametersHelper

#Region " Variables "

    Private _aemApp As IAEMex
    Private _function As FunctionListEnum
    Private _module As IAEMex.AemModules = IAEMex.AemModules.Unknown
    Private ReadOnly _voltControls As String()
    Private ReadOnly _currentControls As String()
    Private ReadOnly _paramControls As String()
    Private Const _parameterControl As String = "OutputSetupParameter"

#End Region

#Region " Constructor "

    Public Sub New()

        ' Create lists of controls in Output form
        ' Voltage mode
        _voltControls = New String() {"OutputRangeVoltMax", "OutputRangeVoltMin"}
        ' Current mode
        _currentControls = New String() {"OutputRangeCurrMax", "OutputRangeCurrMin"}
        ' Parameter mode
        _paramControls = New String() {"OutputRangeParamMax", "OutputRangeParamMin"}

    End Sub

#End Region

#Region "Initialize"

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _aemApp = TryCast(app, IAEMex)
        ' Only devices implementing IAEMex can show this view. Any other app throws.
        If _aemApp Is Nothing Then
            Throw New Exception(MLString.ml_string(18242, "Operation not valid for this device."))
        End If
        ' Only the first character of the suffix is used, so "12" maps to module 1. An empty
        ' suffix throws ArgumentOutOfRangeException. A first character outside 1 to 4 leaves
        ' _module as Unknown and _function at its default.
        Dim _nameSuffix = viewNameSuffix.Substring(0, 1)
        If _nameSuffix = 1.ToString() Then
            _function = FunctionListEnum.RdoModule1
            _module = IAEMex.AemModules.Aem1
        ElseIf _nameSuffix = 2.ToString Then
            _function = FunctionListEnum.RdoModule2
            _module = IAEMex.AemModules.Aem2
        ElseIf _nameSuffix = 3.ToString Then
            _function = FunctionListEnum.RdoModule3
            _module = IAEMex.AemModules.Aem3
        ElseIf _nameSuffix = 4.ToString Then
            _function = FunctionListEnum.RdoModule4
            _module = IAEMex.AemModules.Aem4
        End If

        ' Set parameters for the analog control dropdown field
        SetParameters(_parameterControl, _paramControls)

        ' _function and _module are set before the base initialization.
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

#End Region

#Region " Overrides "


    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppController.DisabledByDeviceSettingsMessage, _
                                               String.Empty, True)
    End Sub

    ''' <summary>
    ''' The module-specific function from the suffix decides whether the whole view is shown as
    ''' disabled.
    ''' </summary>
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(_function, "", _
                                                        SettingCollectionTypeEnum.SettingsCollection)
    End Function

#End Region

#Region " Functions "

    Private Sub CheckAnalogParameter()
        ' Get the current FlexAnlog selection
        Dim _parameterValue As String = GetSettingValueFromMemory(_parameterControl)
        ' Check the selection against the current list of available selections per the logic
        Dim _screenObject As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(View.Name, _
                                                                    _parameterControl, _
                                                                    View.ViewNameSuffix)
        ' This is a whole-value test on the comma-joined values, so a selection of 1 does not
        ' count as present when the data contains only 12.
        If Array.IndexOf(_screenObject.RawComboDeviceData.Split(","c), _parameterValue) < 0 Then
            ' Current selection is not in the list of available analog selections
            ' Force the selection to Volts/Module 1 and send a change to the device.
            Dim _control As Control = Nothing
            ' If the control is not in the table, neither the screen nor the stored value is
            ' reset.
            If View.ControlTable.TryGetValue(_parameterControl, _control) Then
                DirectCast(_control, CustomControls.IComboBox).SelectedIndex = 0
                SetValue(_parameterControl, 0.ToString(), True, False)
            End If
        End If
    End Sub

    Private Sub SetEnabledState()

        ' Voltage range fields depend on OutputSetupMode value 1, and current range fields depend
        ' on value 0. Parameter range fields are handled through SetParameters.
        SetEnabledDependency("OutputSetupMode", _
                             1, _
                             _voltControls)

        SetEnabledDependency("OutputSetupMode", _
                             0, _
                             _currentControls)

    End Sub

#End Region

    Private Sub RemoteAnalogOutputsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded


        ' Registered for OutputSetupMode only. The enable state of the range fields follows that
        ' control.
        AddRule("OutputSetupMode", AddressOf SetEnabledState)

    End Sub

    Private Sub RemoteAnalogOutputsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' The selection is checked on every update, because the available analog selections can
        ' change after the view is built.
        CheckAnalogParameter()
    End Sub

End Class
