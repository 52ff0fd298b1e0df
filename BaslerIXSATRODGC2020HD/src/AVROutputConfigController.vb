Imports Basler.IXSATRO.MainLibrary

Public Class AvrOutputConfigController
    Inherits BaseAvrBiasController


    Public Sub New()
        MyBase.New()

    End Sub

    Private Sub AutoGenControlsAdded_Handler() Handles MyBase.AutoGenControlsAdded
        Me.AddRule("PanelOutputType", AddressOf CheckOutputType)
        Me.AddRule("PanelContactType", AddressOf CheckContactType)
    End Sub

    Private Sub ControlsUpdated_Handler(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        Me.SetVisible("Voltage", False)
        Me.SetVisible("Droop", False)
        Me.SetVisible("VarPf", False)
    End Sub

    Protected Overrides Function UseSpecialDisplayUnit(ByVal ctl As CustomControls.INumericControl) As Boolean
        Return True
    End Function


    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return DirectCast(Me.App, IVRMex).VrmEnabled(IVRMex.VrmModules.Vrm1) OrElse MyBase.FunctionDisabledCheck
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        ' When the CC value is below 6 or VRM1 is off, the base class chooses the message.
        If Me.App.ActiveCCData.CCValue >= 6 AndAlso DirectCast(Me.App, IVRMex).VrmEnabled(IVRMex.VrmModules.Vrm1) Then
            Me.View.ShowFunctionDisabledMessage(AppController.DisabledByDeviceSettingsMessage)
        Else
            MyBase.DisplayFunctionDisabledMessage()
        End If
    End Sub


    Private Sub CheckOutputType()

        ' Output index 1 disables the contact panel, and rerunning the contact rule keeps the
        ' pulse panels in step with the new output type.
        Dim current As Boolean = (Me.GetSelectedIndex("PanelOutputType") = 1)

        Me.SetEnabled("PanelContactType", Not current)
        Me.CheckContactType()

    End Sub

    Private Sub CheckContactType()
        Dim isMomentary As Boolean = Me.GetSelectedIndex("PanelContactType") = 0
        Dim isLimited As Boolean = (Me.GetSelectedIndex("PanelOutputType") = 1)

        ' Pulse interval and width stay editable only for contact index other than 0 with output
        ' index other than 1; for example, contact 1 with output 0 enables both.
        If isMomentary OrElse isLimited Then
            Me.SetEnabled("PanelPulseInterval", False)
            Me.SetEnabled("PanelPulseWidth", False)
        Else
            Me.SetEnabled("PanelPulseInterval", True)
            Me.SetEnabled("PanelPulseWidth", True)
        End If
    End Sub

End Class
