Option Strict On
Option Explicit On

Imports Basler.Communications
Imports Basler.DeviceDataLibrary.IDeviceData.ColdFireGenIFirmwareTypes
Imports Basler.DeviceDataLibrary.IDeviceData.ProductTypes
Imports Basler.DeviceDataLibrary.IDeviceData
Imports Basler.IXSATRO.CustomControls


''' <summary>
''' Pairs a connection list with the main communications object, an optional device list and a
''' custom connection built from the list's attribute.
''' </summary>
Public Class ConnectMethodsWithCustomControls
    Implements ISimpleConnectMethods

#Region "Variables"

    Private m_mainCommunication As ICommunications
    Private m_customComm As IConnection = Nothing
    Private m_availableDevices As AvailableDevices = Nothing

    Private CurrentConnectMethod As BaseConnections
#End Region


#Region "Properties"

    Public ReadOnly Property DeviceList() As AvailableDevices Implements ISimpleConnectMethods.DeviceList
        Get
            Return m_availableDevices
        End Get
    End Property

    Public Sub InitializeDevices() Implements ISimpleConnectMethods.InitializeDevices
        ' Skipped when no connection list is set, and any device list passed to the constructor
        ' then stays.
        If Not CurrentConnectMethod Is Nothing Then
            ' Replaces any device list passed to the constructor.
            m_availableDevices = New AvailableDevices(CurrentConnectMethod.ProductTypes)
        End If
    End Sub

    Public ReadOnly Property ConnectionList() As BaseConnections Implements ISimpleConnectMethods.ConnectionList
        Get
            Return CurrentConnectMethod
        End Get
    End Property

#End Region

#Region " Constructors "
    Public Sub New(ByVal comm As ICommunications, ByVal connMethods As BaseConnections)
        m_mainCommunication = comm
        CurrentConnectMethod = connMethods
    End Sub

    Public Sub New(ByVal comm As ICommunications, ByVal connMethods As BaseConnections, ByVal deviceList As AvailableDevices)
        m_mainCommunication = comm
        CurrentConnectMethod = connMethods
        m_availableDevices = deviceList
    End Sub
#End Region


    ''' <summary>
    ''' Only attributes declared on the list's own type count, and only the first one is used. With
    ''' none, m_customComm keeps its earlier value.
    ''' </summary>
    Private Sub GetCustomConnectionList()

        ' Check to see if this connection list has a CustomControl attribute
        Dim customControlAttributes As Object() = CurrentConnectMethod.GetType().GetCustomAttributes(GetType(CustomControlHandlesConnectionList), False)

        ' If so, dynamically create a new instance of the specified control and set the m_customComm to the
        ' ICommunications field of the control.
        ' Note: This assumes that the named ICommunications variable "m_communications" must have the same name and type in every custom control.
        If customControlAttributes.Length <> 0 Then
            Dim controlAttribute As CustomControlHandlesConnectionList = CType(customControlAttributes(0), CustomControlHandlesConnectionList)
            ' Activator needs a public parameterless constructor. DirectCast throws
            ' InvalidCastException when the control type does not implement IConnection. Each call
            ' replaces the earlier instance.
            m_customComm = DirectCast(Activator.CreateInstance(controlAttribute.ControlType), IConnection)
        End If

    End Sub


    ''' <summary>
    ''' Returns Nothing when the list has no attribute or the created object is not an
    ''' ICustomControl. The final CType throws when that object is not a Control.
    ''' </summary>
    Friend Function GetCustomControl(ByVal iconMode As Basler.IXSATRO.CustomControls.IconMode) As Control

        ' Compile a list of the custom connection methods from the connection list provided
        GetCustomConnectionList()

        ' Determine if there are any custom connection methods supported
        If Not m_customComm Is Nothing Then

            ' If so, then create a new custom control object
            Dim customControl As ICustomControl = TryCast(m_customComm, ICustomControl)
            If customControl Is Nothing Then
                Return Nothing
            End If
            ' POPULATE THE CUSTOM CONTROL WITH INFORMATION SO IT CAN BE SHOWN IN IXSATRO

            customControl.CreateImageList(iconMode)
            ' Each call subscribes on a newly created instance, so only the latest control is
            ' wired to this object.
            AddHandler customControl.ListChanged, AddressOf Me.ctrl_ListChanged

            ' Return the custom control object:
            Return CType(customControl, Control)

        End If
        Return Nothing
    End Function

#Region " Public Connect Methods "

    Public Sub AttachCommunications(ByVal newComm As ICommunications) Implements ISimpleConnectMethods.AttachCommunications
        m_mainCommunication = newComm

    End Sub

    Public Sub SendCustomTransaction(ByVal trans As Transaction, ByVal sender As ConnectionDelegate, ByVal receiver As ConnectionDelegate) Implements ISimpleConnectMethods.SendMessage

        ' GetCustomControl must run first, because until then m_customComm is Nothing.
        m_customComm.SendMessage(trans.ToByteArray, sender, receiver)

    End Sub


    Public Sub UpdateProp(ByVal propertyName As String, ByVal value As Object)

        ' Names other than these three are ignored and leave the target address unchanged.
        Select Case propertyName

            Case "device"
                ' Trace.Assert only reports a failure, and the cast below still runs and throws on
                ' another type.
                Trace.Assert(TypeOf value Is DeviceDirectory)

                m_mainCommunication.Receiver.TargetNodeAddress = CType(value, DeviceDirectory).NodeAddress

            Case "usb"
                ' Has no type check, so a value that is not an IConnection throws
                ' InvalidCastException.
                m_mainCommunication.Receiver.TargetNodeAddress = CType(value, IConnection) _
                    .GetNodeAddress()
            Case "hex"
                Trace.Assert(TypeOf value Is Integer)

                ' Values outside 0 to 255 throw OverflowException; 300, for example, fails, while
                ' 255 becomes &HFF.
                m_mainCommunication.Receiver.TargetNodeAddress = CByte(value)


        End Select
    End Sub

#End Region

End Class
