Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' Each screen field is enabled only when the module is supported and its range matches the
''' selected output mode.
''' </summary>
Public Class RemoteAnalogOutputsController
    Inherits BaseSettingsController

    ''' <summary>
    ''' Members take the implicit values 0 and 1, and OutputSetupMode is compared against these,
    ''' so reordering them would swap which range fields get enabled.
    ''' </summary>
    Private Enum OutputMode
        Current
        Votlage
    End Enum

    Private _aem As IAEM


    ''' <summary>
    ''' Overrides the initialize method to cast this specific piece of equipment
    ''' </summary>
    ''' <param name="app"></param>
    ''' <param name="viewNameSuffix"></param>
    ''' <param name="viewText"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        ' Implicit conversion from IApplication; the app object must also implement IAEM or
        ' this throws InvalidCastException.
        _aem = app
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Private Sub RemoteAnalogOutputsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded

        Me.AddRule("OutputSetupMode", AddressOf SetEnabledState)

    End Sub
    ''' <summary>
    ''' Sets whether the controls are enabled or not
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetEnabledState()
        MyBase.SetEnabled("Output", _aem.AemEnabled(SettingCollectionTypeEnum.ActiveSetting))

        Me.SetEnabledDependency("OutputSetupMode", OutputMode.Votlage, "OutputRangeVoltMax", "OutputRangeVoltMin")
        Me.SetEnabledDependency("OutputSetupMode", OutputMode.Current, "OutputRangeCurrMax", "OutputRangeCurrMin")
    End Sub

End Class
