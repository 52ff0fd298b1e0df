' Configures the remote analog input screen for the shared AnalogInputsController base by naming
' its mode selector and its current and voltage range controls. It reports the function as
' disabled whenever AEM.AemEnabled returns False.
Imports Basler.IXSATRO.DataLibrary

Public Class RemoteAnalogInputsController
    Inherits AnalogInputsController

#Region " RemoteAnalogInputsController.vb "

    Public Sub New()

    End Sub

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
        Return Not AEM.AemEnabled()
    End Function

#End Region

End Class
