' Holds the application's current ICommunications and at most one ISimpleConnectMethods built
' around it, and re-raises the communications object's ConnectionEvent as its own. Because
' m_communication is declared WithEvents, each assignment moves the ConnectionEvent handler to the
' newly assigned object. CreateConnectMethods hands over whatever communications object is
' attached at that moment, and AttachCommunications does not pass a later object on to an existing
' connect-methods instance.
Option Explicit On
Option Strict On

Imports Basler.Communications
Imports Basler.IXSATRO.CustomControls
Imports System.Windows.Forms
Imports Basler.DeviceDataLibrary.IDeviceData

Public Class Connector
    Private WithEvents m_communication As ICommunications
    Private m_connectMethod As ISimpleConnectMethods = Nothing

    Public Delegate Sub ConnectionDelegate(ByVal connect As Boolean)
    Public Event ConnectionEvent As ConnectionDelegate

    Public Event BeforeCommChanged(ByVal CurrentComm As ICommunications)
    Public Event AfterCommChanged(ByVal CurrentComm As ICommunications)

    Public Sub New(ByVal comm As ICommunications)
        m_communication = comm
    End Sub

    ''' <summary>
    ''' Both events receive the incoming object, so BeforeCommChanged handlers see the new one while
    ''' m_communication still holds the old.
    ''' </summary>
    Public Sub AttachCommunications(ByVal comm As ICommunications)
        RaiseEvent BeforeCommChanged(comm)
        ' Clearing the WithEvents field unhooks the handler from the old object before the new one
        ' is hooked.
        m_communication = Nothing
        m_communication = comm
        RaiseEvent AfterCommChanged(comm)
    End Sub


    Public Sub CreateConnectMethods(ByVal connMethod As BaseConnections)
        If (m_connectMethod Is Nothing) Then
            m_connectMethod = New ConnectMethodsWithCustomControls(m_communication, connMethod)
        Else ' Only destroy/create new conetMethod if the current connMethod object is different
            ' The cast holds because this class only ever stores ConnectMethodsWithCustomControls
            ' instances.
            If (CType(m_connectMethod, ConnectMethodsWithCustomControls).ConnectionList <> connMethod) Then
                DestroyConnectMethods()
                m_connectMethod = New ConnectMethodsWithCustomControls(m_communication, connMethod)
            End If
        End If
    End Sub

    Public Sub CreateConnectMethods(ByVal connMethod As BaseConnections, ByVal deviceList As AvailableDevices)
        If (m_connectMethod Is Nothing) Then
            m_connectMethod = New ConnectMethodsWithCustomControls(m_communication, connMethod, deviceList)
        Else ' Only destroy/create new conetMethod if the current connMethod object is different
            ' When the same connection list is passed again the existing object is kept, so the
            ' new deviceList is not applied in that case.
            If (CType(m_connectMethod, ConnectMethodsWithCustomControls).ConnectionList <> connMethod) Then
                DestroyConnectMethods()
                m_connectMethod = New ConnectMethodsWithCustomControls(m_communication, connMethod, deviceList)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only drops the reference, so the next CreateConnectMethods call always builds a new
    ''' instance.
    ''' </summary>
    Public Sub DestroyConnectMethods()
        m_connectMethod = Nothing
    End Sub

    Public ReadOnly Property ConnectMethods() As ISimpleConnectMethods
        Get
            Return Me.m_connectMethod
        End Get
    End Property

    Public ReadOnly Property Comm() As ICommunications
        Get
            Return Me.m_communication
        End Get
    End Property

    Private Sub m_communication_ConnectionEvent(ByVal connected As Boolean) Handles m_communication.ConnectionEvent
        RaiseEvent ConnectionEvent(connected)
    End Sub
End Class
