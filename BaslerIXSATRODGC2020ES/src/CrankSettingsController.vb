' Adapts the shared crank settings screen to the DGC-2020ES by taking pressure units and the NFPA
' level from the application cast to IDGC2020ES. Any nonzero NFPA level disables the cycle,
' continuous and off-mode cool-down controls after each controls update. It also ignores
' crank-style clicks.
Imports Basler.IXSATRO.ScreenLibrary

Public Class CrankSettingsController
    Inherits BaseCrankSettingsController

    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overloads Overrides Sub Initialize(app As Basler.IXSATRO.MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
        ' Stored before base initialization so PressureUnits and the NFPA checks have a device
        ' reference if the base calls them.
        _dgc2020 = CType(app, IDGC2020ES)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides ReadOnly Property PressureUnits As MetricPressureUnits
        Get
            Return _dgc2020.PressureUnits
        End Get
    End Property

    Private Sub CrankSettingsController_ControlsUpdated(initializedState As Boolean) Handles Me.ControlsUpdated
        CheckNfpaLevel()
    End Sub

    Private Sub CheckNfpaLevel()
        Dim nfpa As Integer = _dgc2020.NfpaLevel
        If nfpa > 0 Then
            Me.SetEnabled("Cycle", False)
            Me.SetEnabled("Continuous", False)
            Me.SetEnabled("CoolDownOffModeCoolEnable", False)
        Else
            ' Only the cool-down control is re-enabled; Cycle and Continuous keep whatever state
            ' the base logic set.
            Me.SetEnabled("CoolDownOffModeCoolEnable", True)
        End If
    End Sub

    Protected Overrides Sub CrankStyleClicked()
        ' At NFPA levels above zero the click is swallowed, so the crank style cannot change.
        If _dgc2020.NfpaLevel = 0 Then
            MyBase.CrankStyleClicked()
        End If
    End Sub

    Private _dgc2020 As IDGC2020ES

End Class
