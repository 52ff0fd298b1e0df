Namespace Global.Basler.IXSATRO.Communications

    ' The classes of Basler.Communications under the names the callers of this namespace use.
    ' Each adds only what those callers need beyond the original.

    Public Class CommMetrics
        Inherits Global.Basler.Communications.CommMetrics
    End Class

    Public Class CommandPacket
        Inherits Global.Basler.Communications.CommandPacket
    End Class

    Public Class ConnectedEventArgs
        Inherits Global.Basler.Communications.ConnectedEventArgs
    End Class

    Public Class DisconnectedEventArgs
        Inherits Global.Basler.Communications.DisconnectedEventArgs

        Public Sub New()
        End Sub

        Public Sub New(ByVal requested As Boolean, ByVal showMessage As Boolean)
            MyBase.New(requested, showMessage)
        End Sub
    End Class

    Public Class ErrorEventArgs
        Inherits Global.Basler.Communications.ErrorEventArgs
    End Class

    Public Class SendDataEventArgs
        Inherits Global.Basler.Communications.SendDataEventArgs

        Public Sub New()
        End Sub

        Public Sub New(ByVal data() As DeviceData)
            MyBase.New(data)
        End Sub
    End Class

    ''' <summary>
    ''' A key and its value as the device sent them, e.g. a key named in an error reply.
    ''' </summary>
    Public Structure KeyValuePair
        Public Key As UInteger
        Public Value() As Byte

        Public Sub New(ByVal pair As Global.Basler.Communications.CommandPacket.KeyValuePair)
            Key = pair.Key
            Value = pair.Value
        End Sub
    End Structure

    Public Class Parser
        Inherits Global.Basler.Communications.Parser

        ''' <summary>
        ''' Raises SaveSetting for every pair the device returned for the request.
        ''' </summary>
        Public Overloads Function SaveFromParams(ByVal request As RequestParameters, Optional ByVal saveAsRealTimeSettings As Boolean = False) As Boolean
            Dim packet As New Global.Basler.Communications.Parameters With {.RxKeyValuePairs = request.RxKeyValuePairs.ToArray()}
            Return SaveFromParams(packet, saveAsRealTimeSettings)
        End Function
    End Class

    Public Class CommUtils
        Inherits Global.Basler.Communications.CommUtils

        ''' <summary>
        ''' The settings a connection dialog uses when no plug-in supplies its own: Ethernet on
        ''' the usual port, no automatic reconnect.
        ''' </summary>
        Public Shared ReadOnly Property DefaultCommSettings() As CommSettings
            Get
                Return New CommSettings()
            End Get
        End Property
    End Class

End Namespace
