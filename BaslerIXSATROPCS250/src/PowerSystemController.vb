' Controls the power system settings screen. The screen is enabled only when the active style does
' not disable the system configuration function. After every control update, it rewrites the unit
' text beside the nominal phase and auxiliary voltage controls.
Option Explicit On
Option Strict On

Imports Basler.IXSATRO.MainLibrary

Public Class PowerSystemController
    Inherits BaseSettingsController

    Private _ctApp As ScreenLibrary.ICtApp
    Private _view As PowerSystemView

    Private Enum PickupAttribute
        _5A = 0
        _1A
    End Enum

    Protected Overloads Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' Both casts run before MyBase.Initialize; the title is set after it, from the view text
        ' passed in.
        _ctApp = DirectCast(app, ScreenLibrary.ICtApp)
        _view = DirectCast(View, Basler.IXSATRO.PCS_250.PowerSystemView)
        MyBase.Initialize(app, viewNameSuffix, viewText)
        _view.uiTitle.Text = viewText
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' Inverts the style check: returns True when SYS_CONFIG is not disabled by the active
        ' style.
        Return Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.SYS_CONFIG, "", DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Active)
    End Function

    Private Sub PowerSystemController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        UpdateSideDescriptions()
    End Sub

    Private Sub UpdateSideDescriptions()
        Const _VPP As String = "Vpp"
        Const _VPN As String = "Vpn"

        'Global setting item:  Need to get rid of the default label always
        Dim sideDescription = _VPN
        SetSideDescription("uiNomPhaseVoltage", sideDescription)

        ' PT connection values 0 to 2 give "Vpp", 3 to 5 give "Vpn", and any other value clears
        ' the text; e.g. "4" labels the auxiliary voltage "Vpn".
        Select Case App.GetSettingValue("ThreePhaseBus2.PtConnection")
            Case "0", "1", "2"
                sideDescription = _VPP
            Case "3", "4", "5"
                sideDescription = _VPN
            Case Else
                sideDescription = String.Empty
        End Select
        SetSideDescription("uiNomAuxVoltage", sideDescription)
    End Sub

End Class
