Namespace Global.Basler.IXSATRO.Communications

    ''' <summary>
    ''' The connection the programs and plug-ins talk to a device through (Comm implements it). It
    ''' extends the transport contract of Basler.Communications.IConnection with whole requests
    ''' (ExecuteRequest), the raw low-level opens the boot loaders use, and events carrying this
    ''' namespace's argument types.
    ''' </summary>
    Public Interface IConnection
        Inherits Global.Basler.Communications.IConnection

        ''' <summary>
        ''' The outcome of one request. ResponseState is Open when the device answered (with or
        ''' without an error); the other states say why no complete answer came.
        ''' </summary>
        Structure ResponseParameters
            Public ResponseHadError As Boolean
            ''' <summary>The first error code the device returned, 0 without an error.</summary>
            Public ResponseCode As Integer
            Public ResponseState As CommMetrics.CommState
            ''' <summary>The pairs the device named in its error entries.</summary>
            Public errorKeys As List(Of KeyValuePair)
        End Structure

        ''' <summary>How the device holds its TLS certificate and key.</summary>
        Enum CertType
            None
            PKI_PCKS12
            PKI_PCKS12_CERTIFICATE
            PKI_X509_CERTIFICATE
        End Enum

        Shadows Event OnConnected(ByVal e As ConnectedEventArgs)
        Shadows Event OnDisconnected(ByVal e As DisconnectedEventArgs)
        Shadows Event OnError(ByVal e As ErrorEventArgs)
        ''' <summary>Raised when the device refused a request for lack of access.</summary>
        Event AccessRequested(ByVal e As System.ComponentModel.CancelEventArgs)

        ''' <summary>Initialize with the largest packet the application sends (0: no limit).</summary>
        Overloads Sub Initialize(ByVal metrics As Global.Basler.Communications.CommMetrics, ByVal maxTxLimit As Integer, Optional ByVal implementFraming As Boolean = True)

        Function ExecuteRequest(ByVal request As RequestParameters, ByVal view As Global.Basler.Utilities.IStatusView) As ResponseParameters
        Function GetModelName() As String

        Sub ConnectSerialLL(ByVal implementFraming As Boolean, ByVal userBaudOnly As Boolean)
        Sub ConnectUSBLL()
        Function ReadTo(ByVal value As String) As String

        Property UseAltProgressCalculation() As Boolean
        Property DisableUSBPNPEvents() As Boolean
        ReadOnly Property IsSecure() As Boolean
        Function GetSecurityKeys(ByRef certType As CertType, ByRef privateKeyPage As UInteger, ByRef certificatePage As UInteger, ByRef certPages As List(Of UInteger)) As Boolean

    End Interface

End Namespace
