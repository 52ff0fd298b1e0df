' Connects to a device through an IConnector, waits for the connection outcome, and copies
' model-specific reconnect and download settings into the DeviceDirectory. Two event handlers set
' the flags _connectedToDevice and _connectionDestroyed. Connect and Disconnect poll those flags
' in loops that call Application.DoEvents and sleep 50 ms, so both calls block the caller while
' still pumping Windows messages. Connect calls Disconnect itself when disconnectAfterwards is
' True; otherwise the connection stays open until Disconnect is called.
Imports System.Threading
Imports Basler.TracerX

Imports Basler.IXSATRO.Communications
Imports Basler.Utilities
Imports System.Windows.Forms

Public Class Connector
    Public Structure ConnectionParameters
        Public Method As IConnection.ConnectionMethod
        Public Description As String
        Public MacAddress As String
        Public Model As String
        Public SerialNumber As String
        Public Substation As String
    End Structure

#Region "Fields"

    Private ReadOnly log As Logger = Logger.GetLogger("Basler.DeviceLibrary.Connector")
    ''' <summary>
    ''' Set only by the DeviceConnected handler and cleared at the end of Disconnect. Disconnect
    ''' skips DestroyConnection while it is False.
    ''' </summary>
    Private _connectedToDevice As Boolean
    ''' <summary>
    ''' Set by the ConnectionDestroyed handler and reset at the start of Connect, so a destroy left
    ''' over from an earlier session cannot end the next wait loop at once.
    ''' </summary>
    Private _connectionDestroyed As Boolean
    Private WithEvents _connector As IConnector

#End Region

#Region "Methods/Functions"

    Private Sub _connector_DeviceConnected(ByVal e As ConnectedEventArgs) Handles _connector.DeviceConnected
        _connectedToDevice = True
    End Sub

    Private Sub _connector_ConnectionDestroyed(ByVal e As DisconnectedEventArgs) Handles _connector.ConnectionDestroyed
        _connectionDestroyed = True
    End Sub

#End Region

#Region "Contructor(s)"

    Public Sub New(ByVal connector As IConnector)
        _connector = connector
    End Sub

#End Region

#Region "Public Methods/Functions"

    Public Function Connect(ByVal deviceDirectory As Basler.IXSATRO.Communications.DeviceDirectory, _
                        ByVal connMethod As IConnection.ConnectionMethod, _
                            ByRef modelName As String, _
                            Optional ByVal disconnectAfterwards As Boolean = True, Optional ByVal showFailMessage As Boolean = True, Optional view As IStatusView = Nothing) As Boolean
        Dim result As Boolean = True

        Try
            _connectionDestroyed = False

            ' The last argument is the inverse of showFailMessage. A False return skips the wait
            ' and the settings copy, and Connect returns False.
            If _connector.CreateConnection(connMethod, deviceDirectory, view, Not showFailMessage) Then
                ' Ends on whichever event arrives first. DoEvents keeps the UI thread processing
                ' messages during the wait, and the 50 ms sleep keeps the loop from spinning.
                While Not _connectedToDevice And Not _connectionDestroyed
                    Application.DoEvents()
                    Thread.Sleep(50)
                End While

                If _connectedToDevice Then
                    ' modelName is ByRef and is written only on success. On failure the caller's
                    ' value is left as passed.
                    modelName = _connector.ModelName
                Else
                    result = False
                End If

                If disconnectAfterwards Then
                    Disconnect()
                End If
                ' Runs after any disconnect, so it uses only the model name already read. The
                ' CType conversions of the string flags throw if a stored value is not a Boolean
                ' string, and the Catch turns that into a False result.
                If result AndAlso Not String.IsNullOrWhiteSpace(modelName) Then
                    Dim dd As DeviceDirectoryFormConfigSettings = New DeviceDirectoryFormConfigSettings(modelName, False, False, False)
                    dd.Initialize()
                    deviceDirectory.AutoReconnectDelay = dd.AutoReconnectDelay
                    deviceDirectory.AutoReconnectEnable = CType(dd.AutoReconnectEnable, Boolean)
                    deviceDirectory.AutoReconnectMaxAttempts = dd.AutoReconnectMaxAttempts
                    deviceDirectory.DownloadAfterInitConnect = CType(dd.DownloadAfterInitConnect, Boolean)
                    deviceDirectory.DownloadAfterReconnect = CType(dd.DownloadAfterReconnect, Boolean)

                    deviceDirectory.HasAdvancedConnectProp = True
                    dd = Nothing
                End If


            Else
                result = False
            End If
        Catch ex As Exception
            log.Error(ex)
            result = False
        End Try


        Return result
    End Function

    Public Function Disconnect(Optional view As IStatusView = Nothing) As Boolean
        Dim result As Boolean = True


        Try

            If _connectedToDevice Then
                _connector.DestroyConnection(New DisconnectedEventArgs, True, view)
                While Not _connectionDestroyed
                    Application.DoEvents()
                    Thread.Sleep(50)
                End While
            End If
            _connectedToDevice = False
        Catch ex As Exception
            log.Error(ex)
            result = False

        End Try

        Return result
    End Function


#End Region

End Class
