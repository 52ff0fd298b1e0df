Imports System
Imports System.Windows.Forms
Imports Basler.Communications
Imports Basler.DeviceDataLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.DeviceLib
Imports Basler.Utilities

''' <summary>
''' Creates either a new connection with a device or reconnects on an existing connection.
''' </summary>
Public Class QuickConnector
    Inherits BaseConnectionHandler
    Implements IConnector
    Public Sub New(ByVal comm As ICommunications, ByVal proto As BaseBEProtocol, ByVal transList As TransactionList, ByVal connParams As Connector.ConnectionParameters, ByVal connMethod As IConnection.ConnectionMethod, ByVal owner As Form)
        MyBase.New(comm, proto, transList, connParams, connMethod, owner, 7500)

        ' Only modem links get AllowModemToReset; other connection methods keep the communications
        ' default.
        If connMethod = IConnection.ConnectionMethod.Modem Then
            Comm.AllowModemToReset = True
        End If
    End Sub

    ''' <summary>
    ''' Start the communications initialization process with the device.
    ''' Assumes we already have a valid model name i.e. doesn't
    ''' present a dialog to get the model name
    ''' </summary>
    ''' <param name="e">Request status arguments</param>
    ''' <returns>
    ''' Success/failure of the device initialization
    ''' </returns>
    Protected Overrides Function InitWithDevice(ByVal e As RequestEventArgs, ByRef modelName As String, ByVal owner As Form, Optional ByVal doDeviceCheck As Boolean = True) As Boolean
        Dim bRet As Boolean = False

        Try
            ' False is passed for doDeviceCheck whatever the caller gave, because the model name
            ' is taken as already known and the model check is skipped.
            bRet = MyBase.InitWithDevice(e, modelName, owner, False)
        Catch excep As Exception
            ' Any exception from the base initialization is logged and turned into a False result,
            ' so callers never see it thrown.
            CommUtils.AddExceptionToEventLog(excep, True)
            bRet = False
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' Always True, so finalizing can never fail a connection.
    ''' </summary>
    Protected Overrides Function FinalizeWithDevice() As Boolean
        'once everything is started on the device, we always return true because we have already decided that 
        ' the device is good to go from the initial steps above
        Return True
    End Function

    ''' <summary>
    ''' Event indicating that the current connection with the device has been destroyed.
    ''' </summary>
    Public Event ConnectionDestroyed(ByVal e As Basler.Communications.DisconnectedEventArgs) Implements IConnector.ConnectionDestroyed

    ''' <summary>
    ''' Event indicating that we have successfully reconnected to the device.
    ''' </summary>
    Public Event DeviceConnected(ByVal e As Basler.Communications.ConnectedEventArgs) Implements IConnector.DeviceConnected

    Public Overloads Overrides Function CreateConnection(ByVal connMethod As Basler.Communications.IConnection.ConnectionMethod, ByVal deviceParams As Basler.DeviceDataLibrary.DeviceDirectory, Optional ByVal view As Utilities.IStatusView = Nothing, Optional ByVal hideFailMessage As Boolean = False) As Boolean Implements IConnector.CreateConnection
        Return MyBase.CreateConnection(connMethod, deviceParams, view, hideFailMessage)
    End Function

    Public Overloads Overrides Function DestroyConnection(ByVal e As Basler.Communications.DisconnectedEventArgs, Optional ByVal showDisconnectStatus As Boolean = True, Optional ByVal view As Utilities.IStatusView = Nothing) As Boolean Implements IConnector.DestroyConnection
        ' The caller's showDisconnectStatus is ignored and False is always passed, so closing
        ' through this class never shows a disconnect status.
        Return MyBase.DestroyConnection(e, False, view)
    End Function

    ReadOnly Property ModelName() As String Implements IConnector.ModelName
        Get
            Return MyBase.ModelName
        End Get
    End Property

    ''' <summary>
    ''' Handle connection destroyed event from the communications
    ''' </summary>
    ''' <remarks>
    ''' Indicate to subscribers that the connection has been destroyed
    ''' </remarks>
    Private Sub QuickConnector_ConnectionDestroyed(ByVal e As Basler.Communications.DisconnectedEventArgs) Handles MyBase.ConnectionDestroyed
        ' Re-raises the base event so subscribers through IConnector receive it.
        RaiseEvent ConnectionDestroyed(e)
    End Sub

    ''' <summary>
    ''' Raises the DeviceConnected event
    ''' </summary>
    Private Sub QuickConnector_DeviceConnected(ByVal e As Basler.Communications.ConnectedEventArgs) Handles MyBase.DeviceConnected
        ' Re-raises the base event so subscribers through IConnector are told of the connection.
        RaiseEvent DeviceConnected(e)
    End Sub
End Class
