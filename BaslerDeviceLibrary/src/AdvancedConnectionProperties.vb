' Holds the auto-reconnect and download-after-connect options for a device connection, starting
' from the defaults set in the constructor. CopyFrom and the first CopyTo move the values to and
' from a DeviceDirectoryFormConfigSettings. There the Boolean flags are written as the "True" or
' "False" text of ToString and read back through CType. The other CopyTo copies all five values
' directly onto a DeviceDirectory.
Imports Basler.IXSATRO.Communications
''' <summary>
''' Settings to be used to connect to a device.
''' </summary>
Public Class AdvancedConnectionProperties

	Public Property AutoReconnectEnable() As Boolean

		Get
			Return _AutoReconnectEnable
		End Get
		Set(ByVal value As Boolean)
			_AutoReconnectEnable = value
		End Set

	End Property

	Dim _AutoReconnectEnable As Boolean

	Public Property AutoReconnectDelay() As Integer
		Get
			Return _AutoReconnectDelay
		End Get
		Set(ByVal value As Integer)
			_AutoReconnectDelay = value
		End Set
	End Property

	Dim _AutoReconnectDelay As Integer

	Public Property AutoReconnectMaxAttempts() As Integer
		Get
			Return _AutoReconnectMaxAttempts
		End Get
		Set(ByVal value As Integer)
			_AutoReconnectMaxAttempts = value
		End Set
	End Property

	Dim _AutoReconnectMaxAttempts As Integer

	Public Property DownloadAfterReconnect() As Boolean
		Get
			Return _DownloadAfterReconnect
		End Get
		Set(ByVal value As Boolean)
			_DownloadAfterReconnect = value
		End Set
	End Property

	Dim _DownloadAfterReconnect As Boolean

	Public Property DownloadAfterInitConnect() As Boolean
		Get
			Return _DownloadAfterInitConnect
		End Get
		Set(ByVal value As Boolean)
			_DownloadAfterInitConnect = value
		End Set
	End Property

	Dim _DownloadAfterInitConnect As Boolean

	''' <summary>
	''' Defaults: reconnect and both downloads enabled, a delay value of 10000 and at most 3
	''' reconnect attempts.
	''' </summary>
	Public Sub New()
		AutoReconnectEnable = True
		AutoReconnectDelay = 10 * 1000
		AutoReconnectMaxAttempts = 3
		DownloadAfterReconnect = True
		DownloadAfterInitConnect = True
	End Sub

	''' <summary>
	''' CType turns each stored flag back into a Boolean, so text written by CopyTo, such as
	''' "False", round-trips to the same value.
	''' </summary>
	Public Sub CopyFrom(ByVal value As DeviceDirectoryFormConfigSettings)
		AutoReconnectDelay = value.AutoReconnectDelay
		AutoReconnectMaxAttempts = value.AutoReconnectMaxAttempts
		AutoReconnectEnable = CType(value.AutoReconnectEnable, Boolean)
		DownloadAfterReconnect = CType(value.DownloadAfterReconnect, Boolean)
		DownloadAfterInitConnect = CType(value.DownloadAfterInitConnect, Boolean)
	End Sub

	''' <summary>
	''' Flags go out through ToString, so True is stored as "True" for CopyFrom to read later.
	''' </summary>
	Public Sub CopyTo(ByVal value As DeviceDirectoryFormConfigSettings)
		value.AutoReconnectDelay = AutoReconnectDelay
		value.AutoReconnectMaxAttempts = AutoReconnectMaxAttempts
		value.AutoReconnectEnable = AutoReconnectEnable.ToString
		value.DownloadAfterReconnect = DownloadAfterReconnect.ToString
		value.DownloadAfterInitConnect = DownloadAfterInitConnect.ToString
	End Sub

	Public Sub CopyTo(ByVal value As DeviceDirectory)
		value.AutoReconnectEnable = AutoReconnectEnable
		value.AutoReconnectDelay = AutoReconnectDelay
		value.AutoReconnectMaxAttempts = AutoReconnectMaxAttempts
		value.DownloadAfterReconnect = DownloadAfterReconnect
		value.DownloadAfterInitConnect = DownloadAfterInitConnect
	End Sub

End Class
