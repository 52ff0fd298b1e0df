''' <summary>
''' Raised with IEthernet.OnDataIn: the bytes received and the connection they came on.
''' </summary>
Public Class DataInEventArgs
    Inherits EventArgs

    Public Sub New(ByVal data() As Byte, ByVal connectionID As Integer)
        Me.Data = data
        Me.ConnectionID = connectionID
    End Sub

    Public ReadOnly Property Data() As Byte()
    Public ReadOnly Property ConnectionID() As Integer

End Class
