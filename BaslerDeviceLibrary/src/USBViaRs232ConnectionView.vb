Imports Basler.Communications

''' <summary>
''' Operations for modem connections
''' </summary>
Partial Public Class USBViaRs232ConnectionView : Inherits Form : Implements IConnectionView

#Region "Class variables"

    Private _pluginName As String = String.Empty
    ''' <summary>
    ''' The same instance is handed to OpenAdvancedProperties and copied into both the saved
    ''' settings and the device built on Connect.
    ''' </summary>
    Private _advancedProperties As New AdvancedConnectionProperties()

#End Region

#Region "Events"

  Friend Event AddDevice As IConnectionView.AddDeviceEventHandler Implements IConnectionView.AddDevice
  Friend Event AddDiscoveredDevice As IConnectionView.AddDiscoveredDeviceEventHandler Implements IConnectionView.AddDiscoveredDevice
  Friend Event AddEventToEventsList As IConnectionView.AddEventToEventsListEventHandler Implements IConnectionView.AddEventToEventsList
  Friend Event AddEventToLog As IConnectionView.AddEventToLogEventHandler Implements IConnectionView.AddEventToLog
  Friend Event AddExceptionToLog As IConnectionView.AddExceptionToLogEventHandler Implements IConnectionView.AddExceptionToLog
  Friend Event DeleteSelectedDevice As IConnectionView.DeleteSelectedDeviceEventHandler Implements IConnectionView.DeleteSelectedDevice
  Friend Event EditSelectedDevice As IConnectionView.EditSelectedDeviceEventHandler Implements IConnectionView.EditSelectedDevice
  Friend Event GetConnectMethod As IConnectionView.GetConnectMethodEventHandler Implements IConnectionView.GetConnectMethod
  Friend Event GetConnectMethodByIndex As IConnectionView.GetConnectMethodByIndexEventHandler Implements IConnectionView.GetConnectMethodByIndex
  Friend Event GetIndexOfConnectMethod As IConnectionView.GetIndexOfConnectMethodEventHandler Implements IConnectionView.GetIndexOfConnectMethod
  Friend Event GetDeviceCount As IConnectionView.GetDeviceCountEventHandler Implements IConnectionView.GetDeviceCount
  Friend Event GetDeviceInfoFromSelectedItem As IConnectionView.GetDeviceInfoFromSelectedItemEventHandler Implements IConnectionView.GetDeviceInfoFromSelectedItem
  Friend Event GetConnectMethodItems As IConnectionView.GetConnectMethodItemsEventHandler Implements IConnectionView.GetConnectMethodItems
  Friend Event InitListView As IConnectionView.InitListViewEventHandler Implements IConnectionView.InitListView
  Friend Event IsValidDeviceInfo As IConnectionView.IsValidDeviceInfoEventHandler Implements IConnectionView.IsValidDeviceInfo
  Friend Event SetConnectMethod As IConnectionView.SetConnectMethodEventHandler Implements IConnectionView.SetConnectMethod
  Friend Event SetSelectedCategory As IConnectionView.SetSelectedCategoryEventHandler Implements IConnectionView.SetSelectedCategory
  Friend Event SetSelectedDevice As IConnectionView.SetSelectedDeviceEventHandler Implements IConnectionView.SetSelectedDevice
  Friend Event UpdateListViewFromDeviceDirectory As IConnectionView.UpdateListViewFromDeviceDirectoryEventHandler Implements IConnectionView.UpdateListViewFromDeviceDirectory
  Friend Event UpdateSelectedDeviceFromListView As IConnectionView.UpdateSelectedDeviceFromListViewEventHandler Implements IConnectionView.UpdateSelectedDeviceFromListView
  Friend Event ViewClosing As IConnectionView.ViewClosingEventHandler Implements IConnectionView.ViewClosing
  Friend Event ViewLoading As IConnectionView.ViewLoadingEventHandler Implements IConnectionView.ViewLoading

  Friend Event OpenAdvancedProperties As IConnectionView.OpenAdvancedPropertiesEventHandler Implements IConnectionView.OpenAdvancedProperties

#End Region

#Region "Initialization"

  ''' <summary>
  ''' Perform any initialization operations prior to displaying
  ''' this view to the user.
  ''' </summary>
  ''' <param name="viewTitle">The title of this view</param>
  ''' <param name="connectButtonText">The title of the 
  ''' text to display on the Connect button</param>
  ''' <param name="connList">The ConnectMethods that are to be
  ''' enabled and shown in this UI View based upon the 
  ''' connections the protection device allows</param>
  ''' <param name="pluginName">The plugin name</param>
  Friend Sub Initialize( _
      ByVal viewTitle As String, _
      ByVal connectButtonText As String, _
      ByVal connList As IConnection.ConnectionMethod, _
      ByVal pluginName As String, _
      ByVal connIPPort As String, _
      Optional ByVal showAdvancedProperties As Boolean = False) _
      Implements IConnectionView.Initialize

    Me.Text = viewTitle
    uiConnect.Text = connectButtonText
    uiAdvanced.Visible = showAdvancedProperties

    ' "*EMPTY*" is a marker meaning no plugin and is stored as an empty string.
    If pluginName = "*EMPTY*" Then
      _pluginName = String.Empty
    Else
      _pluginName = pluginName
    End If

    ' ConnectionMethod is tested as a bit flag. When Modem is not among the allowed methods, all
    ' modem controls are hidden and only serial remains.
    If (connList And IConnection.ConnectionMethod.Modem) <> IConnection.ConnectionMethod.Modem Then
      uiModem.Visible = False
      uiPhoneNumber.Visible = False
      uiPhoneNumberLabel.Visible = False
    End If

    ' The list is filled here so that SetViewDefaultUserValues and SetViewUserValues have ports to
    ' select from.
    SetAvailableComPorts()

  End Sub

#End Region

#Region "Methods"

  ''' <summary>
  ''' Display the view to the user
  ''' </summary>
  ''' <param name="owner">The form that owns this form. If the
  ''' owner is not specified and you do not call the SetOwner subroutine,
  ''' the normal form tree will not be followed.</param>
  ''' <returns>The DialogResult of the displayed form</returns>
  Friend Overloads Function ShowView( _
        Optional ByVal owner As Form = Nothing) As System.Windows.Forms.DialogResult _
        Implements IConnectionView.ShowView

    ' With no owner given, the dialog is shown without an owner form.
    Return Me.ShowDialog(owner)
  End Function

  ''' <summary>
  ''' Reset the values on the view to their defaults
  ''' </summary>
  Friend Sub SetViewDefaultUserValues() _
      Implements IConnectionView.SetViewDefaultUserValues

    ' Index 0 is always "N/A", so this is valid once SetAvailableComPorts has run.
    uiComPort.SelectedIndex = 0
    uiPhoneNumber.Text = ""

  End Sub

  ''' <summary>
  ''' Have the view return the current values the user entered
  ''' </summary>
  ''' <param name="userValues">Values the user entered</param>
  Friend Sub GetViewUserValues( _
      ByVal userValues As Basler.IXSATRO.DeviceDataLibrary.DeviceDirectoryFormConfigSettings) _
      Implements IConnectionView.GetViewUserValues

    Dim connectCategory As Integer = 0

    Call GetConnectCategoryValue(connectCategory)

    With userValues
      .FormWidth = Me.Width
      .FormHeight = Me.Height
      .ConnectCategory = connectCategory
      .IPAddress = ""
      .IPPort = ""
      ' The saved value is the bare list text, such as "5" rather than "COM5", because
      ' SetViewUserValues looks it up again with Items.IndexOf.
      .ComPort = uiComPort.SelectedItem
      .PhoneNumber = uiPhoneNumber.Text
    End With

    _advancedProperties.CopyTo(userValues)

  End Sub

  ''' <summary>
  ''' Have the view return the current values the user entered
  ''' </summary>
  ''' <param name="connectCategory">Values the user entered</param>
  Friend Sub GetConnectCategoryValue(ByRef connectCategory As Integer) _
      Implements IConnectionView.GetConnectCategoryValue

    ' This view always reports PortsView, whether serial or modem is checked.
    connectCategory = IConnection.ConnectionCategory.PortsView
  End Sub

  ''' <summary>
  ''' Set the view values to the saved user values
  ''' </summary>
  ''' <param name="userValues">Values to be used to set the view</param>
  Friend Sub SetViewUserValues( _
      ByVal userValues As Basler.IXSATRO.DeviceDataLibrary.DeviceDirectoryFormConfigSettings) _
      Implements IConnectionView.SetViewUserValues

    With userValues
      'Set the comport selection drop down
      Set_uiComPort_SelectedIndex(.ComPort)

      uiPhoneNumber.Text = .PhoneNumber
      _advancedProperties.CopyFrom(userValues)
    End With

  End Sub

  ''' <summary>
  ''' Set the view values to reflect the ConnectMethod
  ''' </summary>
  ''' <param name="index">The ConnectMethod index value to use</param>
  Friend Sub SetViewConnectMethod(ByVal index As Integer) Implements IConnectionView.SetViewConnectMethod

  End Sub

  ''' <summary>
  ''' Set the view values to reflect the selected ConnectCategory
  ''' </summary>
  ''' <param name="category">The ConnectCategory to use</param>
  Friend Sub SetViewConnectCategory(ByVal category As IConnection.ConnectionCategory) _
        Implements IConnectionView.SetViewConnectCategory

  End Sub

  ''' <summary>
  ''' Update any states between objects in the view
  ''' </summary>
  Friend Sub UpdateViewControlStates() Implements IConnectionView.UpdateViewControlStates

  End Sub

  ''' <summary>
  ''' Update the values in the set ListView
  ''' </summary>
  Friend Sub UpdateViewListView() Implements IConnectionView.UpdateViewListView

  End Sub

#Region "Helper"

  ''' <summary>
  ''' Get and add the com ports driven by the Windows Serial I/O drivers
  ''' </summary>
  Public Sub SetAvailableComPorts()

    'Set the available comports
    Dim comList() As Integer

    ' Determine the installed comports on the Windows OS
    Dim serialNameArr As String() = IO.Ports.SerialPort.GetPortNames()
    ' When no ports exist, the upper bound is -1 and the array is empty, so neither loop below
    ' runs and only "N/A" is listed.
    ReDim comList(serialNameArr.Length() - 1)

    Dim j As Integer
    For j = 0 To serialNameArr.Length - 1
      ' A name such as "COM12" becomes 12. Any name that is not "COM" plus a number is stored as
      ' -1 so its slot is skipped when the list is filled.
      If serialNameArr(j).Contains("COM") Then
        Dim n As String = serialNameArr(j).Replace("COM", "")
        If IsNumeric(n) = True Then
          comList(j) = CInt(n)
        Else
          'The port was in the list but in a different form
          ' then COM#.
          comList(j) = -1
        End If
      Else
        'The port was in the list but in a different form
        ' then COM#.
        comList(j) = -1
      End If
    Next

    ' The sort is numeric, so COM10 follows COM9 instead of COM1. For example {10, -1, 3} becomes
    ' {-1, 3, 10}, which puts the -1 entries first.
    Array.Sort(comList) 'sort

    'Clear the list before adding com ports
    uiComPort.Items.Clear()
    ' "N/A" is always at index 0, so the list is never empty. Index 0 is the only entry that gets
    ' no "COM" prefix when the device info is built.
    uiComPort.Items.Add("N/A")
    Dim i As Integer
    For Each i In comList
      If i <> -1 Then
        uiComPort.Items.Add(i.ToString())
      End If

    Next
  End Sub

#End Region

#End Region

#Region "Form Event Handlers"

  ''' <summary>
  ''' Perform any initialization operations when form is loading.
  ''' </summary>
  ''' <param name="sender">Object Sender</param>
  ''' <param name="e">Does not pass any values</param>
  Private Sub ConnectionView_Load( _
      ByVal sender As Object, _
      ByVal e As System.EventArgs) Handles MyBase.Load

    Try
      ' Exceptions from presenter handlers are logged here rather than allowed to abort loading
      ' the form.
      RaiseEvent ViewLoading()
    Catch ex As Exception
      RaiseEvent AddExceptionToLog(ex, True)
    End Try

  End Sub

  ''' <summary>
  ''' Perform any cleanup before closing
  ''' </summary>
  ''' <param name="sender">Object Sender</param>
  ''' <param name="e">Does not pass any values</param>
  Private Sub ConnectionView_Closing( _
      ByVal sender As Object, _
      ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

    ' This is raised on every close, whether by Cancel or after a successful Connect.
    RaiseEvent ViewClosing()

  End Sub

  ''' <summary>
  ''' Attempt to connect to the device directly
  ''' </summary>
  ''' <param name="sender">Object Sender</param>
  ''' <param name="e">Does not pass any values</param>
  Private Sub uiConnect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiConnect.Click
    Dim success As Boolean = True
    Dim isValid As Boolean = False

    Try
      'Get the device info based upon the current view settings
      Dim currentDevice As Basler.IXSATRO.DeviceDataLibrary.DeviceDirectory = GetDeviceInfoFromSettings(isValid)

      If isValid = False Then
        'An exception has been shown by GetDeviceInfoFromSettings()
        success = False
        ' Leaving the Try with success False sets DialogResult to None below, so the dialog stays
        ' open for correction.
        Exit Try
      End If
      _advancedProperties.CopyTo(currentDevice)

      'Notify the presenter to set the view info to our device
      RaiseEvent SetSelectedDevice(currentDevice)

      'Also, set the view and presenter connection method
      If Me.uiModem.Checked = True Then
        ' The modem radio decides the method here, whatever categories Initialize allowed.
        RaiseEvent SetConnectMethod(IConnection.ConnectionMethod.Modem)
      Else
        RaiseEvent SetConnectMethod(IConnection.ConnectionMethod.Serial)
      End If
    Catch ex As System.Exception
      RaiseEvent AddExceptionToLog(ex, True)
      success = False
    End Try

    If success = True Then
      ' DialogResult is set before Close so the caller of ShowView receives OK.
      Me.DialogResult = DialogResult.OK
      Me.Close()
    Else
      ' uiConnect is the AcceptButton. Resetting to None keeps a failed attempt from closing the
      ' form.
      Me.DialogResult = DialogResult.None
    End If

  End Sub

  ''' <summary>
  ''' Cancel the form
  ''' </summary>
  ''' <param name="sender">Object Sender</param>
  ''' <param name="e">Does not pass any values</param>
  Private Sub uiCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiCancel.Click
    'Close the form
    Me.Close()
  End Sub

  ''' <summary>
  ''' Set the checked mode 
  ''' </summary>
  ''' <param name="sender">Object Sender</param>
  ''' <param name="e">Does not pass any values</param>
  Private Sub uiModem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiModem.CheckedChanged
    Try
      'Update the connection method mode
      UpdateSerialModemConnectMode()
    Catch ex As Exception
      RaiseEvent AddExceptionToLog(ex, True)
    End Try
  End Sub

#End Region

#Region "Private methods"

  ''' <summary>
  ''' Update the connection method mode
  ''' </summary>
  Private Sub UpdateSerialModemConnectMode()

    ' The phone number is only relevant for a modem. The radio buttons share a group, so this
    ' handler runs both when modem is checked and when it is unchecked.
    If uiModem.Checked = True Then
      'Enable the phone number controls
      uiPhoneNumber.Enabled = True
      uiPhoneNumberLabel.Enabled = True
    Else
      'Otherwise disable the phone number controls
      uiPhoneNumber.Enabled = False
      uiPhoneNumberLabel.Enabled = False
    End If

  End Sub

  ''' <summary>
  ''' Initialize the connection method mode
  ''' </summary>
  Private Sub InitConnectionMethodMode()
    Dim connect As IConnection.ConnectionMethod
    RaiseEvent GetConnectMethod(connect)

    ' The presenter's method is locked in by disabling the other radio button. Any other value
    ' leaves both buttons as they are.
    Select Case connect
      Case IConnection.ConnectionMethod.Serial
        uiSerial.Checked = True
        uiModem.Enabled = False
      Case IConnection.ConnectionMethod.Modem
        uiModem.Checked = True
        uiSerial.Enabled = False
    End Select

  End Sub

  ''' <summary>
  ''' Get the device information based on the settings
  ''' in the view.  If the information is not valid,
  ''' the GetDeviceInfoFromSettings will raise an exception
  ''' to display the error to the user.
  ''' </summary>
  Private Function GetDeviceInfoFromSettings(ByRef isValid As Boolean) _
      As Basler.IXSATRO.DeviceDataLibrary.DeviceDirectory

    ' Hold info gathered from the current selection,
    'based on the last connection attempt
    Dim deviceInfo As New Basler.IXSATRO.DeviceDataLibrary.DeviceDirectory()

    isValid = True

    Try
      With deviceInfo
        'Set the comport selection drop down
        If uiComPort.SelectedIndex > 0 Then
          ' A list item "5" becomes "COM5". If nothing is selected, SelectedItem is Nothing and
          ' ToString throws, which the catch below reports as invalid.
          .ComPort = "COM" + uiComPort.SelectedItem.ToString()
        Else
          .ComPort = uiComPort.SelectedItem.ToString()
        End If

        .Description = .ComPort

        'Set the specifics for this Connection category and method
        If uiModem.Checked = True Then
          .DefaultConnectMethod = IConnection.ConnectionMethod.Modem

          'Update the Phone number info
          .PhoneNumber = uiPhoneNumber.Text
          ' For a modem this gives a description like "COM5, " followed by the phone number text.
          .Description = .Description & ", " & .PhoneNumber
        Else
          .DefaultConnectMethod = IConnection.ConnectionMethod.Serial
        End If
      End With

      'Check to make sure the info is valid
      RaiseEvent IsValidDeviceInfo(deviceInfo, isValid)
    Catch ex As System.Exception
      RaiseEvent AddExceptionToLog(ex, True)
      isValid = False
      ' On failure the caller gets Nothing along with isValid False, so isValid must be checked
      ' before the result is used.
      deviceInfo = Nothing
    End Try

    Return deviceInfo
  End Function

  ''' <summary>
  ''' Update the comport selection
  ''' </summary>
  Private Sub Set_uiComPort_SelectedIndex(ByVal comName As String)

    Dim index As Integer = uiComPort.Items.IndexOf(comName)
    If (index > -1) Then
      uiComPort.SelectedIndex = index
    Else
      ' After SetAvailableComPorts the count is at least 1, because "N/A" is always added.
      If (uiComPort.Items.Count > 0) Then
        uiComPort.SelectedIndex = 0
      End If
    End If

  End Sub

  Private Sub uiComPort_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiComPort.DropDown
    ' The current selection is saved before the list is rebuilt, because clearing the items drops
    ' it. Ports plugged in since the last refresh then show up. If the saved port is gone, the
    ' selection falls back to "N/A".
    Dim comName As String = uiComPort.SelectedItem
    SetAvailableComPorts()
    Set_uiComPort_SelectedIndex(comName)
  End Sub

#End Region

  ''' <summary>
  ''' User has clicked the Advanced button; open the Advanced Properties dialog
  ''' </summary>
  Private Sub uiAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiAdvanced.Click
    RaiseEvent OpenAdvancedProperties(_advancedProperties)
  End Sub

End Class
