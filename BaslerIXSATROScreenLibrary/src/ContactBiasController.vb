Imports Basler.IXSATRO.MainLibrary

Public Class ContactBiasController
    Inherits BaseSettingsController

#Region " Member Variables "

    Private _genController As IGeneratorController
    Private _powerSystemApp As IPowerSystemTypeApp

#End Region

#Region " Enum "

    Private Enum ContactType
        Continuous
        Proportional
    End Enum

#End Region

#Region " Constructor "

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region " Protected Overrides "

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' DirectCast throws an InvalidCastException if app does not implement
        ' IGeneratorController.
        _genController = DirectCast(app, IGeneratorController)

        ' Not all apps implement this interface.
        If TypeOf app Is IPowerSystemTypeApp Then
            _powerSystemApp = DirectCast(app, IPowerSystemTypeApp)
        End If

        MyBase.Initialize(app, viewNameSuffix, viewText)

    End Sub

#End Region

#Region " Private Control "

    Private Sub ContactBiasController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        ' The rule is added only once the generated controls exist, because it is keyed by the
        ' control name "ContactType".
        AddRule("ContactType", AddressOf SetEnabledState)

    End Sub

#End Region

#Region " Private Methods "

    Private Sub SetEnabledState()

        Dim minMaxControls As String() = New String() {"ContactType", "Min", "Max"}
        Dim pulseControls As String() = New String() {"PulseInterval", "PulseWidth"}

        ' AndAlso binds tighter than OrElse. With no power-system app and AutoSync Yes, the Else
        ' branch runs.
        If _powerSystemApp IsNot Nothing AndAlso
            _powerSystemApp.PowerSystemType = DataLibrary.PowerSystemType.TwoDeviceAuth OrElse
            _genController.AutoSync = DataLibrary.YesNoType.No Then

            SetEnabled(minMaxControls, False)
            SetEnabled(pulseControls, False)

        Else
            ' ContactType, Min and Max all become editable; pulse settings also depend on the
            ' selected contact type.
            SetEnabled(minMaxControls, True)

            Dim index As Int32 = GetSelectedIndex("ContactType")

            ' Pulse settings apply only to Proportional contacts. The comparison assumes the
            ' combo lists Continuous first.
            SetEnabled(pulseControls, index = ContactType.Proportional)
        End If
    End Sub

    Private Sub SyncSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        SetEnabledState()
    End Sub

#End Region

End Class
