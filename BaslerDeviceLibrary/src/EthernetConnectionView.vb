''' <summary>
''' This view raises events for all data work, and the controller attached to those events answers
''' them. The form itself keeps only the port, the plugin name and the advanced properties.
''' </summary>
Public Class EthernetConnectionView
    Implements IConnectionView

#Region " Member variables "

    ''' <summary>
    ''' The connetion String
    ''' </summary>
    ''' <remarks></remarks>
    Private _conn_IPPort As String = String.Empty
    Private _pluginName As String = String.Empty

    ''' <summary>
    ''' The discovery controller
    ''' </summary>
    ''' <remarks></remarks>
    Private WithEvents _discoController As DiscoveryController

    ''' <summary>
    ''' Advanced connection properties object instance.
    ''' </summary>
    ''' <remarks></remarks>
    Private _advancedProperties As New AdvancedConnectionProperties

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Initializes a New instance of the <see cref="EthernetConnectionView" /> class.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region " IConnectionView implementation "

    ''' <summary>
    ''' Add event to events list.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event AddEventToEventsList As IConnectionView.AddEventToEventsListEventHandler Implements IConnectionView.AddEventToEventsList

    ''' <summary>
    ''' Add event to log.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event AddEventToLog As IConnectionView.AddEventToLogEventHandler Implements IConnectionView.AddEventToLog

    ''' <summary>
    ''' Add exception to log.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event AddExceptionToLog As IConnectionView.AddExceptionToLogEventHandler Implements IConnectionView.AddExceptionToLog

    ''' <summary>
    ''' Init ListView control.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event InitListView As IConnectionView.InitListViewEventHandler Implements IConnectionView.InitListView

    ''' <summary>
    ''' View is loading.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event ViewLoading As IConnectionView.ViewLoadingEventHandler Implements IConnectionView.ViewLoading

    ''' <summary>
    ''' View is closing.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event ViewClosing As IConnectionView.ViewClosingEventHandler Implements IConnectionView.ViewClosing

    ''' <summary>
    ''' Set selected device.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event SetSelectedDevice As IConnectionView.SetSelectedDeviceEventHandler Implements IConnectionView.SetSelectedDevice

    ''' <summary>
    ''' Set default connect method.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event SetConnectMethod As IConnectionView.SetConnectMethodEventHandler Implements IConnectionView.SetConnectMethod

    ''' <summary>
    ''' Set selected category.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event SetSelectedCategory As IConnectionView.SetSelectedCategoryEventHandler Implements IConnectionView.SetSelectedCategory

    ''' <summary>
    ''' Update selected device from ListView.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event UpdateSelectedDeviceFromListView As IConnectionView.UpdateSelectedDeviceFromListViewEventHandler Implements IConnectionView.UpdateSelectedDeviceFromListView

    ''' <summary>
    ''' Update ListView from device directory.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event UpdateListViewFromDeviceDirectory As IConnectionView.UpdateListViewFromDeviceDirectoryEventHandler Implements IConnectionView.UpdateListViewFromDeviceDirectory

    ''' <summary>
    ''' Add device.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event AddDevice As IConnectionView.AddDeviceEventHandler Implements IConnectionView.AddDevice

    ''' <summary>
    ''' Edit selected device.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event EditSelectedDevice As IConnectionView.EditSelectedDeviceEventHandler Implements IConnectionView.EditSelectedDevice

    ''' <summary>
    ''' Delete selected device.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event DeleteSelectedDevice As IConnectionView.DeleteSelectedDeviceEventHandler Implements IConnectionView.DeleteSelectedDevice

    ''' <summary>
    ''' Add discovered device.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event AddDiscoveredDevice As IConnectionView.AddDiscoveredDeviceEventHandler Implements IConnectionView.AddDiscoveredDevice

    ''' <summary>
    ''' Get device count.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event GetDeviceCount As IConnectionView.GetDeviceCountEventHandler Implements IConnectionView.GetDeviceCount

    ''' <summary>
    ''' Get connect method.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event GetConnectMethod As IConnectionView.GetConnectMethodEventHandler Implements IConnectionView.GetConnectMethod

    ''' <summary>
    ''' Get connect method by index.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event GetConnectMethodByIndex As IConnectionView.GetConnectMethodByIndexEventHandler Implements IConnectionView.GetConnectMethodByIndex

    ''' <summary>
    ''' Get index of specified connect method.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event GetIndexOfConnectMethod As IConnectionView.GetIndexOfConnectMethodEventHandler Implements IConnectionView.GetIndexOfConnectMethod

    ''' <summary>
    ''' Get device info from device.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event GetDeviceInfoFromSelectedItem As IConnectionView.GetDeviceInfoFromSelectedItemEventHandler Implements IConnectionView.GetDeviceInfoFromSelectedItem

    ''' <summary>
    ''' Get connect method items.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event GetConnectMethodItems As IConnectionView.GetConnectMethodItemsEventHandler Implements IConnectionView.GetConnectMethodItems

    ''' <summary>
    ''' Is device info valid.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event IsValidDeviceInfo As IConnectionView.IsValidDeviceInfoEventHandler Implements IConnectionView.IsValidDeviceInfo

    ''' <summary>
    ''' Open the advanced connection properties.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event OpenAdvancedProperties As IConnectionView.OpenAdvancedPropertiesEventHandler Implements IConnectionView.OpenAdvancedProperties

    ''' <summary>
    ''' Initialize the view's title, button text and view type (edit/view mode).
    ''' </summary>
    ''' <param name="viewTitle">Indicates to the controller what the view's title is</param>
    ''' <param name="connectButtonText">Indicates to the controller the text displayed on the 'Connect' button</param>
    ''' <param name="connList">The connection methods supported by the device.</param>
    ''' <param name="pluginName">The name of the plugin channel. Will be *EMPTY* if there is no plugin channel.</param>
    ''' <param name="connIPPort"></param>
    ''' <remarks></remarks>
    Friend Overloads Sub Initialize(ByVal viewTitle As String, ByVal connectButtonText As String, _
                                    ByVal connList As Basler.Communications.IConnection.ConnectionMethod, ByVal pluginName As String, ByVal connIPPort As String, Optional ByVal showAdvancedProperties As Boolean = False) _
                                    Implements IConnectionView.Initialize
        Me.Text = viewTitle
        uiConnect.Text = connectButtonText
        ' The port is not entered in this form. It is copied into every direct device, discovery
        ' run and saved setting.
        _conn_IPPort = connIPPort
        ' The Advanced button is hidden unless the caller asks for it. _advancedProperties is
        ' still saved, restored and copied to the device either way.
        uiAdvanced.Visible = showAdvancedProperties

        ' "*EMPTY*" is the marker for "no plugin channel". It is stored as an empty string, and
        ' that value is passed to the discovery controller.
        If pluginName = "*EMPTY*" Then
            _pluginName = String.Empty
        Else
            _pluginName = pluginName
        End If

    End Sub

    ''' <summary>
    ''' Show the view with specified owner.
    ''' </summary>
    ''' <param name="owner"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Overloads Function ShowView(Optional ByVal owner As Form = Nothing) As DialogResult Implements IConnectionView.ShowView
        ' The view is modal. An owner of Nothing is accepted, and the result is whatever
        ' DialogResult the buttons or discovery set.
        Return Me.ShowDialog(owner)
    End Function

    ''' <summary>
    ''' Set View default user values to help the use based on previous entries.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Overloads Sub SetViewDefaultUserValues() Implements IConnectionView.SetViewDefaultUserValues
        ' All four boxes are cleared together, so GetDeviceInfoFromSettings sees an empty address
        ' until the user fills every segment.
        uiIPAddress1.Text = ""
        uiIPAddress2.Text = ""
        uiIPAddress3.Text = ""
        uiIPAddress4.Text = ""
    End Sub

    ''' <summary>
    ''' Set View connect method.
    ''' </summary>
    ''' <param name="index"></param>
    ''' <remarks></remarks>
    Friend Overloads Sub SetViewConnectMethod(ByVal index As Integer) Implements IConnectionView.SetViewConnectMethod
        ' Setting SelectedIndex on an empty ComboBox throws for any index other than -1, so the
        ' call is skipped until items exist.
        If (uiConnectMethod.Items.Count > 0) Then     ' BP-65
            uiConnectMethod.SelectedIndex = index
        End If
    End Sub

    ''' <summary>
    ''' Set view device connect category (direct vs. directory).
    ''' </summary>
    ''' <param name="category"></param>
    ''' <remarks></remarks>
    Friend Overloads Sub SetViewConnectCategory(ByVal category As Basler.Communications.IConnection.ConnectionCategory) Implements IConnectionView.SetViewConnectCategory

        ' Every category other than Direct selects the directory button.
        Select Case category
            Case Basler.Communications.IConnection.ConnectionCategory.Direct

                uiEthernetDirect.Checked = True

            Case Else

                uiAllowUserToSelectFromDirectory.Checked = True

        End Select

    End Sub

    ''' <summary>
    ''' Get user selected variables from view.
    ''' </summary>
    ''' <param name="userValues"></param>
    ''' <remarks></remarks>
    Friend Overloads Sub GetViewUserValues(ByVal userValues As DeviceDirectoryFormConfigSettings) Implements IConnectionView.GetViewUserValues

        Dim directIndexValue As Integer = 0

        ' The category is returned through the ByRef argument and stored as an Integer in the
        ' settings.
        Me.GetConnectCategoryValue(directIndexValue)

        With userValues
            .FormWidth = Me.Width
            .FormHeight = Me.Height
            .ConnectCategory = directIndexValue
            ' Each segment is trimmed before joining. Restoring goes through SetViewIPAddress,
            ' which needs exactly four dot-separated parts.
            .IPAddress = BaseConnectionController.GetIPAddress(uiIPAddress1.Text.Trim, uiIPAddress2.Text.Trim, uiIPAddress3.Text.Trim, uiIPAddress4.Text.Trim)
            .IPPort = _conn_IPPort
        End With

        'Save advanced connection properties...
        _advancedProperties.CopyTo(userValues)

    End Sub

    ''' <summary>
    ''' Set User selected variables from view.
    ''' </summary>
    ''' <param name="userValues"></param>
    ''' <remarks></remarks>
    Friend Overloads Sub SetViewUserValues(ByVal userValues As DeviceDirectoryFormConfigSettings) Implements IConnectionView.SetViewUserValues
        With userValues
            ' Size is restored before the address. The connect category is not restored here;
            ' callers set it through SetViewConnectCategory.
            Me.Width = .FormWidth
            Me.Height = .FormHeight
            SetViewIPAddress(.IPAddress)
        End With

        'Restore advanced connection properties...
        _advancedProperties.CopyFrom(userValues)

    End Sub

    ''' <summary>
    ''' Set view IP address.
    ''' </summary>
    ''' <param name="address"></param>
    ''' <remarks></remarks>
    Friend Sub SetViewIPAddress(ByVal address As String)
        ' UI uses 4 separate textboxes for IP segments
        ' persistent layer uses address as one string separated by dots
        ' need to take apart here.
        Dim separator As Char = "."c
        Dim sep(0) As Char
        sep(0) = separator
        Dim segs() As String = address.Split(sep)
        If segs.Length = 4 Then
            uiIPAddress1.Text = segs(0)
            uiIPAddress2.Text = segs(1)
            uiIPAddress3.Text = segs(2)
            uiIPAddress4.Text = segs(3)
        End If
    End Sub

    ''' <summary>
    ''' Update View control states.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Overloads Sub UpdateViewControlStates() Implements IConnectionView.UpdateViewControlStates
        UpdateOtherControlStates()
    End Sub

    ''' <summary>
    ''' Update View list view.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Overloads Sub UpdateViewListView() Implements IConnectionView.UpdateViewListView
        RaiseEvent UpdateListViewFromDeviceDirectory(uiDeviceDirectory)
    End Sub

    ''' <summary>
    ''' Get value of connect category.
    ''' </summary>
    ''' <param name="connectCategory"></param>
    ''' <remarks></remarks>
    Friend Overloads Sub GetConnectCategoryValue(ByRef connectCategory As Integer) Implements IConnectionView.GetConnectCategoryValue

        ' If both radio buttons are unchecked, the category falls back to DirectoryPrivate, the
        ' same value as the directory choice.
        If uiAllowUserToSelectFromDirectory.Checked Then
            connectCategory = Basler.Communications.IConnection.ConnectionCategory.DirectoryPrivate
        Else
            If uiEthernetDirect.Checked Then
                connectCategory = Basler.Communications.IConnection.ConnectionCategory.Direct
            Else
                connectCategory = Basler.Communications.IConnection.ConnectionCategory.DirectoryPrivate
            End If
        End If

    End Sub

#End Region

#Region " ConnectionView Implementation "

    Public Sub SetAvailableComPorts()

    End Sub

    ''' <summary>
    ''' Add discovered device event handler.
    ''' </summary>
    ''' <param name="model"></param>
    ''' <param name="ipAddress"></param>
    ''' <param name="port"></param>
    ''' <param name="deviceID"></param>
    ''' <remarks></remarks>
    Private Sub AddDiscoveredDevice_Handler(ByVal model As String, ByVal ipAddress As String, ByVal port As String, ByVal deviceID As String) Handles _discoController.AddDiscoveredDevice
        RaiseEvent AddDiscoveredDevice(model, ipAddress, port, deviceID)
    End Sub

#End Region

#Region " Form/View event handlers "

    ''' <summary>
    ''' Power up device directory form.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub View_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ' The combo box is filled before ViewLoading is raised. That way, an index set during
            ' loading is not skipped by the empty-list check in SetViewConnectMethod.
            InitConnectMethodControl()
            RaiseEvent InitListView(uiDeviceDirectory)

            RaiseEvent ViewLoading()

            UpdateOtherControlStates()
        Catch ex As Exception
            ' Load errors are only logged. The form still opens, possibly with an empty list or
            ' combo box.
            RaiseEvent AddExceptionToLog(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' The form is closing.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub View_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        RaiseEvent ViewClosing()
    End Sub

    ''' <summary>
    ''' Allow the user to select the device from the netmgr database.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub uiAllowUserToSelectFromDirectory_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uiAllowUserToSelectFromDirectory.CheckedChanged
        Try

            ' This is raised on every CheckedChanged, whether this button was checked or
            ' unchecked, because toggling one radio button also changes the other.
            RaiseEvent SetSelectedCategory(Basler.Communications.IConnection.ConnectionCategory.DirectoryPrivate)

            If Not uiAllowUserToSelectFromDirectory.Checked Then
                uiDeviceDirectoryGroup.Enabled = False
                uiConnectMethodLabel.Visible = False
                uiConnectMethod.Visible = False
            Else
                uiDeviceDirectoryGroup.Enabled = True
                uiConnectMethodLabel.Visible = True
                uiConnectMethod.Visible = True

                ' Re-entering directory mode re-sends the current list selection, so the
                ' controller's selected device matches the list again.
                RaiseEvent UpdateSelectedDeviceFromListView(uiDeviceDirectory)

            End If

            UpdateOtherControlStates()

        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)

        End Try

    End Sub

    ''' <summary>
    ''' Add device to listview.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub uiAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiAdd.Click
        RaiseEvent AddDevice(uiDeviceDirectory)
    End Sub

    ''' <summary>
    ''' Edit selected device.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub uiEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiEdit.Click
        RaiseEvent EditSelectedDevice(uiDeviceDirectory)
    End Sub

    ''' <summary>
    ''' Delete selected device.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub uiDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiDelete.Click
        RaiseEvent DeleteSelectedDevice(uiDeviceDirectory)
    End Sub

    ''' <summary>
    ''' Close view.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub uiCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiCancel.Click
        'Cancel event handles the closing.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Enable IP Address selection controls.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub uiEthernetDirect_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uiEthernetDirect.CheckedChanged
        Try

            RaiseEvent SetSelectedCategory(Basler.Communications.IConnection.ConnectionCategory.Direct)

            If uiEthernetDirect.Checked Then

                Dim indexValue As Integer = 0

                uiIPAddressGroup.Enabled = True

                RaiseEvent GetIndexOfConnectMethod(indexValue, Basler.Communications.IConnection.ConnectionMethod.Direct)
                ' Switching to direct mode always forces the combo box to the Direct method's
                ' index, even if the user picked another method while in directory mode.
                uiConnectMethod.SelectedIndex = indexValue

            Else
                uiIPAddressGroup.Enabled = False
            End If

        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)

        End Try
    End Sub

    ''' <summary>
    ''' Update selected handler from listview.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub uiDeviceDirectory_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uiDeviceDirectory.SelectedIndexChanged
        RaiseEvent UpdateSelectedDeviceFromListView(uiDeviceDirectory)
    End Sub

    ''' <summary>
    ''' Close form and connect to device...
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub uiConnect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiConnect.Click
        Dim dr As Boolean = True
        Dim isValid As Boolean = False

        Try
            Dim rspDevice As DeviceDirectory = GetDeviceInfoFromSettings(isValid)

            ' The advanced properties are copied onto the result before the validity check, so the
            ' device handed to the controller carries them. GetDeviceInfoFromSettings returns
            ' Nothing when it catches an exception.
            _advancedProperties.CopyTo(rspDevice)

            If Not isValid Then
                dr = False : GoTo ExitBlock
            End If

            'raise event so connection controller picks it up
            RaiseEvent SetSelectedDevice(rspDevice)
            ' GetDeviceInfoFromSettings moved the combo box to Direct in direct mode; in directory
            ' mode it holds the method the user picked.
            Dim connectMethod As Basler.Communications.IConnection.ConnectionMethod = 0
            RaiseEvent GetConnectMethodByIndex(connectMethod, uiConnectMethod.SelectedIndex)
            RaiseEvent SetConnectMethod(connectMethod)

        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
            dr = False
        End Try

ExitBlock:
        If dr Then
            ' On a modal dialog, setting DialogResult is enough to end ShowDialog with OK. The
            ' Close call that follows adds nothing to the returned result.
            Me.DialogResult = DialogResult.OK

            Me.Close()
        Else
            ' DialogResult.None keeps the modal dialog open, so an invalid entry leaves the user
            ' on the form. uiConnect sets no DialogResult of its own in the designer, so only
            ' these lines decide whether the form closes.
            Me.DialogResult = DialogResult.None
        End If

    End Sub

    ''' <summary>
    ''' Start up the ethernet discovery tool form.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub uiEthernetDiscovery_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiEthernetDiscovery.Click
        Try
            _discoController = New DiscoveryController
            Me.Cursor = Cursors.WaitCursor
            ' The wait cursor covers only initialization. If Initialize throws, the cursor is
            ' reset after the Try block instead.
            _discoController.Initialize(False, _conn_IPPort, _pluginName, _advancedProperties)
            Me.Cursor = Cursors.Default
            Dim result As DialogResult = _discoController.View.ShowDialog(Me)

            Select Case result
                Case DialogResult.OK
                    SetViewIPAddress(_discoController.SelectedDevice.IPAddress)
                    RaiseEvent SetSelectedDevice(_discoController.SelectedDevice)
                    ' This dialog is modal, so setting DialogResult here ends it with OK as soon
                    ' as discovery returns OK. The discovered device is then the selection, and
                    ' only SetSelectedDevice is raised here.
                    Me.DialogResult = DialogResult.OK
            End Select

        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)

        Finally
            ' The field is declared WithEvents, so setting it to Nothing also detaches
            ' AddDiscoveredDevice_Handler, and a discarded controller can no longer raise devices
            ' into this view. A new controller is created on every click.
            _discoController = Nothing
        End Try

        ' This also covers an exception thrown between setting and clearing the wait cursor above.
        Me.Cursor = Cursors.Default

    End Sub

#End Region

#Region " Private methods "

    ''' <summary>
    ''' Update Other Control States.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateOtherControlStates()
        ' In direct mode the directory cannot be changed, so Add, Edit and Delete are off and
        ' Connect is always available. The address is checked only when Connect is clicked.
        If Not uiAllowUserToSelectFromDirectory.Checked Then
            uiConnect.Enabled = True
            uiAdd.Enabled = False
            uiEdit.Enabled = False
            uiDelete.Enabled = False
        Else
            If (uiDeviceDirectory.Items.Count > 0) Then
                ' Selecting an item raises the ListView's SelectedIndexChanged, which pushes the
                ' selection to the controller. Every call here resets the selection to the first
                ' entry.
                uiDeviceDirectory.Items(0).Selected = True
            End If
            'check if we have any devices in our listview
            Dim devCount As Integer = 0
            ' The buttons follow the controller's device count, not uiDeviceDirectory.Items.Count.
            ' The count starts at 0, so with no handler attached, Connect, Edit and Delete stay
            ' disabled.
            RaiseEvent GetDeviceCount(devCount)
            If devCount > 0 Then
                uiConnect.Enabled = True
                uiAdd.Enabled = True
                uiEdit.Enabled = True
                uiDelete.Enabled = True
            Else
                uiConnect.Enabled = False
                uiAdd.Enabled = True
                uiEdit.Enabled = False
                uiDelete.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Initialize the connect method control.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitConnectMethodControl()
        uiConnectMethod.Items.Clear()

        Dim connMethods As String() = Nothing
        RaiseEvent GetConnectMethodItems(connMethods)
        ' If no handler assigns connMethods, it stays Nothing and AddRange throws. In View_Load
        ' that lands in the Catch, so ViewLoading and the control-state update are skipped.
        uiConnectMethod.Items.AddRange(connMethods)

    End Sub

    ''' <summary>
    ''' Initialize the connect method
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitConnectionMethodMode()
        uiConnectMethod.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Get information from settings for use by the controller.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetDeviceInfoFromSettings(ByRef isValid As Boolean) As DeviceDirectory
        Dim rspInfo As New DeviceDirectory


        ' When neither radio button is checked, rspInfo stays a bare new DeviceDirectory and its
        ' validity is left entirely to IsValidDeviceInfo.
        isValid = True
        Try
            With rspInfo
                'get device from listview
                If uiAllowUserToSelectFromDirectory.Checked Then
                    RaiseEvent GetDeviceInfoFromSelectedItem(uiDeviceDirectory, rspInfo)

                ElseIf uiEthernetDirect.Checked Then
                    .DefaultConnectMethod = Basler.Communications.IConnection.ConnectionMethod.Direct    ' vs. : Interface
                    If (uiIPAddress1.Text = "") Or (uiIPAddress2.Text = "") Or (uiIPAddress3.Text = "") Or (uiIPAddress4.Text = "") Then
                        .IPAddress = "" ' nothing
                    Else
                        .IPAddress = String.Format("{0}.{1}.{2}.{3}", uiIPAddress1.Text, uiIPAddress2.Text, uiIPAddress3.Text, uiIPAddress4.Text)
                    End If
                    .IPPort = _conn_IPPort
                    .Description = .IPAddress

                    'Select the correct device in the connect method ComboBox.

                    Dim connIndexValue As Integer = 0

                    RaiseEvent GetIndexOfConnectMethod(connIndexValue, .DefaultConnectMethod)
                    ' Unlike SetViewConnectMethod, this has no empty-list check. An out-of-range
                    ' index throws into the Catch below, which returns Nothing with isValid False.
                    uiConnectMethod.SelectedIndex = connIndexValue
                End If
            End With
            ' Handlers may only lower isValid. If no handler is attached, it stays True from the
            ' start of this function.
            RaiseEvent IsValidDeviceInfo(rspInfo, isValid)

        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
            isValid = False
            rspInfo = Nothing
        End Try

        'Return the created device
        Return rspInfo

    End Function

    ''' <summary>
    ''' Open the Advanced Connection Properties page.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub uiAdvanced_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiAdvanced.Click

        'Initialize controls using the advanced parameter object owned by this class.
        RaiseEvent OpenAdvancedProperties(_advancedProperties)

    End Sub

#End Region

End Class
