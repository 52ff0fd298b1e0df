' Extends the base connection handler for this application. After the base connection steps
' succeed, it reads a set of identifying values from the device and passes them to the
' communications object's DeviceInfo. On disconnect it logs off and sends a port status of "0",
' which its log text calls the client-connected flag. The protocol object and IApplication given
' to the constructor supply the read and port-status requests and the key names. RequestDeviceInfo
' can also be called on its own once communications are up, and GetNewRequestArgs builds the
' request arguments both paths use.
Imports Basler.IXSATRO.Communications
Imports Basler.DeviceLibrary
Imports Basler.TracerX
Imports Basler.Utilities

Public Class ConnectionHandler
    Inherits BaseConnectionHandler

#Region " Member Variables "

    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.MainLibrary.ConnectionHandler")
    ''' <summary>
    ''' The same protocol object passed to the base constructor, held here as BEProtocol so this
    ''' class can call RequestReadKey and SetPortConnectionStatus.
    ''' </summary>
    Protected _proto As BEProtocol
    Private _app As IApplication

#End Region

#Region " Public Methods "

    Public Sub New(ByVal comm As ICommunications, ByVal proto As BEProtocol, ByVal app As IApplication, ByVal connParams As Connector.ConnectionParameters, ByVal connMethod As IConnection.ConnectionMethod, ByVal owner As ContainerControl)

        MyBase.New(comm, proto, connParams, connMethod, owner, 7500)
        _proto = proto
        _app = app

    End Sub

#End Region

#Region " Connection/Disconnection Support "

    Protected Overrides Function InitWithDevice(ByVal e As RequestEventArgs, ByRef modelName As String, ByVal owner As ContainerControl, Optional ByVal doDeviceCheck As Boolean = True) As Boolean

        Dim success As Boolean = True

        Try

            '--- some things on the base class still need info from the device (like the title on the status view)

            If MyBase.InitWithDevice(e, modelName, owner, doDeviceCheck) Then

                If Not Me.RequestDeviceInfo() Then
                    success = False
                End If

            Else
                success = False
            End If

        Catch ex As Exception

            log.Error(ex)
            CustomMessageBoxController.ShowMessage(owner, MLString.ml_string(418, "Failed to initialize connection with device"), "", "IXSATROPlus®", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information, False, True)
            success = False

        End Try

        Return success

    End Function

    ''' <summary>
    ''' Request the firmware version, boot version and serial number from a connected device.
    ''' </summary>
    ''' <param name="showTxEvents">Determines whether or not to show the Tx event on the communications trace control</param>
    ''' <param name="bypassSecurity">Determines whether or not to bypass device security level checking</param>
    ''' <param name="waitTimeMs">The amount of time in milliseconds to wait for a response from the device</param>
    ''' <returns>True if successful</returns>
    ''' <remarks>This function assumes communications are already established with the device</remarks>
    Public Function RequestDeviceInfo(Optional ByVal showTxEvents As Boolean = True, _
                                      Optional ByVal bypassSecurity As Boolean = True, _
                                      Optional ByVal waitTimeMs As Integer = 10000) As Boolean

        Dim success As Boolean = False

        Try

            ' An upper bound of 6 gives seven slots for the base keys. The bounds of 8 and 10
            ' below give nine and eleven slots, adding the language pair and then the font pair.
            Dim devData As SendDataEventArgs.DeviceData() = New SendDataEventArgs.DeviceData(6) {}

            Dim useLanguageInfo As Boolean = _app.UseLanguageInfo()
            Dim useFontInfo As Boolean = _app.UseFontInfo

            If useLanguageInfo Then
                devData = New SendDataEventArgs.DeviceData(8) {}
                ' Font keys are requested only when language keys are, because their slots, 9 and
                ' 10, follow the language slots.
                If useFontInfo Then
                    devData = New SendDataEventArgs.DeviceData(10) {}
                End If
            End If

            For i As Integer = 0 To devData.Length - 1
                ' Every slot gets its own DeviceData instance, so the key assignments below have
                ' an object to set.
                devData(i) = New SendDataEventArgs.DeviceData("", "", DeviceDataType.DataString)
            Next

            devData(0).Key = _app.CommonKeys.AppVersionInfo
            devData(1).Key = _app.CommonKeys.AppBuildInfo
            devData(2).Key = _app.CommonKeys.BootVersionInfo
            devData(3).Key = _app.CommonKeys.SerialNum
            devData(4).Key = _app.CommonKeys.StyleNum
            devData(5).Key = _app.CommonKeys.AppPartNum
            devData(6).Key = _app.CommonKeys.ModelNum

            If useLanguageInfo Then
                devData(7).Key = _app.CommonKeys.LanguageModuleVersion
                devData(8).Key = _app.CommonKeys.LanguageModulePartNum
                If useFontInfo Then
                    devData(9).Key = _app.CommonKeys.FontModuleVersion
                    devData(10).Key = _app.CommonKeys.FontModulePartNum
                End If
            End If

            ' The devData array goes into the request. After the read, the resulting key/value
            ' pairs are taken from req.KVPairs.
            Dim req As New RequestParameters("RequestDeviceInfo", devData, waitTimeMs, showTxEvents)

            success = _proto.RequestReadKey(Me.GetNewRequestArgs(req), bypassSecurity, showTxEvents)

            If success Then
                ' A failed read switches DeviceInfo to its offline state. A successful read counts
                ' as failed only if DeviceInfo.Initialize rejects the returned pairs.
                If Not Comm.DeviceInfo.Initialize(req.KVPairs, _app.CommonKeys) Then
                    success = False 'only if fail at hardware level
                End If
            Else
                Comm.DeviceInfo.InitializeOffline()

            End If

        Catch ex As Exception
            success = False
            log.Error(ex)

        End Try

        Return success

    End Function

    Private Function GetNewRequestArgs(ByVal request As RequestParameters) As RequestEventArgs

        ' Returns Nothing when there is no protocol or communications object. FinalizeWithDevice
        ' checks for this, while RequestDeviceInfo passes the result straight to RequestReadKey.
        If _proto Is Nothing OrElse Comm Is Nothing Then
            Return Nothing
        End If

        ' Tags each request with the current device description from DeviceInfo.
        Return New RequestEventArgs(request, True, Comm.DeviceInfo.Description)

    End Function

    ''' <summary>
    ''' Returns false only when communications are invalid or no request args can be built. A failed
    ''' logoff or a failed status change is only logged, and the method still returns true.
    ''' </summary>
    Protected Overrides Function FinalizeWithDevice() As Boolean

        Dim success As Boolean = True

        If Not IsValidComms(Comm) Then Return False

        If Not _app.Security.RequestLogOff(False, False, "*EMPTY*") Then
            log.Info("Failed to logoff from device")
        End If

        Dim args As RequestEventArgs = GetNewRequestArgs(Nothing)
        If args Is Nothing Then Return False

        ' Passes no request parameters, only the args built from the current communications
        ' object.
        If Not _proto.SetPortConnectionStatus("0", args) Then
            log.Info("Failed to clear Client Connected flag")
        End If

        ' Blocks the calling thread for 500 ms, then processes pending window messages before
        ' returning.
        Threading.Thread.Sleep(500)
        Application.DoEvents()

        Return success

    End Function

#End Region

End Class
