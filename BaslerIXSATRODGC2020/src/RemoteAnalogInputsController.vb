' Supplies the AnalogInputsController base with this screen's mode control name and its current
' and voltage range control names.
Imports Basler.IXSATRO.DataLibrary

Public Class RemoteAnalogInputsController
    Inherits AnalogInputsController

    Public Overrides ReadOnly Property InputModeControl() As String
        Get
            Return "InputSetupMode"
        End Get
    End Property

    Public Overrides ReadOnly Property CurrentControls() As String()
        Get
            Return New String() {"InputRangeCurrMax", "InputRangeCurrMin"}
        End Get
    End Property

    Public Overrides ReadOnly Property VoltageControls() As String()
        Get
            Return New String() {"InputRangeVoltMax", "InputRangeVoltMin"}
        End Get
    End Property

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' The whole function is disabled when the AEM is not enabled in the Working settings.
        Return Not (AEM.AemEnabled(SettingsCollection.SettingCollectionTypeEnum.Working))
    End Function

End Class
