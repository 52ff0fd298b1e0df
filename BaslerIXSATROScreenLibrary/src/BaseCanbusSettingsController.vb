' Drives the CAN bus settings screen by turning other controls on and off to match two checkboxes.
' Initialize takes the base View as a CanbusSettingsView and sets its title. It registers two
' rules keyed by the ECU-support and DTC-support checkbox names, then hands off to the base
' Initialize. ECU support gates the DTC checkbox, several setting groups and the CAN address
' field. DTC support further gates the SPN conversion method. The base events then trigger a width
' pass and an overridable address-range hook.
Imports Basler.IXSATRO.MainLibrary

Public Class BaseCanbusSettingsController
    Inherits BaseSettingsController

#Region " Protected Member Variables "

    Protected _view As CanbusSettingsView

#End Region

#Region " Public Constructor "

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region " Protected Overrides "

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' _view is assigned and both rules are registered before MyBase.Initialize, so the
        ' handlers already have a view to work on when base setup begins.
        _view = DirectCast(View, CanbusSettingsView)

        _view.uiTitle.Text = viewText

        ' global rules
        AddRule(_view.uiDtcSupEnabled.Name, AddressOf CheckDTCSupport)
        AddRule(_view.uiEcuSupEnabled.Name, AddressOf CheckECUSupport)
        MyBase.Initialize(app, viewNameSuffix, viewText)

    End Sub

#End Region

#Region " Protected Methods"

    Protected Overridable Sub CheckCanbusAddrRange()

        'local rules, keep it in controllers
    End Sub

#End Region

#Region " Private Methods "

    Private Sub CheckDTCSupport()

        ' Enabled only when both boxes are ticked: ECU on with DTC off disables it, and so does
        ' ECU off with DTC on.
        _view.uiSpnConvMethod.Enabled = _view.uiEcuSupEnabled.Checked AndAlso _view.uiDtcSupEnabled.Checked
    End Sub

    Private Sub CheckECUSupport()

        With _view
            Dim enableECUsupport As Boolean = .uiEcuSupEnabled.Checked

            ' Clearing DTC here keeps it from staying checked after it is disabled two lines
            ' below.
            If enableECUsupport = False Then
                .uiDtcSupEnabled.Checked = False

            End If

            .uiDtcSupEnabled.Enabled = enableECUsupport

            .uiEcuControlGroup.Enabled = enableECUsupport
            .uiOutputSelectGroup.Enabled = enableECUsupport

            .uiPulsingGroup.Enabled = enableECUsupport
            .uiEcuRelatedGroup.Enabled = enableECUsupport

            .uiCanAddress.Enabled = enableECUsupport

            ' Runs last, so the SPN setting sees the DTC box after it may have just been cleared
            ' above.
            CheckDTCSupport()

        End With
    End Sub

    Private Sub SetAutoSize(ByVal enable As Boolean)
        With _view
            .uiOutputSelectGroup.AutoSize = enable
            .uiPulsingGroup.AutoSize = enable

            .uiEcuControlGroup.AutoSize = enable
            .uiEcuRelatedGroup.AutoSize = enable
        End With
    End Sub

#End Region

#Region " Controller Event Handlers "

    Private Sub CanbusSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' Runs on every ControlsUpdated, so a subclass override can check the CAN address range
        ' after each refresh.
        CheckCanbusAddrRange()

    End Sub

    Private Sub BaseCanbusSettingsController_EndInitUpdateAllControls() Handles MyBase.EndInitUpdateAllControls
        With _view
            ' Each call sizes one pair of groups to a shared width, keeping the ECU pair and the
            ' output/pulsing pair aligned.
            SetToMaxWidth(New Control() {.uiEcuRelatedGroup, .uiEcuControlGroup})
            SetToMaxWidth(New Control() {.uiOutputSelectGroup, .uiPulsingGroup})
        End With

    End Sub

#End Region

End Class
