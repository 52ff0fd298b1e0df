' Keeps a string-keyed collection of device directory entries, built on DictionaryBase so that
' each stored value is a DeviceDirectory reached by name. Its methods pass straight through to the
' inner Hashtable, so key rules, duplicate handling and enumeration order all come from that
' table. The class under the False condition is never compiled, so the DeviceDirectory type used
' by the collection comes from the imported namespace.
Imports Basler.IXSATRO.Communications

' The device entry the program uses is Basler.IXSATRO.Communications.DeviceDirectory (BaslerCommunications), which
' holds every field below and the serial, USB, modem and gateway ones; this first version stays out.
#If False Then
''' <summary>Serializable class to hold all the information that defines a device in the device directory.</summary>
Public Class DeviceDirectory
    ''' <summary>
    ''' Each field starts as Nothing, False or zero, except the connect method. Ports and numbers
    ''' are held as strings, with no parsing or checks.
    ''' </summary>
    Private _description As String
    Private _ipAddress As String
    Private _ipPort As String
    Private _comPort As String
    Private _phoneNum As String
    Private _deviceType As String
    Private _serialNum As String
    Private _subStation As String
    Private _macAddress As String
    Private _autoReconnectEnable As Boolean
    Private _autoReconnectDelay As Integer
    Private _autoReconnectMaxAttempts As Integer
    Private _downloadAfterReconnect As Boolean
    Private _downloadAfterInitConnect As Boolean
    ''' <summary>
    ''' New entries default to TCP until a caller sets another method.
    ''' </summary>
    Private _defaultConnectMethod As Basler.Communications.IConnection.ConnectionMethod = Basler.Communications.IConnection.ConnectionMethod.TCP

    Public Property Description() As String
        Get
            Return _description
        End Get
        Set(ByVal value As String)
            _description = value
        End Set
    End Property

    Public Property IPAddress() As String
        Get
            Return _ipAddress
        End Get
        Set(ByVal value As String)
            _ipAddress = value
        End Set
    End Property

    Public Property IPPort() As String
        Get
            Return _ipPort
        End Get
        Set(ByVal value As String)
            _ipPort = value
        End Set
    End Property

    Public Property ComPort() As String
        Get
            Return _comPort
        End Get
        Set(ByVal value As String)
            _comPort = value
        End Set
    End Property

    Public Property PhoneNumber() As String
        Get
            Return _phoneNum
        End Get
        Set(ByVal value As String)
            _phoneNum = value
        End Set
    End Property

    ''' <summary>
    ''' Model reads and writes _deviceType, so renaming either side must keep the two paired.
    ''' </summary>
    Public Property Model() As String
        Get
            Return _deviceType
        End Get
        Set(ByVal value As String)
            _deviceType = value
        End Set
    End Property

    Public Property SerialNumber() As String
        Get
            Return _serialNum
        End Get
        Set(ByVal value As String)
            _serialNum = value
        End Set
    End Property

    Public Property SubStation() As String
        Get
            Return _subStation
        End Get
        Set(ByVal value As String)
            _subStation = value
        End Set
    End Property

    Public Property MacAddress() As String
        Get
            Return _macAddress
        End Get
        Set(ByVal value As String)
            _macAddress = value
        End Set
    End Property

    Public Property AutoReconnectEnable() As Boolean
        Get
            Return _autoReconnectEnable
        End Get
        Set(ByVal value As Boolean)
            _autoReconnectEnable = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as given with no range check, so zero or negative values pass through unchanged.
    ''' </summary>
    Public Property AutoReconnectDelay() As Integer
        Get
            Return _autoReconnectDelay
        End Get
        Set(ByVal value As Integer)
            _autoReconnectDelay = value
        End Set
    End Property

    Public Property AutoReconnectMaxAttempts() As Integer
        Get
            Return _autoReconnectMaxAttempts
        End Get
        Set(ByVal value As Integer)
            _autoReconnectMaxAttempts = value
        End Set
    End Property

    Public Property DownloadAfterReconnect() As Boolean
        Get
            Return _downloadAfterReconnect
        End Get
        Set(ByVal value As Boolean)
            _downloadAfterReconnect = value
        End Set
    End Property

    Public Property DownloadAfterInitConnect() As Boolean
        Get
            Return _downloadAfterInitConnect
        End Get
        Set(ByVal value As Boolean)
            _downloadAfterInitConnect = value
        End Set
    End Property

    Public Property DefaultConnectMethod() As Basler.Communications.IConnection.ConnectionMethod
        Get
            Return _defaultConnectMethod
        End Get
        Set(ByVal value As Basler.Communications.IConnection.ConnectionMethod)
            _defaultConnectMethod = value
        End Set
    End Property
End Class
#End If

''' <summary>Class to hold all the devices in the device directory accessible by name as a string key.</summary>
Public Class DeviceDirectoryCollection
    Inherits System.Collections.DictionaryBase

    ''' <summary>
    ''' Throws if the key is already present, because Hashtable refuses duplicate keys, and a null
    ''' key is rejected too. Use the Item setter to replace an entry. Keys compare case-sensitively,
    ''' so "Relay1" and "relay1" are two separate entries.
    ''' </summary>
    Public Sub Add(ByVal key As String, ByVal item As DeviceDirectory)
        Dictionary.Add(key, item)
    End Sub

    Public Sub Remove(ByVal key As String)
        ' Removing a key that is absent does nothing and raises no error.
        Dictionary.Remove(key)
    End Sub

    Default Public Property Item(ByVal key As String) As DeviceDirectory
        Get
            ' A missing key gives Nothing rather than an exception, so callers must test the
            ' result before using it.
            Return CType(Dictionary.Item(key), DeviceDirectory)
        End Get
        Set(ByVal value As DeviceDirectory)
            ' Adds the key when it is absent and overwrites it when present, unlike Add.
            Dictionary.Item(key) = value
        End Set
    End Property

    Public ReadOnly Property Keys() As System.Collections.ICollection
        Get
            ' Returns the live key view of the inner table, in no fixed order. Changing the
            ' collection while looping over it breaks the enumeration.
            Return Dictionary.Keys
        End Get
    End Property

    Public ReadOnly Property Values() As System.Collections.ICollection
        Get
            ' For an unchanged collection, values come back in the same order as Keys. Each is
            ' typed as Object, so callers must cast to DeviceDirectory.
            Return Dictionary.Values
        End Get
    End Property
End Class
