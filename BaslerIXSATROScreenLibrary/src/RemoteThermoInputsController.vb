Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary.SettingsCollection

Public Class RemoteThermoInputsController
    Inherits BaseSettingsController

#Region "member variables"
    Private _aem As IAEM
#End Region

    ''' <summary>
    ''' Overrides the initialize method to cast this specific piece of equipment
    ''' </summary>
    ''' <param name="app"></param>
    ''' <param name="viewNameSuffix"></param>
    ''' <param name="viewText"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        ' Requires the app to implement IAEM, or this implicit conversion throws
        ' InvalidCastException.
        _aem = app
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Private Sub RemoteThermoInputsController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' All fields follow one flag: enabled only while the module is supported, checked
        ' again after each controls update.
        MyBase.SetEnabledAllControls(_aem.AemEnabled(SettingCollectionTypeEnum.ActiveSetting))

    End Sub
End Class
