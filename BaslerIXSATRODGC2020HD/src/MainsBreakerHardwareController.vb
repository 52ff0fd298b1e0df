Imports Basler.IXSATRO.MainShellLibrary

''' <summary>
''' Handles the hardware settings for the mains breaker screen.
''' </summary>
Public Class MainsBreakerHardwareController
    Inherits BaseBreakerHardwareController

#Region " Class Constructor "
    ''' <summary>
    ''' Constructor.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region " Class Methods "
    ''' <summary>
    ''' Checks to see if the mains breaker is configured.
    ''' </summary>
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' Reported disabled whenever the offline settings have no mains breaker configured.
        Return Not Plugin.MainsBreakerConfigured(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.OFFLINE_SETTINGS_COLLECTION)
    End Function

    ''' <summary>
    ''' Handles the display of the function disabled message.
    ''' </summary>
    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppController.DisabledByDeviceSettingsMessage, String.Empty, True)
    End Sub
#End Region

#Region " Private Methods "
    ''' <summary>
    ''' Enables or disables controls base on the availability of a mains breaker.
    ''' </summary>
    Private Sub MainsBreakerHardwareController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' Runs for every ControlsUpdated, whatever initializedState is. The contact-type
        ' enables are set before UpdateBreakerConfig runs.
        CheckContactTypes()
        UpdateBreakerConfig()
    End Sub

    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Re-evaluated on every selection change, before the base handler runs.
        Me.CheckContactTypes()

        MyBase.ControlSelectedIndexChanged(sender, e)
    End Sub

    Private Sub CheckContactTypes()
        ' Every control follows whether a mains breaker is configured. The finer enables below
        ' apply only when it is, so an unconfigured breaker leaves everything disabled.
        MyBase.SetEnabledAllControls(Me.Plugin.MainsBreakerConfigured(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.OFFLINE_SETTINGS_COLLECTION))

        If Me.Plugin.MainsBreakerConfigured(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.OFFLINE_SETTINGS_COLLECTION) Then

            ' Pulse times are editable only while contact type index 0 is selected.
            MyBase.SetEnabled(New String() {"MainsBkrOpenPulseTime", "MainsBkrClosePulseTime"}, MyBase.GetSelectedIndex("MainsBkrContactType") = 0)

            ' Live bus close is available only with the gen and mains breaker control with
            ' load bus layout.
            Me.SetEnabled("MainsBkrLiveBusCloseEnable", Plugin.SystemBreakerConfiguration(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.OFFLINE_SETTINGS_COLLECTION) = IDGC2020HD.SystemBreakerConfigurationModes.GenAndMainsBreakerControlWithLoadBus)

        End If
    End Sub
#End Region

End Class
