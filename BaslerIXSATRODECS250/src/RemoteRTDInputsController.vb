' Enables every control on the remote RTD inputs screen only while the AEM is enabled in the
' active settings collection. Initialize stores the application as IAEM before base
' initialization, and each ControlsUpdated event reapplies that enabled state to all the controls.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

''' -----------------------------------------------------------------------------
''' <summary>
''' The settings controller for the Remote RTD Inputs
''' </summary>
''' -----------------------------------------------------------------------------
Public Class RemoteRTDInputsController
    Inherits BaseSettingsController

    Private _aem As IAEM

    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        _aem = CType(app, IAEM)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Private Sub RemoteRTDInputsController_ControlsUpdated() Handles MyBase.ControlsUpdated
        SetEnabledAllControls(_aem.AemEnabled(SettingsCollection.SettingCollectionTypeEnum.Active))
    End Sub
End Class
