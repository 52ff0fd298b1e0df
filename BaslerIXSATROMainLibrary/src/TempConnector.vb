' Builds a connection handler that reuses the base connection logic and adds one-key reads and
' writes, file transfer and logic sends. Each of these is wrapped so that failures and exceptions
' come back as False. All requests go through the BEProtocol given to the constructor, and device
' initialisation also logs the session off through the supplied security object. Connection events
' raised by the base class are re-raised through the IConnector events declared here, so interface
' consumers receive them.
Imports Basler.DeviceLibrary
Imports Basler.Utilities
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.MachineInterface
Imports Basler.TracerX
Imports Basler.IXSATRO.DataLibrary

Public Class TempConnector
	Inherits BaseConnectionHandler
	Implements IConnector
	Implements ISimpleConnectMethods

	Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.MainLibrary.TempConnector")

	Private _proto As BEProtocol
	''' <summary>
	''' Set from a SimpleSecurity in the constructor; InitWithDevice calls its RequestLogOff, which
	''' needs that object's Initialize to have supplied a protocol first.
	''' </summary>
	Private _security As ISecurity
	Public ReadOnly Property BaseProtocol As BaseBEProtocol Implements IConnector.BaseProtocol, ISimpleConnectMethods.BaseProtocol
		Get
			Return _proto
		End Get
	End Property

	''' <summary>
	''' Connection state comes from the base class's Comm object, not from this class's protocol.
	''' </summary>
	Public ReadOnly Property IsConnected() As Boolean Implements IConnector.IsConnected, ISimpleConnectMethods.IsConnected
		Get
			Return IsValidComms(Comm)
		End Get
	End Property

	Public ReadOnly Property Security As ISecurity Implements IConnector.Security, ISimpleConnectMethods.Security
		Get
			Return _security
		End Get
	End Property

	''' <summary>
	''' The incoming value is sent as the request's default and is replaced by the first returned
	''' value only on success; after a failed read it stays as passed and False is returned.
	''' </summary>
	Public Function RequestReadKey(key As String, ByRef value As String, type As Utilities.DeviceDataType, Optional waitTimeMs As Integer = 5000) As Boolean Implements ISimpleConnectMethods.RequestReadKey
		Dim success As Boolean = True
		Try
			Dim readData As New SendDataEventArgs.DeviceData(value, key, type) 'read in a "default" value if there is one
			Dim readParams As New RequestParameters("Request Read Key (TempConnector)", readData, waitTimeMs)
			Dim readEvent As New RequestEventArgs(readParams, True, "*EMPTY*")

			If _proto.RequestReadKey(readEvent, , True) Then
				value = readEvent.Request.GetKVP(0).Value
			Else
				Return False
			End If
		Catch ex As Exception
			log.Error(ex)
			success = False
		End Try

		Return success
	End Function

	Public Function RequestEditKey(key As String, value As String, type As DeviceDataType, Optional saveArgs As BaseBEProtocol.RequestSaveArgs = Nothing, Optional waitTimeMs As Integer = 5000) As Boolean Implements ISimpleConnectMethods.RequestEditKey
		Dim success As Boolean = True
		Try
			Dim writeData As New SendDataEventArgs.DeviceData(value, key, type)
			Dim writeParams As New RequestParameters("Request Edit Key (TempConnector)", writeData, waitTimeMs)
			Dim writeEvent As New RequestEventArgs(writeParams, True, "*EMPTY*")

			' A missing saveArgs becomes all-False flags, so a plain edit requests no save.
			If saveArgs Is Nothing Then saveArgs = New BaseBEProtocol.RequestSaveArgs(False, False, False, False)
			If (_proto.RequestEditKey(writeEvent, saveArgs) = False) Then
				Return False
			End If
		Catch ex As Exception
			log.Error(ex)
			success = False
		End Try

		Return success
	End Function

	Public Function SendFile(key As String, value() As Byte, Optional view As Utilities.IStatusView = Nothing, Optional statusMessage As String = "*EMPTY*", Optional sendSave As Boolean = False, Optional sendActivate As Boolean = False) As Boolean Implements ISimpleConnectMethods.SendFile
		Dim success As Boolean = True
		Try
			' The file request carries no parameters; the key, bytes and status text go to
			' SendFile directly, with the same text used for both status messages.
			Dim fileEvent As New RequestEventArgs(Nothing, False)
			If (_proto.SendFile(fileEvent, key, value, False, 5000, statusMessage, statusMessage, view, Nothing, sendSave, sendActivate) = False) Then
				Return False
			End If
		Catch ex As Exception
			log.Error(ex)
			success = False
		End Try

		Return success
	End Function

	''' <summary>
	''' Sends a logic item as an edit through the protocol, optionally saving afterwards; exceptions
	''' are logged and returned as False, like the other wrappers.
	''' </summary>
	Public Function SendLogic(logicItem As DataLibrary.LogicDataCollection.LogicDataItem, saveAfterwards As Boolean, owner As System.Windows.Forms.ContainerControl) As Boolean
		Dim success As Boolean = True
		Try
			Dim logicEvent As New RequestEventArgs(Nothing, True)
			If (_proto.AccessDeviceLogic(ISecurity.AccessType.Edit, logicEvent, owner, logicItem, saveAfterwards:=saveAfterwards) = False) Then
				Return False
			End If
		Catch ex As Exception
			log.Error(ex)
			success = False
		End Try

		Return success
	End Function

	Public Event DeviceConnected(e As ConnectedEventArgs) Implements IConnector.DeviceConnected
	Public Event ConnectionDestroyed(e As DisconnectedEventArgs) Implements IConnector.ConnectionDestroyed

	''' <summary>
	''' Keeps the protocol and security object for the request wrappers and InitWithDevice; the
	''' connection method is taken from connParams.
	''' </summary>
	Public Sub New(comm As ICommunications, proto As BEProtocol, security As SimpleSecurity, connParams As Connector.ConnectionParameters, owner As ContainerControl)
		MyBase.New(comm, proto, connParams, connParams.Method, owner, 7500)

		_proto = proto
		_security = security

	End Sub

	''' <summary>
	''' After base initialisation succeeds, the session is logged off without saving or prompting,
	''' so the connection starts at whatever level the device reports afterwards; a failure or
	''' exception in either step makes initialisation return False.
	''' </summary>
	Protected Overrides Function InitWithDevice(e As RequestEventArgs, ByRef modelName As String, owner As ContainerControl, Optional doDeviceCheck As Boolean = True) As Boolean
		Dim success As Boolean = True
		Try
			If (MyBase.InitWithDevice(e, modelName, owner, doDeviceCheck) = True) Then
				If (_security.RequestLogOff(False, False, e.DeviceDescription) = False) Then
					success = False
				End If
			Else
				success = False
			End If
		Catch ex As Exception
			log.Error(ex)
			success = False
		End Try

		Return success
	End Function

	''' <summary>
	''' No teardown work is done here, and it always reports success.
	''' </summary>
	Protected Overrides Function FinalizeWithDevice() As Boolean
		Return True
	End Function

	Public Overrides Function CreateConnection(connMethod As IConnection.ConnectionMethod, deviceParams As DeviceDirectory, Optional view As IStatusView = Nothing, Optional hideFailMessage As Boolean = False) As Boolean
		Return MyBase.CreateConnection(connMethod, deviceParams, view, hideFailMessage)
	End Function

	Public Overrides Function DestroyConnection(e As DisconnectedEventArgs, Optional showDisconnectStatus As Boolean = True, Optional view As IStatusView = Nothing) As Boolean
		Return MyBase.DestroyConnection(e, showDisconnectStatus, view)
	End Function

	''' <summary>
	''' Asks the current connection for the model name on every read, so Comm must hold a
	''' connection.
	''' </summary>
	Public ReadOnly Property ModelName() As String
		Get
			Return Comm.Connection.GetModelName
		End Get
	End Property

	''' <summary>
	''' Forwards the base class event through the same-named event declared here, which implements
	''' IConnector.
	''' </summary>
	Private Sub TempConnector_ConnectionDestroyed(e As DisconnectedEventArgs) Handles MyBase.ConnectionDestroyed
		RaiseEvent ConnectionDestroyed(e)
	End Sub

	Private Sub TempConnector_DeviceConnected(e As ConnectedEventArgs) Handles MyBase.DeviceConnected
		RaiseEvent DeviceConnected(e)
	End Sub
End Class
