Public Class CanbusSettingsController

    Inherits AppController

    Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        AddRule("Can1IfaceEnableDTC", AddressOf CheckDTCSupport)
        AddRule("Can1IfaceEnableECU", AddressOf CheckECUSupport)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Private Sub CheckDTCSupport()
        'set spare can SPN enable if the ECU support and DTC support check box are checked
        SetEnabled("Can1IfaceSPN", GetChecked("Can1IfaceEnableECU") And GetChecked("Can1IfaceEnableDTC"))
    End Sub

    Private Sub CheckECUSupport()
        Dim bIsEnabled As Boolean = GetChecked("Can1IfaceEnableECU")

        SetEnabled(New String() {"Can1IfaceEnableDTC", "Can1EcuContactOutputSelect", "Can1EcuContactPulsing", "Can1EcuTime", "Can1IfaceAddress", "Can1IfaceSPN"}, bIsEnabled)

        'FW CCID 26 adds Diesel ECU address for the canbus settings controls
        If App.ActiveCCData().CCValue >= 26 Then
            SetEnabled("Can1IfaceEngineECUAddress", bIsEnabled)
            SetEnabled("Can1OilPressureSource", bIsEnabled)
            SetEnabled("Can1CoolantTempSource", bIsEnabled)
        End If

        If (Not bIsEnabled) Then
            ' Clearing DTC support when ECU support is off keeps its stored value consistent
            ' with its now-disabled checkbox.
            SetValue(New String() {"Can1IfaceEnableDTC"}, 0, True)
        End If

        ' Runs last because the group call above set the SPN control from ECU support alone.
        ' This call re-applies the rule that needs both checkboxes.
        CheckDTCSupport()
    End Sub

End Class
