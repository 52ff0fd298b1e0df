' Enables every control on the remote thermo inputs screen only while the AEM is enabled in the
' active settings collection. Initialize stores the application as IAEM before base
' initialization.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

''' -----------------------------------------------------------------------------
''' <summary>
''' The settings controller for the Remote Thermo Input Common settings
''' </summary>
''' -----------------------------------------------------------------------------
Public Class RemoteThermoInputsController
    Inherits BaseSettingsController

    Private _aem As IAEM

    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        _aem = CType(app, IAEM)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' Runs on each ControlsUpdated event, so the active AEM enable state is re-read every time the
    ''' screen's values are refreshed.
    ''' </summary>
    Private Sub RemoteRTDInputsController_AutoGenControlsAdded() Handles MyBase.ControlsUpdated
        SetEnabledAllControls(_aem.AemEnabled(SettingsCollection.SettingCollectionTypeEnum.Active))
    End Sub
End Class
