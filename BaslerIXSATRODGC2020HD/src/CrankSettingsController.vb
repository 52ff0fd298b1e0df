' Crank settings controller that keeps the DGC2020HD plugin from the application to supply
' pressure units and the NFPA level. After every control update, a nonzero NFPA level disables the
' Cycle, Continuous and cool-down cooling controls, while level zero re-enables cool-down cooling.
' Crank style clicks reach the base handler only at NFPA level zero.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary


Public Class CrankSettingsController
    Inherits BaseCrankSettingsController

    Dim _plugin As IDGC2020HD

    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' The plugin is stored before the base Initialize, so PressureUnits can already read it.
        _plugin = app
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub


    Protected Overrides ReadOnly Property PressureUnits() As MetricPressureUnits
        Get
            Return _plugin.PressureUnits()
        End Get
    End Property

    Private Sub CrankSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        CheckNfpaLevel()
    End Sub

    Private Sub CheckNfpaLevel()
        ' At level zero only cool-down cooling is switched on again here.
        If (_plugin.NfpaLevel > 0) Then
            'Disable Cycle and Continuous Radio Buttons and CoolDown Cooling
            SetEnabled("Cycle", False)
            SetEnabled("Continuous", False)
            SetEnabled("CoolDownOffModeCoolEnable", False)
        Else
            SetEnabled("CoolDownOffModeCoolEnable", True)
        End If
    End Sub

    Protected Overrides Sub CrankStyleClicked()
        If (_plugin.NfpaLevel = 0) Then
            MyBase.CrankStyleClicked()
        End If
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.KeyContactInputs)
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppController.DisabledForTieBreakerMessage, String.Empty, True)
    End Sub

End Class
