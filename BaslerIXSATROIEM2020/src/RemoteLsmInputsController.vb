''' <summary>
''' Adapts the shared AnalogInputsController to the remote LSM input screen by naming its Input1
''' mode, current and voltage range controls. It treats the function as disabled whenever
''' Iem2020.LoadSharingEnabled returns False, and each array property builds a new array per call.
''' </summary>
Public Class RemoteLsmInputsController
    Inherits AnalogInputsController

#Region " RemoteLsmInputsController.vb "

    Public Sub New()

    End Sub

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
        Return Not Iem2020.LoadSharingEnabled()
    End Function

#End Region

End Class
