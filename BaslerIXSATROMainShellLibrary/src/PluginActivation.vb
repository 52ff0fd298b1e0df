' Implements a Windows Forms dialog that activates a device plug-in once the user supplies an
' email address, a device and a matching activation key. Load fills the device list from the
' plug-in collection, then shows one of two panels chosen by the form mode. The request panel
' explains that activation is needed, and its Activate button switches the same dialog to the
' entry panel. A correct key marks the plug-in active, closes with OK and leaves DeviceName
' holding the activated device.
Option Strict On
Option Explicit On

Imports System.Globalization
Public Class PluginActivation

	''' <summary>
	''' Stores the starting mode, the device to preselect and the collection that both fills the
	''' list and receives the activation.
	''' </summary>
	Public Sub New(ByVal formMode As ActivationFormMode, ByVal deviceName As String, ByVal plugins As PluginCollection)
		MyBase.new()
		'This call is required by the Windows Form Designer.
		InitializeComponent()

		' Set after InitializeComponent, so it overrides the size from the designer.
		Me.Size = New Size(464, 280)

		'Add any initialization after the InitializeComponent() call.
		_formMode = formMode
		_deviceName = deviceName
		_plugins = plugins

	End Sub
#Region " Private Members "
	Private _deviceName As String
	Private _formMode As ActivationFormMode
	Private _plugins As PluginCollection
#End Region
#Region " Public Properties "
	Public ReadOnly Property DeviceName() As String
		Get
			Return _deviceName
		End Get
	End Property
	''' <summary>
	''' The aliases share values with the first two members: ActivateSpecific equals
	''' RequestActivation (0), and ActivateCustom equals EnterActivation (1). SetupForm therefore
	''' treats each alias exactly like its original.
	''' </summary>
	Public Enum ActivationFormMode
		RequestActivation
		EnterActivation
		' The names the shell uses: a named plug-in that needs activation, and Tools > Activate.
		ActivateSpecific = RequestActivation
		ActivateCustom = EnterActivation
	End Enum
#End Region
#Region " Form Interactions "
	Private Sub PluginActivation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		Me.uiActivationPanel.Location = New System.Drawing.Point(8, 4)

		SetupDeviceCombo()
		SetupForm()

	End Sub
#End Region


	Private Sub uiActivatePlugin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiActivatePlugin.Click

		Dim emailAddress As String = Me.uiEmailAddress.Text
		Dim deviceName As String = Me.uiDevice.Text
		' Only the typed key is upper-cased, using the invariant culture, before an exact
		' comparison with the key generated from the email and device text.
		Dim key As String = Me.uiActivationKey.Text.ToUpper(CultureInfo.InvariantCulture)

		Dim generatedKey As String = PluginCollection.GenerateBaslerKey(emailAddress, deviceName)

		' On a mismatch the dialog shows a warning and stays open so the user can correct the
		' entry.
		If generatedKey <> key Then

			Dim message As String = String.Format(MLString.ml_string(26, "The activation key was not correct for a '{0}' device."), deviceName)
			Dim title As String = MLString.ml_string(27, "Activation Error")

			MessageBox.Show(message, title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Return

		End If

		'The key matched so let's setup the plug-in to be active
		If Me._plugins.SetDeviceStatus(Me.uiDevice.Text) = True Then
			Me._plugins(Me.uiDevice.Text).PluginActive = True
			Me.DialogResult = Windows.Forms.DialogResult.OK
			Me._deviceName = deviceName
			Me.Close()
		Else

			' On failure nothing is marked active and the dialog stays open for another attempt.
			Dim message As String = String.Format(MLString.ml_string(28, "An error was encountered trying to active the '{0}' device.  Please try again."), deviceName)
			Dim title As String = MLString.ml_string(27, "Activation Error")

			MessageBox.Show(message, title, MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If

	End Sub

	Private Sub uiCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiCancel.Click

		Me.DialogResult = Windows.Forms.DialogResult.Cancel
		Me.Close()

	End Sub

	Private Sub uiEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiEmail.Click

		Dim subject As String = "IXSATROPlus®"
		Dim deviceName As String = Me.uiDevice.Text

		Dim text As String = String.Format("mailto:info@devicevendor.example?subject={0} Request Activation Key&body=I would like to receive an activation key for a {1}.", subject, deviceName)

		System.Diagnostics.Process.Start(text)

	End Sub

	''' <summary>
	''' Fills the fields from clipboard text laid out as three "Keyword = Value" lines in the order
	''' DEVICE, EMAIL, KEY. Keyword case is ignored. Multiline lets $ match at each line end. With
	''' CRLF text, Value keeps the "\r", and Trim removes it. Example: "Device = X", "Email = a@b",
	''' "Key = K" fills all three fields.
	''' </summary>
	Private Sub uiGetData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiGetData.Click

		Dim data As IDataObject = Clipboard.GetDataObject
		Dim success As Boolean = True
		Dim device As String = String.Empty
		Dim email As String = String.Empty
		Dim key As String = String.Empty

		If data IsNot Nothing AndAlso data.GetDataPresent(DataFormats.Text) Then

			Dim text As String = data.GetData(DataFormats.Text).ToString

			Dim pattern As String = "(?<Keyword>\w+)\s*=\s*(?<Value>.+)$"

			Dim regex As New System.Text.RegularExpressions.Regex(pattern, System.Text.RegularExpressions.RegexOptions.Multiline)
			Dim matches As System.Text.RegularExpressions.MatchCollection = regex.Matches(text)

			If matches.Count = 3 Then

				If matches(0).Groups("Keyword").Value.ToUpper = "DEVICE" Then
					device = matches(0).Groups("Value").Value.ToString().Trim()
				Else
					success = False
				End If

				If matches(1).Groups("Keyword").Value.ToUpper = "EMAIL" Then
					email = matches(1).Groups("Value").Value.ToString().Trim()
				Else
					success = False
				End If

				If matches(2).Groups("Keyword").Value.ToUpper = "KEY" Then
					key = matches(2).Groups("Value").Value.ToString().Trim()
				Else
					success = False
				End If

			End If

		End If

		' success also stays True when the text is missing or doesn't give three matches. Device
		' is then empty, so the fields change only if an empty device name happens to be in the
		' list.
		If success = True Then

			' The device must already be one of the listed devices. Otherwise the pasted values
			' are ignored.
			Dim index As Integer = Me.uiDevice.Items.IndexOf(device)

			If index <> -1 Then

				Me.uiDevice.SelectedIndex = index

				Me.uiEmailAddress.Text = email
				Me.uiActivationKey.Text = key

			End If

		End If

	End Sub

	Private Sub uiShowActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiShowActivate.Click

		' Switches the open dialog to key entry without recreating it.
		_formMode = ActivationFormMode.EnterActivation
		SetupForm()

	End Sub

	Private Sub uiWebsite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiWebsite.Click

		System.Diagnostics.Process.Start("http://www.devicevendor.example")

	End Sub

	''' <summary>
	''' Lists every device in collection order and selects the first by default, then selects the
	''' first entry whose text equals the stored device name.
	''' </summary>
	Private Sub SetupDeviceCombo()

		For Each item As PluginCollection.PluginItem In Me._plugins.PluginItems
			Me.uiDevice.Items.Add(item.DeviceName)

		Next

		Me.uiDevice.SelectedIndex = 0

		For i As Integer = 0 To Me.uiDevice.Items.Count - 1

			If Me.uiDevice.Items.Item(i).ToString = Me._deviceName Then

				Me.uiDevice.SelectedIndex = i
				Return

			End If
		Next

	End Sub

	''' <summary>
	''' Only EnterActivation shows the key entry panel. Any other mode shows the request panel, and
	''' its message fills all three placeholders with the stored device name.
	''' </summary>
	Private Sub SetupForm()

		If _formMode = ActivationFormMode.EnterActivation Then

			Me.Text = MLString.ml_string(2049, "Activate Device Plugin")
			Me.uiActivationPanel.Visible = True
			Me.uiActivationRequired.Visible = False
		Else

			Me.Text = MLString.ml_string(2050, "Device Plugin Requires Activation")
			Me.uiActivationRequired.Visible = True
			Me.uiActivationPanel.Visible = False

			Dim message As String = String.Format(MLString.ml_string(25, "The {0} device program is not activated.  To activate this device you need to contact Basler Electric to get an Activation Key or establish communications with a {0} device.  To contact Basler Electric you can use either the Website or Email buttons below.  If you already have a Activation Key for the {0} you can press the Activate button below to enter the key."), Me._deviceName)
			Me.uiActivationError.Text = message
		End If

	End Sub

End Class
