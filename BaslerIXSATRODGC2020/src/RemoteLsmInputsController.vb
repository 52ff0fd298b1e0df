' Reuses the AnalogInputsController behaviour with the Input1 mode and range control names.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls

Public Class RemoteLsmInputsController
    Inherits AnalogInputsController

    Public Overrides ReadOnly Property InputModeControl() As String
        Get
            Return "Input1Mode"
        End Get
    End Property

    Public Overrides ReadOnly Property CurrentControls() As String()
        Get
            Return New String() {"Input1CurrMax", "Input1CurrMin"}
        End Get
    End Property

    Public Overrides ReadOnly Property VoltageControls() As String()
        Get
            Return New String() {"Input1VoltMax", "Input1VoltMin"}
        End Get
    End Property

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' The function is disabled whenever load sharing is off in the Working settings.
        Return Not (Dgc2020.LoadSharingEnabled(SettingsCollection.SettingCollectionTypeEnum.Working))
    End Function
End Class
