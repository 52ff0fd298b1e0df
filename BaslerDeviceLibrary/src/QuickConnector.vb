Imports Basler.Utilities
Imports Basler.TracerX
Imports Basler.IXSATRO.Communications


''' <summary>
''' Connects once to read the device's model name into ModelName, then tears the connection
''' down, showing a wait view meanwhile.
''' </summary>
Public Class QuickConnector

#Region "Properties"


    Public ModelName As String = ""
    Private _connectionMethod As Basler.IXSATRO.Communications.IConnection.ConnectionMethod


    Private ReadOnly log As Logger = Logger.GetLogger("Basler.DeviceLibrary.DeviceConnector")

#End Region

#Region "Constructor"

    Public Sub New(ByRef deviceParams As DeviceDirectory, ByVal ConnectionMethod As Basler.IXSATRO.Communications.IConnection.ConnectionMethod)

        'using allows Dispose() to be called on wv when form closes
        _connectionMethod = ConnectionMethod
        Using wv As New WaitView()
            Dim message As String = ml_string(759, "Connecting to Device")
            wv.Initialize("*EMPTY*", message, "*EMPTY*", False, 100, 1, True, Nothing, Nothing, False)
            wv.ShowView()
            ' Create the connection manager.
            Dim conn As IConnection = New Basler.IXSATRO.Communications.Comm(_connectionMethod, deviceParams)

            Try
            conn.Initialize(New CommMetrics, 0, True)


            '  Connect the comm connection object to the device
            conn.Connect()
            ' Read while still connected, before Disconnect.
            ModelName = conn.GetModelName
            Finally
            ' Disconnect from the device and destroyed the communication object.
            conn.Disconnect()
            conn.Destroy()
            ' Runs after Destroy; the cast requires the connection object to implement
            ' IDisposable.
            CType(conn, IDisposable).Dispose()
            conn = Nothing
            End Try

            ' Closed here, before the Using block disposes it.
            wv.Close()
        End Using

    End Sub

#End Region

End Class
