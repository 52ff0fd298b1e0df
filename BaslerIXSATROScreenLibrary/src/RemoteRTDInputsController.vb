Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary.SettingsCollection

Public Class RemoteRTDInputsController
    Inherits BaseSettingsController

    Private _aem As IAEM


    ''' <summary>
    ''' Overrides the initialize method to cast this specific piece of equipment
    ''' </summary>
    ''' <param name="app"></param>
    ''' <param name="viewNameSuffix"></param>
    ''' <param name="viewText"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        ' The app must implement IAEM; otherwise this implicit conversion throws
        ' InvalidCastException.
        _aem = app
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub


    Private Sub RemoteRTDInputsController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' Reapplied on every controls update, so all fields switch together with module
        ' support; this screen has no per-field rules.
        MyBase.SetEnabledAllControls(_aem.AemEnabled(SettingCollectionTypeEnum.ActiveSetting))

    End Sub
End Class
