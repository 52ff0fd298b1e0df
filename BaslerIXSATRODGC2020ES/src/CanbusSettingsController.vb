Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' CANbus interface screen. It is disabled as a whole when the style number's Engine Sensing is
''' "A".
''' </summary>
Public Class CanbusSettingsController
    Inherits AppController

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The rules are added before the base initialization runs.
    ''' </summary>
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        AddRule("Can1IfaceEnableDTC", AddressOf CheckDTCSupport)
        AddRule("Can1IfaceEnableECU", AddressOf CheckECUSupport)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Dim retval As Boolean = False
        ' Trailing and leading spaces are trimmed, so " A" also disables the screen. Any other
        ' value leaves it enabled.
        If App.GetSettingValue("StyleNumber.EngineSensing").Trim = "A" Then
            retval = True
        End If
        Return retval
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        Dim msg As String
        msg = MLString.ml_string(5196, "This function is disabled by the current style number.")
        View.ShowFunctionDisabledMessage(msg, "", True)
    End Sub

    ''' <summary>
    ''' Enable or disable SPN control based on whether or not ECU support is enabled AND on whether or not DTC support is enabled.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckDTCSupport()
        SetEnabled("Can1IfaceSPN", GetChecked("Can1IfaceEnableECU") And GetChecked("Can1IfaceEnableDTC"))
    End Sub

    ''' <summary>
    ''' Enable or disable all controls dependent on ECU support being enabled, which includes DTC support, SPN, ECU Contact output, ECU Contact pulsing, ECU Time, and Address.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckECUSupport()
        Dim ecuEnabled As Boolean

        ecuEnabled = GetChecked("Can1IfaceEnableECU")
        ' The SPN control is set here only as part of the group. CheckDTCSupport below sets
        ' its final state.
        SetEnabled(New String() {"Can1IfaceEnableDTC", "Can1EcuContactOutputSelect", "Can1EcuContactPulsing", "Can1EcuTime", "Can1IfaceAddress", "Can1IfaceSPN"}, ecuEnabled)
        ' The Engine ECU Address control is touched only for configuration versions 4 and up.
        ' Below that its enabled state is left as it is.
        If App.ActiveCCData.CCValue >= 4 Then
            SetEnabled("Can1IfaceEngineECUAddress", ecuEnabled)
        End If

        ' Clearing DTC when ECU support is off keeps DTC from staying set while its control is
        ' disabled.
        If Not ecuEnabled Then
            SetValue(New String() {"Can1IfaceEnableDTC"}, 0, True)
        End If

        ' This call must come after the group enable and the DTC clear, so SPN is enabled only
        ' when both ECU and DTC are checked.
        CheckDTCSupport()
    End Sub

End Class
