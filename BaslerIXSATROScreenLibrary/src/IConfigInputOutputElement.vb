''' <summary>
''' The number and the labels of a device's contact inputs and outputs, shared by the I/O
''' metering screens (IIoGenApp) and the real-time monitor (IRTM).
''' </summary>
Public Interface IConfigInputOutputElement

    ReadOnly Property InputLabels() As String()
    ReadOnly Property NumInputs() As Integer
    ReadOnly Property OutputLabels() As String()
    ReadOnly Property NumOutputs() As Integer

End Interface
