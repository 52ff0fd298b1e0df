' Drives an add-or-edit dialog for a device directory collection whose entries are keyed by
' description. Initialize must run first: it builds the view, fills the model and
' connection-method lists, and loads any device being edited. The view's model, method and button
' events then come back through the public handlers. On OK, control values are copied into a
' DeviceDirectory, validated against the chosen method, checked for a duplicate description and
' stored, and the default connect method is then rewritten as a list index.
Imports Basler.IXSATRO.Communications
''' <summary>
''' Controller for the AddEditDeviceDirectoryView.
''' </summary>
Public Class AddEditDeviceDirectoryController

	''' <summary>
	''' Holds the device being edited, or the new one AddDevice builds. It is reset to Nothing
	''' whenever an add fails, which is how the OK handler tells add from edit.
	''' </summary>
	Private _deviceToEdit As DeviceDirectory
	Private _devices As DeviceDirectoryCollection
	''' <summary>
	''' The caller's requested method, used to preselect the method list when no device is being
	''' edited.
	''' </summary>
	Private _connectMethod As IConnection.ConnectionMethod = IConnection.ConnectionMethod.None
	''' <summary>
	''' A set of offered methods: ClearControls tests single bits with And, and None leaves every
	''' connection field disabled.
	''' </summary>
	Private _connectList As IConnection.ConnectionMethod = IConnection.ConnectionMethod.All
	Private _view As AddEditDeviceDirectoryView
	''' <summary>
	''' Passed to every enum-to-text conversion so names match the list entries; refreshed from the
	''' plugin when the model changes.
	''' </summary>
	Private _isUsbViaSerial As Boolean = False
	Private _pluginName As String = String.Empty

	Public ReadOnly Property View() As AddEditDeviceDirectoryView
		Get
			Return _view
		End Get
	End Property

	Public Sub Initialize(ByVal title As String, _
			ByRef devices As DeviceDirectoryCollection, _
			ByVal connectMethod As IConnection.ConnectionMethod, _
			ByVal availableDevices As AvailableDevices, _
			ByVal connectMethodsList As IConnection.ConnectionMethod, _
			ByVal isUsbViaSerial As Boolean, _
			Optional ByVal deviceToEdit As DeviceDirectory = Nothing, _
			Optional ByVal pluginName As String = "")

		_connectMethod = connectMethod
		_connectList = connectMethodsList

		_view = New AddEditDeviceDirectoryView
		_view.Initialize(Me)
		_view.Text = title

		_isUsbViaSerial = isUsbViaSerial

		_pluginName = pluginName


		' An edited device offers only its own model, a plugin name offers only that name, and
		' otherwise every available device name is listed.
		If deviceToEdit IsNot Nothing Then
			_view.uiModel.Items.Add(deviceToEdit.Model)
		ElseIf pluginName IsNot String.Empty Then
			_view.uiModel.Items.Add(_pluginName)
		Else
            For Each dev As AvailableDevices.AvailableDevice In availableDevices.Values
                _view.uiModel.Items.Add(dev.DeviceName)
            Next
		End If

		_devices = devices
		If Not deviceToEdit Is Nothing Then
			_deviceToEdit = deviceToEdit
		End If

		' The method list must be filled before ClearControls selects its first entry and before
		' the preselection below searches it.
		Me.PopulateDefaultConnectMethodControl(_connectList)

		ClearControls()
		If _deviceToEdit IsNot Nothing Then
			UpdateControlsWithDeviceInfo()
		End If

		'Set the value for the connect method
        Dim value As String = BaseConnectionController.ConvertEnumToString(connectMethod, _isUsbViaSerial)
		' FindStringExact gives -1 when the converted name is not offered, for example Modem
		' requested while only Serial and Ethernet are listed; the first entry is then selected.
		Dim listIndex As Integer = _view.uiDefaultConnectMethod.FindStringExact(value)
		If listIndex <> -1 Then
			_view.uiDefaultConnectMethod.SelectedIndex = listIndex
		Else
			_view.uiDefaultConnectMethod.SelectedIndex = 0
		End If
	End Sub

	''' <summary>
	''' The plugin found by the model text supplies both the USB-via-serial flag and the methods to
	''' list, so the flag is set before the list is built. An edited device keeps its own stored
	''' method selected, a new one keeps the method given to Initialize, and the first entry is the
	''' fallback.
	''' </summary>
	Public Sub uiModel_SelectedIndexChanged()
        Dim dev As DevicePlugins.Plugin = DevicePlugins.PluginInfo(_view.uiModel.Text)
		_isUsbViaSerial = dev.CommSettings.IsUsbViaSerial
		Me.PopulateDefaultConnectMethodControl(dev.ConnectionMethods)

		'Set the value for the connect method
		Dim value As String
		If _deviceToEdit IsNot Nothing Then
            value = BaseConnectionController.ConvertEnumToString(_deviceToEdit.DefaultConnectMethod, _isUsbViaSerial)
		Else
            value = BaseConnectionController.ConvertEnumToString(_connectMethod, _isUsbViaSerial)
		End If

		Dim listIndex As Integer = _view.uiDefaultConnectMethod.FindStringExact(value)
		If listIndex <> -1 Then
			_view.uiDefaultConnectMethod.SelectedIndex = listIndex
		Else
			_view.uiDefaultConnectMethod.SelectedIndex = 0
		End If

		dev = Nothing
	End Sub

	''' <summary>
	''' True requests a new entry when nothing is being edited; on failure the dialog stays open for
	''' correction.
	''' </summary>
	Public Sub uiOK_Click()

		If UpdateDeviceDirectory((_deviceToEdit Is Nothing) = True) Then
			_view.Close()
		End If

	End Sub

	Public Sub uiCancel_Click()
		_view.Close()
	End Sub

	Public Sub uiDefaultConnectMethod_SelectedIndexChanged()
		Dim connectType As IConnection.ConnectionMethod = IConnection.ConnectionMethod.None
		If Not _connectList = IConnection.ConnectionMethod.None Then
            connectType = BaseConnectionController.GetConnectMethodByDescription(_view.uiDefaultConnectMethod.SelectedItem.ToString)
        End If

		Dim enableIP As Boolean = False
		Dim enableCOM As Boolean = False
		Dim enableModemInit As Boolean = False

		' Modem needs a COM port plus the phone and init fields, and Ethernet needs only the IP
		' fields. None or any other method leaves all of them disabled.
		Select Case connectType
			Case IConnection.ConnectionMethod.Ethernet
				enableIP = True

			Case IConnection.ConnectionMethod.Serial
				enableCOM = True

			Case IConnection.ConnectionMethod.Modem
				enableModemInit = True
				enableCOM = True

		End Select

		With _view
			.uiIPAddress1.Enabled = enableIP
			.uiIPAddress2.Enabled = enableIP
			.uiIPAddress3.Enabled = enableIP
			.uiIPAddress4.Enabled = enableIP
			.uiIPPort.Enabled = enableIP
			.uiComPort.Enabled = enableCOM
			.uiPhoneNumber.Enabled = enableModemInit
			.uiModemInitString.Enabled = enableModemInit
		End With

		UpdateComPortSelection(connectType)

	End Sub

#Region "Private Methods"

	Private Sub PopulateDefaultConnectMethodControl(ByVal connectionMethods As IConnection.ConnectionMethod)
		_view.uiDefaultConnectMethod.Items.Clear()
        _view.uiDefaultConnectMethod.Items.AddRange(BaseConnectionController.GetConnectMethodItems(connectionMethods, _isUsbViaSerial))
	End Sub

	Private Sub ClearControls()
		_view.uiModel.SelectedIndex = 0
		_view.uiComPort.SelectedIndex = 0
		_view.uiDefaultConnectMethod.SelectedIndex = 0
		_view.uiDescription.Text = "<<DEVICE NAME>>"
		_view.uiIPAddress1.Text = String.Empty
		_view.uiIPAddress2.Text = String.Empty
		_view.uiIPAddress3.Text = String.Empty
		_view.uiIPAddress4.Text = String.Empty
		' The port box becomes read-only only when the Ethernet bit is missing from the offered
		' methods.
		If ((_connectList And IConnection.ConnectionMethod.Ethernet) <> IConnection.ConnectionMethod.Ethernet) Then
			_view.uiIPPort.ReadOnly = True
		End If


		_view.uiPhoneNumber.Text = String.Empty
		_view.uiModemInitString.Text = String.Empty
	End Sub

	''' <summary>
	''' Does nothing for a new device. The stored port is reduced to its number, e.g. "COM3" becomes
	''' "3", matching how list entries after the first are held.
	''' </summary>
	Private Sub UpdateComPortSelection(ByVal method As IConnection.ConnectionMethod)
		'Update COM Port
		If _deviceToEdit IsNot Nothing Then
			Dim temp As DeviceDirectory = _deviceToEdit

			Dim com As String
			If method = IConnection.ConnectionMethod.Modem Then
				com = temp.ModemComPort
			Else
				com = temp.ComPort
			End If

			If Not String.IsNullOrWhiteSpace(com) Then
				Dim port As String = com.Replace("COM", "")
				Dim index As Integer = _view.uiComPort.Items.IndexOf(port)
				_view.uiComPort.SelectedIndex = index
			Else
				_view.uiComPort.SelectedIndex = 0
			End If

			temp = Nothing
		End If
	End Sub

	Private Sub UpdateControlsWithDeviceInfo()
		Dim temp As DeviceDirectory = _deviceToEdit

		'Description
		_view.uiDescription.Text = temp.Description

		'Model
		If Not String.IsNullOrWhiteSpace(temp.Model) Then
			_view.uiModel.SelectedIndex = _view.uiModel.Items.IndexOf(temp.Model)
		Else
			_view.uiModel.SelectedIndex = 0
		End If

		'SerialNumber
		_view.uiSerialNumber.Text = temp.SerialNumber

		'Connect Method
        Dim convValue As String = BaseConnectionController.ConvertEnumToString(temp.DefaultConnectMethod, _isUsbViaSerial)
		Dim listIndex As Integer = _view.uiDefaultConnectMethod.FindStringExact(convValue)
		If listIndex <> -1 Then
			_view.uiDefaultConnectMethod.SelectedIndex = listIndex
		Else
			_view.uiDefaultConnectMethod.SelectedIndex = 0
		End If

		'IP Address
		Dim address As String() = temp.IPAddress.Split(".".ToCharArray)

		If address.Length = 4 Then
			_view.uiIPAddress1.Text = address(0)
			_view.uiIPAddress2.Text = address(1)
			_view.uiIPAddress3.Text = address(2)
			_view.uiIPAddress4.Text = address(3)
		End If

		'IP Port
		_view.uiIPPort.Text = temp.IPPort

		'COM Port
		Me.UpdateComPortSelection(temp.DefaultConnectMethod)

		'Phone Number
		_view.uiPhoneNumber.Text = temp.PhoneNumber

		'Modem Init String
		_view.uiModemInitString.Text = temp.ModemInitializationString

		temp = Nothing
	End Sub

	Private Function UpdateDeviceDirectory(Optional ByVal createNewDevice As Boolean = False) As Boolean
		'This function will add or edit the device in the device directory based on
		'the input parameters.

		Dim ret As Boolean = True

		If createNewDevice Then
			ret = AddDevice()
		Else
			ret = EditDevice()
		End If

		'The connect method enumeration value needs to be converted into the
		'connect method enumeration index since the directory values are stored 
		'this way on the pc's hard drive.  Note the order of the enum values
		'is critical.
		If _deviceToEdit IsNot Nothing Then
			' For example, if the offered list is Serial then Ethernet and Ethernet was chosen,
			' the stored value becomes 1 cast to the enum; a method not in the list becomes -1.
			With _deviceToEdit
                Dim connectMethod As IConnection.ConnectionMethod = .DefaultConnectMethod

                Dim index As Integer = Array.IndexOf(BaseConnectionController.GetConnectMethodsList(_connectList), connectMethod)
				.DefaultConnectMethod = CType(index, IConnection.ConnectionMethod)
			End With
		End If


		Return ret

	End Function

	''' <summary>
	''' A validation failure, a duplicate description or an exception each reset _deviceToEdit to
	''' Nothing, so the next OK again tries an add.
	''' </summary>
	Private Function AddDevice() As Boolean
		'This function add an entry into the device directory based on the 
		'user input

		_deviceToEdit = New DeviceDirectory

		'Capture the values from the controls and build the device info
		If Not UpdateDeviceInfoFromControlValues() Then

			_deviceToEdit = Nothing
			Return False

		Else

			'Does an entry with this name already exist?
			Try
				Dim entry As DictionaryEntry
                ' Entries come back as DictionaryEntry pairs, and each key fetches its device for
                ' a description comparison, so a match on any entry blocks the add.
                For Each obj As Object In _devices
                    entry = CType(obj, DictionaryEntry)
                    Dim e As String = CStr(entry.Key)
                    If _devices(e).Description = _deviceToEdit.Description Then
                        MessageBox.Show(MLString.ml_string(65, "Device already exists in Device Directory.  Device will not be added."), MLString.ml_string(66, "Device Already Exists"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                        _deviceToEdit = Nothing
                        Return False
                    End If
                Next

				'Add a device
				_devices.Add(_deviceToEdit.Description, _deviceToEdit)
				Return True

			Catch ex As Exception
				MessageBox.Show(ex.Message, String.Format(MLString.ml_string(68, "Error Adding Device {0}"), _deviceToEdit.Description), MessageBoxButtons.OK, MessageBoxIcon.Error)
				_deviceToEdit = Nothing
				Return False
			End Try

		End If

	End Function

	''' <summary>
	''' The old description is captured before the controls overwrite it, because it is the key the
	''' entry was stored under.
	''' </summary>
	Private Function EditDevice() As Boolean
		'This function will update a device in the directory based on the current
		'directory settings.

		Dim oldDeviceDescription As String = _deviceToEdit.Description
		Try

			'Capture the values from the controls and build the device info
			If Not UpdateDeviceInfoFromControlValues() Then

				Return False

			Else

				'If you are editing the description and that new description already
				'exists then swap the original description onto the device.
				_devices.Remove(oldDeviceDescription)

				' The old key was removed just above, so an unchanged description never matches
				' itself. Renaming to a description already stored reverts to the old one, and the
				' updated settings are saved under it.
				If _devices(_deviceToEdit.Description) IsNot Nothing Then
					MessageBox.Show(MLString.ml_string(869, "Device Already Exists. Original device description will be used with updated settings."))
					_deviceToEdit.Description = oldDeviceDescription
				End If

				'Add the updated device
				_devices.Add(_deviceToEdit.Description, _deviceToEdit)
				Return True

			End If

		Catch ex As Exception
			MessageBox.Show(ex.Message, String.Format(MLString.ml_string(69, "Error Editing Device {0}"), oldDeviceDescription), MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return False
		End Try

	End Function

	''' <summary>
	''' Every control value is written into _deviceToEdit before validation, because ValidDeviceInfo
	''' reads the port, address and phone back from the device.
	''' </summary>
	Private Function UpdateDeviceInfoFromControlValues() As Boolean
		'This function will update the device from data stored in the controls
        Dim connMethod As IConnection.ConnectionMethod = BaseConnectionController.GetConnectMethodByDescription(_view.uiDefaultConnectMethod.SelectedItem.ToString)

		With _deviceToEdit
			.Description = _view.uiDescription.Text.Trim
			.Model = CType(_view.uiModel.SelectedItem, String)
			.DefaultConnectMethod = connMethod
			.SerialNumber = _view.uiSerialNumber.Text.Trim
			Call UpdateIPAddressInfoFromControlValues()
			.IPPort = _view.uiIPPort.Text

			Dim comPort As String
			' List entries after the first are bare numbers and get the "COM" prefix, e.g. "5"
			' becomes "COM5"; the first entry is used as it stands.
			If _view.uiComPort.SelectedIndex > 0 Then
				comPort = "COM" & CType(_view.uiComPort.SelectedItem, String)
			Else
				comPort = CType(_view.uiComPort.SelectedItem, String)
			End If


			.PhoneNumber = _view.uiPhoneNumber.Text
			' When the text is "N/A", neither port property is written and the device keeps its
			' earlier values. Otherwise only the port for the chosen method changes.
			If comPort <> "N/A" Then
				If connMethod = IConnection.ConnectionMethod.Modem Then
					.ModemConnectionComPort = comPort
				Else
					.ComPort = comPort
				End If
			End If
			.ModemInitializationString = _view.uiModemInitString.Text
		End With

		If Not ValidDeviceInfo() Then
			'Display error message from ValidDeviceInfo.
			Return False
		Else
			Return True
		End If

	End Function

	Private Sub UpdateIPAddressInfoFromControlValues()
		'This function builds the IP address based on the IP address entered in
		'the IP address controls.

		With _deviceToEdit
			If _view.uiIPAddress1.Text = "" Or _view.uiIPAddress2.Text = "" Or _view.uiIPAddress3.Text = "" Or _view.uiIPAddress4.Text = "" Then
				.IPAddress = ""
			Else
				.IPAddress = _view.uiIPAddress1.Text & "." & _view.uiIPAddress2.Text & "." & _view.uiIPAddress3.Text & "." & _view.uiIPAddress4.Text
			End If
		End With
	End Sub

	''' <summary>
	''' Each failure shows its own message and returns False. Methods other than Ethernet, Serial
	''' and Modem pass unchecked.
	''' </summary>
	Private Function ValidDeviceInfo() As Boolean
		'This function determines if the device information fits the current default
		'connection type.
        Dim connectType As IConnection.ConnectionMethod = BaseConnectionController.GetConnectMethodByDescription(_view.uiDefaultConnectMethod.SelectedItem.ToString)
		With _deviceToEdit
			Select Case connectType
				Case IConnection.ConnectionMethod.Ethernet
					If .IPAddress = "" Then
						MessageBox.Show(MLString.ml_string(70, "Please enter a valid IP Address."), MLString.ml_string(71, "Invalid IP Address"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
						Return False
					End If

				Case IConnection.ConnectionMethod.Serial, _
				IConnection.ConnectionMethod.Modem

                    Dim comPort As String = String.Empty
                    Dim port As String = String.Empty

                    If connectType = IConnection.ConnectionMethod.Modem Then
                        comPort = .ModemComPort
                    Else
                        comPort = .ComPort
                    End If

                    Dim selectAPortMessage As Boolean = False

                    If String.IsNullOrEmpty(comPort) Then

                        selectAPortMessage = True

                    Else
                        port = comPort.Replace("COM", "")
                        ' A port whose number sits at index 0 of the list counts as no selection,
                        ' the same as an empty port.
                        If _view.uiComPort.Items.IndexOf(port) = 0 Then

                            selectAPortMessage = True

                        End If
                    End If

                    If selectAPortMessage Then

                        MessageBox.Show(MLString.ml_string(72, "Please select a valid COM Port."), MLString.ml_string(73, "Invalid COM Port"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False

                    End If

					' A modem also needs a phone number; a serial connection does not.
					If (connectType = IConnection.ConnectionMethod.Modem) AndAlso .PhoneNumber = "" Then

                        MessageBox.Show(MLString.ml_string(74, "Please enter a valid Phone Number."), MLString.ml_string(75, "Invalid Phone Number"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False

                    End If

			End Select
		End With

		Return True
	End Function
#End Region

End Class
