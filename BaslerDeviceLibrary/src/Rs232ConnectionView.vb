' A serial connection dialog that lets the user pick a COM port (or "N/A") and, when allowed, a
' modem with a phone number, then builds a DeviceDirectory from those choices. The form only
' manages its own controls. Validation, the chosen device and the connect method are handed
' outward through IConnectionView events, and handlers send answers back through ByRef arguments.
' Initialize fills the port list and hides the modem controls when they are not offered; ShowView
' then runs the form modally. One AdvancedConnectionProperties instance holds the advanced
' settings: it is copied into each device built on Connect and into and out of the saved user
' values.
Imports System.ComponentModel
Imports Basler.Communications
Imports Basler.Communications.Serial
Imports System.IO.Ports


Public Class Rs232ConnectionView
    Implements IConnectionView

#Region " Private Members "

    ''' <summary>
    ''' Set by Initialize, which turns the "*EMPTY*" marker into an empty string.
    ''' </summary>
    Private _pluginName As String = String.Empty
    ''' <summary>
    ''' Lives for the form's lifetime. OpenAdvancedProperties passes this same instance, so edits
    ''' made by the handler persist here until copied into a device or into saved settings.
    ''' </summary>
    Private _advancedProperties As New AdvancedConnectionProperties()

#End Region

#Region " Form Events "

    ''' <summary>
    ''' A failing load handler is logged with a dialog, and the form still opens.
    ''' </summary>
    Private Sub ConnectionView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            RaiseEvent ViewLoading()
        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike Load, an exception from a ViewClosing handler is not caught here.
    ''' </summary>
    Private Sub ConnectionView_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        RaiseEvent ViewClosing()
    End Sub

    Private Sub uiConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiConnect.Click

        Dim isValid As Boolean = True
        Dim isInitialized As Boolean = False

        Try
            ' Load a new device object with the current settings
            Dim curDevice As DeviceDirectory = GetDeviceInfoFromSettings(isInitialized)
            If curDevice IsNot Nothing Then
                ' This copy happens after IsValidDeviceInfo has already run inside
                ' GetDeviceInfoFromSettings, so the validator sees the device without the advanced
                ' values.
                _advancedProperties.CopyTo(curDevice)
            End If

            ' If Settings are broken then set isValid = false
            If Not isInitialized Then
                isValid = False
            Else
                ' The device is announced before the connect method, and neither event is raised
                ' when validation failed.
                RaiseEvent SetSelectedDevice(curDevice)

                If uiModem.Checked Then
                    RaiseEvent SetConnectMethod(IConnection.ConnectionMethod.SerialModem)
                Else
                    RaiseEvent SetConnectMethod(IConnection.ConnectionMethod.SerialRS232)
                End If
            End If

        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
            isValid = False
        End Try

        If isValid Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ' None keeps the modal dialog open so the user can correct the settings instead of
            ' returning a result.
            Me.DialogResult = Windows.Forms.DialogResult.None
        End If

    End Sub

    Private Sub uiCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiCancel.Click
        ' A modal form closed without a DialogResult returns Cancel from ShowDialog.
        Me.Close()
    End Sub

    Private Sub uiModem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiModem.CheckedChanged
        Try
            UpdateSerialModemConnectMode()
        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' The phone number is only editable while the modem option is checked.
    ''' </summary>
    Private Sub UpdateSerialModemConnectMode()
        If uiModem.Checked Then
            uiPhoneNumber.Enabled = True
            uiPhoneNumberLabel.Enabled = True
        Else
            uiPhoneNumber.Enabled = False
            uiPhoneNumberLabel.Enabled = False
        End If
    End Sub

    Private Sub InitConnectionMethodMode()
        ' Starts at zero, so when no handler sets it, neither case below matches and the radio
        ' buttons are left as they are.
        Dim connectMethod As IConnection.ConnectionMethod = 0
        RaiseEvent GetConnectMethod(connectMethod)

        Select Case connectMethod
            Case IConnection.ConnectionMethod.SerialRS232
                ' The option that was not reported is disabled, which locks the user to the method
                ' the handler returned.
                uiSerial.Checked = True
                uiModem.Enabled = False
            Case IConnection.ConnectionMethod.SerialModem
                uiModem.Checked = True
                uiSerial.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Builds a device from the controls and reports success through isValid. An IsValidDeviceInfo
    ''' handler may overwrite isValid; with no handler it stays True. Any exception, including a
    ''' null SelectedItem, is logged and yields Nothing with isValid False.
    ''' </summary>
    Private Function GetDeviceInfoFromSettings(ByRef isValid As Boolean) As DeviceDirectory

        Dim newDeviceInfo As New DeviceDirectory()
        isValid = True

        Try
            With newDeviceInfo
                ' Index 0 is the "N/A" entry and is kept as is, while other entries are bare
                ' numbers: selecting "3" gives ComPort "COM3". With the modem checked, Description
                ' becomes "COM3, " followed by the phone text.
                If uiComPort.SelectedIndex > 0 Then
                    .ComPort = "COM" & uiComPort.SelectedItem.ToString
                Else    ' "N/A" selected
                    .ComPort = uiComPort.SelectedItem.ToString
                End If
                .Description = .ComPort

                If uiModem.Checked Then
                    .DefaultConnectMethod = IConnection.ConnectionMethod.SerialModem
                    .PhoneNumber = uiPhoneNumber.Text
                    .Description &= ", " & .PhoneNumber
                Else
                    .DefaultConnectMethod = IConnection.ConnectionMethod.SerialRS232
                End If
            End With

            RaiseEvent IsValidDeviceInfo(newDeviceInfo, isValid)

        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
            isValid = False
            newDeviceInfo = Nothing
        End Try

        Return newDeviceInfo

    End Function

    ''' <summary>
    ''' Matches the stored text against the list items, e.g. "3". A null or unmatched name falls
    ''' back to index 0 ("N/A") when the list has items, and leaves the selection unchanged when it
    ''' is empty.
    ''' </summary>
    Private Sub Set_uiComPort_SelectedIndex(ByVal comName As String)

        ' Find and select appropriate com port from name
        Dim index As Integer = -1
        If comName IsNot Nothing Then
            index = uiComPort.Items.IndexOf(comName)
        End If
        If index > -1 Then
            uiComPort.SelectedIndex = index
        ElseIf uiComPort.Items.Count > 0 Then
            uiComPort.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Numbers are sorted as integers so that "COM3" lists before "COM10". For example, {"COM10",
    ''' "COM3", "XYZ"} becomes {10, 3, -1}, which sorts to {-1, 3, 10} and yields the items "N/A",
    ''' "3", "10".
    ''' </summary>
    Public Sub SetAvailableComPorts()

        Dim comNames() As String
        comNames = System.IO.Ports.SerialPort.GetPortNames()

        ' With no ports, the upper bound is -1 and the array is empty, so the list ends up holding
        ' only "N/A".
        Dim comNums(comNames.Length - 1) As Int32
        Dim i As Integer
        For i = 0 To comNames.Length - 1
            If comNames(i).Contains("COM") Then
                Dim comName As String
                comName = comNames(i).Replace("COM", "")

                If IsNumeric(comName) Then
                    ' The numeric string is converted implicitly to Int32.
                    comNums(i) = comName
                Else
                    comNums(i) = -1
                End If

            Else
                comNums(i) = -1
            End If
        Next

        ' Sort the list so the numbers are in order
        Array.Sort(comNums)

        ' Clearing the items drops the current selection; callers that need to keep it must
        ' restore it afterwards, as the DropDown handler does.
        uiComPort.Items.Clear()
        uiComPort.Items.Add("N/A")
        For Each comNum As Integer In comNums
            ' Entries set to -1 sort to the front, we do not want to add them
            If comNum <> -1 Then
                uiComPort.Items.Add(comNum.ToString())
            End If
        Next

    End Sub

    Private Sub uiComPort_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiComPort.DropDown

        ' Rescans the ports each time the list opens, then reselects the previous entry by its
        ' text. If that port has disappeared, the selection drops back to "N/A".
        Dim selectedItem As String = uiComPort.SelectedItem
        SetAvailableComPorts()
        Set_uiComPort_SelectedIndex(selectedItem)

    End Sub

    Private Sub uiAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiAdvanced.Click
        ' The handler receives the shared instance itself, so its changes apply to later connects
        ' and saves.
        RaiseEvent OpenAdvancedProperties(_advancedProperties)
    End Sub

#Region " IConnectionView Members "

#Region " Events "

    ''' <summary>
    ''' These events are the view's only channel to its controller. Events with ByRef parameters
    ''' expect handlers to write their answer into the argument.
    ''' </summary>
    Friend Event AddDevice(ByVal device As DeviceDirectory) Implements IConnectionView.AddDevice
    Friend Event AddDiscoveredDevice(ByVal devInfo As DeviceDirectory) Implements IConnectionView.AddDiscoveredDevice
    Friend Event AddEventToEventsList(ByVal eventItem As DeviceEventItem) Implements IConnectionView.AddEventToEventsList
    Friend Event AddEventToLog(ByVal category As SettingType, ByVal msgText As String) Implements IConnectionView.AddEventToLog
    Friend Event AddExceptionToLog(ByVal exc As Exception, ByVal showDialog As Boolean) Implements IConnectionView.AddExceptionToLog
    Friend Event DeleteSelectedDevice() Implements IConnectionView.DeleteSelectedDevice
    Friend Event EditSelectedDevice() Implements IConnectionView.EditSelectedDevice
    Friend Event GetConnectMethod(ByRef connectMethod As Basler.Communications.IConnection.ConnectionMethod) Implements IConnectionView.GetConnectMethod
    Friend Event GetConnectMethodByIndex(ByVal startIndex As Integer, ByRef item As Integer) Implements IConnectionView.GetConnectMethodByIndex
    Friend Event GetIndexOfConnectMethod(ByVal connectMethod As Integer, ByRef startIndex As Integer) Implements IConnectionView.GetIndexOfConnectMethod
    Friend Event GetDeviceCount(ByRef itemCount As Integer) Implements IConnectionView.GetDeviceCount
    Friend Event GetDeviceInfoFromSelectedItem(ByVal startIndex As Integer, ByRef device As DeviceDirectory) Implements IConnectionView.GetDeviceInfoFromSelectedItem
    Friend Event GetConnectMethodItems(ByRef items As List(Of Integer)) Implements IConnectionView.GetConnectMethodItems
    Friend Event InitListView() Implements IConnectionView.InitListView
    Friend Event IsValidDeviceInfo(ByVal deviceInfo As DeviceDirectory, ByRef isValid As Boolean) Implements IConnectionView.IsValidDeviceInfo
    Friend Event SetConnectMethod(ByVal connectMethod As Basler.Communications.IConnection.ConnectionMethod) Implements IConnectionView.SetConnectMethod
    Friend Event SetSelectedCategory(ByVal category As Basler.Communications.IConnection.ConnectionCategory) Implements IConnectionView.SetSelectedCategory
    Friend Event SetSelectedDevice(ByVal deviceInfo As DeviceDirectory) Implements IConnectionView.SetSelectedDevice
    Friend Event UpdateListViewFromDeviceDirectory(ByVal deviceDir As DeviceDirectory) Implements IConnectionView.UpdateListViewFromDeviceDirectory
    Friend Event UpdateSelectedDeviceFromListView() Implements IConnectionView.UpdateSelectedDeviceFromListView
    Friend Event ViewClosing() Implements IConnectionView.ViewClosing
    Friend Event ViewLoading() Implements IConnectionView.ViewLoading
    Friend Event OpenAdvancedProperties(ByVal deviceInfo As AdvancedConnectionProperties) Implements IConnectionView.OpenAdvancedProperties


#End Region

    ''' <summary>
    ''' connList is treated as a set of flags. The port list is filled here, which the methods that
    ''' select by index rely on.
    ''' </summary>
    Friend Sub Initialize(ByVal viewTitle As String, ByVal connectButtonText As String, ByVal connList As IConnection.ConnectionMethod, ByVal pluginName As String, ByVal connIPPort As String, Optional ByVal showAdvancedProperties As Boolean = False) Implements IConnectionView.Initialize
        Me.Text = viewTitle
        uiConnect.Text = connectButtonText
        uiAdvanced.Visible = showAdvancedProperties

        If pluginName = "*EMPTY*" Then
            _pluginName = String.Empty
        Else
            _pluginName = pluginName
        End If

        ' The modem controls stay visible only when the SerialModem bit is set in connList; e.g. a
        ' value holding just SerialRS232 hides all three.
        If (connList And IConnection.ConnectionMethod.SerialModem) <> IConnection.ConnectionMethod.SerialModem Then
            uiModem.Visible = False
            uiPhoneNumber.Visible = False
            uiPhoneNumberLabel.Visible = False
        End If

        SetAvailableComPorts()
    End Sub

    Friend Function ShowView(Optional ByVal owner As Form = Nothing) As System.Windows.Forms.DialogResult Implements IConnectionView.ShowView
        ' With owner Nothing, ShowDialog runs without an explicit owner window.
        Return Me.ShowDialog(owner)
    End Function

    Friend Sub SetViewDefaultUserValues() Implements IConnectionView.SetViewDefaultUserValues
        ' Index 0 is "N/A", which Initialize always adds, so this selects no port.
        uiComPort.SelectedIndex = 0
        uiPhoneNumber.Text = ""
    End Sub

    Friend Sub GetViewUserValues(ByVal userValues As DeviceDirectoryFormConfigSettings) Implements IConnectionView.GetViewUserValues
        ' Note, SetViewUserValues will be called to refresh the form when the form is
        ' saved.  If there are values set here which do not become the default values when
        ' read in SetViewUserValues, then they will be lost when the user "saves" the form

        Dim connectCategory As Integer = 0
        GetConnectCategoryValue(connectCategory)

        With userValues
            ' The IP fields are blanked because this view is serial only. ComPort stores the
            ' displayed text (a bare number or "N/A"), which SetViewUserValues matches back
            ' through IndexOf.
            .FormWidth = Me.Width
            .FormHeight = Me.Height
            .ConnectCategory = connectCategory
            .IPAddress = ""
            .IPPort = ""
            .ComPort = uiComPort.SelectedItem
            .PhoneNumber = uiPhoneNumber.Text
        End With

        _advancedProperties.CopyTo(userValues)
    End Sub

    Friend Sub GetConnectCategoryValue(ByRef connectCategory As Integer) Implements IConnectionView.GetConnectCategoryValue
        ' The category is fixed, whatever the controls show.
        connectCategory = IConnection.ConnectionCategory.Serial
    End Sub

    Friend Sub SetViewUserValues(ByVal userValues As DeviceDirectoryFormConfigSettings) Implements IConnectionView.SetViewUserValues
        With userValues
            ' A saved port that is no longer present falls back to "N/A".
            Set_uiComPort_SelectedIndex(.ComPort)
            uiPhoneNumber.Text = .PhoneNumber
        End With

        ' Overwrites the shared advanced settings, so the next Connect uses the loaded values.
        _advancedProperties.CopyFrom(userValues)
    End Sub

    Friend Sub SetViewConnectMethod(ByVal index As Integer) Implements IConnectionView.SetViewConnectMethod
    End Sub

    Friend Sub SetViewConnectCategory(ByVal category As IConnection.ConnectionCategory) Implements IConnectionView.SetViewConnectCategory
    End Sub

    Friend Sub UpdateViewControlStates() Implements IConnectionView.UpdateViewControlStates
    End Sub

    Friend Sub UpdateViewListView() Implements IConnectionView.UpdateViewListView
    End Sub

#End Region

End Class
