Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class CrankSettingsController
    Inherits ScreenLibrary.BaseCrankSettingsController

    ' DGC-2020 specific references
    Private _dgc2020 As IDGC2020

    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' The application is kept as IDGC2020 for NFPA level and pressure units, which
        ' requires the application object to implement that interface.
        _dgc2020 = app
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides ReadOnly Property PressureUnits() As BaseCrankSettingsController.MetricPressureUnits
        Get
            Return _dgc2020.PressureUnits
        End Get
    End Property

    Private Sub CrankSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        CheckNfpaLevel()
    End Sub

    ''' <summary>
    ''' 2020 has multiple NFPA levels so we need up to disable certain controls based on NFPA level
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckNfpaLevel()
        ' Any non-zero level disables the cycle and continuous crank styles and the off-mode
        ' cool down option. Level 0 re-enables only cool down and leaves crank style enabling
        ' to the base class.
        If _dgc2020.NfpaLevel > 0 Then        ' Only certain crank settings are available for NFPA level 1 and 2
            ' Disable crank style options and just set crank style to single. Default to single crank style is by design
            ' Changing crank styles for USA crank style only screen
            SetEnabled("Cycle", False)
            SetEnabled("Continuous", False)
            SetEnabled("CoolDownOffModeCoolEnable", False)
        Else
            SetEnabled("CoolDownOffModeCoolEnable", True)
        End If
    End Sub

    ''' <summary>
    ''' Only uses single crank style if NFPA is being used
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub CrankStyleClicked()
        ' Crank style clicks are ignored while an NFPA level is set, so the base handler
        ' cannot change the style.
        If _dgc2020.NfpaLevel = 0 Then
            MyBase.CrankStyleClicked()
        End If
    End Sub

End Class
