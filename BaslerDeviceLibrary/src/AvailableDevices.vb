''' <summary>
''' Keeps a lookup of available devices by name, each paired with its IP port string, and lists them
''' through Values; the dialog controller fills its model list from that. Add builds the nested
''' AvailableDevice from the two strings. Because the store is a Dictionary, adding a name twice
''' throws, and the indexer throws for an unknown name. Contains lets callers check a name first.
''' </summary>
Public Class AvailableDevices

	Private ReadOnly _availableDevices As Dictionary(Of String, AvailableDevice)


	Public Sub New()
		_availableDevices = New Dictionary(Of String, AvailableDevice)
	End Sub

	Public ReadOnly Property Count() As Integer
		Get
			Return _availableDevices.Count
		End Get
	End Property

	Default Public ReadOnly Property Item(ByVal DeviceName As String) As AvailableDevice
		Get
			Return _availableDevices(DeviceName)
		End Get
	End Property

	Public ReadOnly Property Values() As ICollection(Of AvailableDevice)
		Get
			Return _availableDevices.Values
		End Get
	End Property

    Public Sub Add(ByVal deviceName As String, ByVal connIPPort As String)

        Dim dev As New AvailableDevice() With {.DeviceName = deviceName, .Conn_IPPort = connIPPort}

        _availableDevices.Add(deviceName, dev)

    End Sub

	Public Function Contains(ByVal DeviceName As String) As Boolean
		Return _availableDevices.ContainsKey(DeviceName)
	End Function


    Public Class AvailableDevice

        Public Property DeviceName() As String

            Get
                Return _DeviceName
            End Get
            Set(ByVal value As String)
                _DeviceName = value
            End Set

        End Property

        Dim _DeviceName As String

        Public Property Conn_IPPort() As String
            Get
                Return _Conn_IPPort
            End Get
            Set(ByVal value As String)
                _Conn_IPPort = value
            End Set
        End Property

        Dim _Conn_IPPort As String

    End Class
End Class
