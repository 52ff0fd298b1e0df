' A dialog that shows the devices held by a DeviceLoaderController in a DevExpress tree list, lets
' the user add, edit or remove devices and pick a settings file for each, and starts a firmware
' package upload to the checked devices. The controller is created when the form is first shown
' and needs the IApplication passed through the ShowDialog overload. The tree list binds to a
' BindingList of row items rebuilt from the controller's device collection after each change.
' SetBusyState and UpdateStatus are public and move themselves onto the UI thread, so they can be
' called from upload work started by DoFirmwareUploadAsync. While busy, a timer shows the elapsed
' time from a stopwatch.
Imports System.ComponentModel
Imports System.IO
Imports Basler.IXSATRO.MainLibrary

Namespace DeviceLoader
Friend Class DeviceLoaderView

    ''' <summary>
    ''' Formats for GetElapsedTimeString; the singular hour and minute forms are picked when the
    ''' total is under two of that unit.
    ''' </summary>
    Private Const HOURS_FORMAT As String = "{0} hours"
    Private Const HOUR_FORMAT As String = "{0} hour"
    Private Const MINUTES_FORMAT As String = "{0} minutes"
    Private Const MINUTE_FORMAT As String = "{0} minute"
    Private Const SECONDS_FORMAT As String = "{0} seconds"

    ''' <summary>
    ''' Set by the ShowDialog overload and handed to the controller in the Shown handler.
    ''' </summary>
    Private _app As IApplication

    ''' <summary>
    ''' Flat row record for the tree list: ParentID 0 makes every row a root node.
    ''' SettingsFileNameAndPath keeps the full path, and SettingsFileName keeps the form shown when
    ''' the list was built.
    ''' </summary>
    Private Class DeviceInfoItem
        Public Property ID As Integer
        Public Property ParentID As Integer
        Public Property Name As String
        Public Property IPAddress As String
        Public Property Selected As Boolean
        Public Property Guid As String
        Public Property Status As String
        Public Property SettingsFileNameAndPath As String
        Public Property SettingsFileName As String
    End Class

    ''' <summary>
    ''' Data source of uiDeviceList; replaced wholesale by InitializeTreeList, while status and
    ''' settings-file changes edit items in place.
    ''' </summary>
    Private ReadOnly _deviceInfoList As New BindingList(Of DeviceInfoItem)

    ''' <summary>
    ''' Controller 
    ''' </summary>
    ''' <remarks></remarks>
    Private _controller As DeviceLoaderController
    ''' <summary>
    ''' Row under the focused node; used by Edit, Remove and the settings-file button.
    ''' </summary>
    Private _selectedDevice As DeviceInfoItem

    ''' <summary>
    ''' Exists only while busy; Timer1_Tick reads it.
    ''' </summary>
    Private _sw As Stopwatch

    Private ReadOnly log As Basler.TracerX.Logger = Basler.TracerX.Logger.GetLogger("Basler.IXSATRO.DGC-2020HD.DeviceLoaderView")

    ''' <summary>
    ''' Use this overload rather than the base ShowDialog, because the Shown handler passes _app to
    ''' the controller.
    ''' </summary>
    Public Overloads Function ShowDialog(owner As IWin32Window, app As IApplication) As DialogResult
        _app = app
        Return MyBase.ShowDialog(owner)
    End Function

    ''' <summary>
    ''' Runs on every close, including through uiClose.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        _controller.SaveSettings()
    End Sub

    ''' <summary>
    ''' The controller is built here rather than in the constructor so that _app is already set; the
    ''' list is filled before it is bound.
    ''' </summary>
    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        _controller = New DeviceLoaderController()
        _controller.Initialize(_app, Me)

        InitializeTreeList()

        uiDeviceList.DataSource = _deviceInfoList
        uiDeviceList.ExpandAll()

        uiFileName.Text = String.Empty

        ' The enum value is used directly as the combo index, and the reverse cast happens in
        ' uiFileOptions_SelectedIndexChanged, so the enum order must match the item order.
        uiFileOptions.SelectedIndex = _controller.SaveRestoreSettings
    End Sub
    Private Delegate Sub SetBusyStateDelegate(ByVal busy As Boolean)
    Public Sub SetBusyState(ByVal busy As Boolean)
        ' When called off the UI thread, Invoke re-runs this method synchronously on the UI
        ' thread, and the Return stops the body from running a second time here.
        If InvokeRequired Then
            Invoke(New SetBusyStateDelegate(AddressOf SetBusyState), New Object() {busy})
            Return
        End If

        uiClose.Enabled = Not busy
        uiAdd.Enabled = Not busy
        uiEdit.Enabled = Not busy
        uiBrowse.Enabled = Not busy
        uiUpload.Enabled = Not busy
        uiOptions.Enabled = Not busy
        uiFileOptions.Enabled = Not busy
        uiRemove.Enabled = Not busy
        uiDeviceList.OptionsBehavior.Editable = Not busy

        uiCancel.Enabled = busy

        ' Going busy restarts timing from zero; leaving busy stops the ticks and drops the
        ' stopwatch.
        If busy Then
            _sw = Stopwatch.StartNew()
            Timer1.Start()
        Else
            Timer1.Stop()

            If _sw IsNot Nothing Then
                _sw.Stop()
                _sw = Nothing
            End If
        End If
    End Sub
    Private Delegate Sub UpdateStatusDelegat(ByVal id As String, ByVal status As String)
    ''' <summary>
    ''' id is a device Guid. The matching tree cell and the backing item are both updated so they
    ''' agree, and the row is focused so the current device is visible; only the first match is
    ''' changed.
    ''' </summary>
    Public Sub UpdateStatus(id As String, status As String)
        If InvokeRequired Then
            Invoke(New UpdateStatusDelegat(AddressOf UpdateStatus), New Object() {id, status})
            Return
        End If

        For Each row As DevExpress.XtraTreeList.Nodes.TreeListNode In uiDeviceList.Nodes
            If row.GetValue(uiDeviceList.Columns("Guid")).ToString() = id Then
                row.SetValue(uiDeviceList.Columns("Status"), status)
                uiDeviceList.SetFocusedNode(row)
                Exit For
            End If
        Next row

        For Each device As DeviceInfoItem In _deviceInfoList
            If device.Guid = id Then
                device.Status = status
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' IDs are numbered from 1 on each rebuild, so they are not stable between rebuilds; Guid is
    ''' the lasting key.
    ''' </summary>
    Private Sub InitializeTreeList()
        uiDeviceList.ClearNodes()
        _deviceInfoList.Clear()

        Dim index = 0
        For Each device As DeviceInfoCollection.DeviceInfo In _controller.Devices
            index += 1

            ' Inside the initializer, .SettingsFileNameAndPath refers to the new item, so the
            ' display name is derived from the path set just above.
            _deviceInfoList.Add(New DeviceInfoItem With {
                    .ID = index,
                    .ParentID = 0,
                    .Name = device.Name,
                    .IPAddress = device.IPAddress,
                    .Selected = device.Selected,
                    .Guid = device.Guid,
                    .SettingsFileNameAndPath = device.SettingsFileName,
                    .SettingsFileName = If(_controller.ApplicationOptions.ShowFileNameOnly, Path.GetFileName(.SettingsFileNameAndPath), .SettingsFileNameAndPath)
                })
        Next device

        ' With no devices the selection is cleared so Edit, Remove and the file button have
        ' nothing to act on.
        If _controller.Devices.Count() = 0 Then
            _selectedDevice = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Components are used together with totals: 45 s gives "45 seconds", 90 s (TotalMinutes 1.5)
    ''' gives "1 minute, 30 seconds", and 125 min (TotalHours about 2.08) gives "2 hours, 5
    ''' minutes". From one hour up, seconds are dropped, and a zero remainder omits the second part.
    ''' </summary>
    Public Shared Function GetElapsedTimeString(ByVal span As System.TimeSpan) As String
        Dim text As String = String.Empty
        If (span.TotalMinutes < 1) Then
            text = String.Format(SECONDS_FORMAT, span.Seconds)
        ElseIf (span.TotalMinutes < 2) Then
            If (span.Seconds > 0) Then
                text = String.Format("{0}, {1}", String.Format(MINUTE_FORMAT, span.Minutes), String.Format(SECONDS_FORMAT, span.Seconds))

            Else
                text = String.Format(MINUTE_FORMAT, span.Minutes)
            End If
        ElseIf (span.TotalHours < 1) Then
            If (span.Seconds > 0) Then
                text = String.Format("{0}, {1}", String.Format(MINUTES_FORMAT, span.Minutes), String.Format(SECONDS_FORMAT, span.Seconds))
            Else
                text = String.Format(MINUTES_FORMAT, span.Minutes)
            End If
        ElseIf (span.TotalHours < 2) Then
            If (span.Minutes > 0) Then
                text = String.Format("{0}, {1}", String.Format(HOUR_FORMAT, span.Hours), String.Format(MINUTES_FORMAT, span.Minutes))
            Else
                text = String.Format(HOUR_FORMAT, span.Hours)
            End If

        Else
            If (span.Minutes > 0) Then
                text = String.Format("{0}, {1}", String.Format(HOURS_FORMAT, span.Hours), String.Format(MINUTES_FORMAT, span.Minutes))
            Else
                text = String.Format(HOURS_FORMAT, span.Hours)
            End If
        End If
        Return text
    End Function

    ''' <summary>
    ''' Clears results of a previous upload in both the nodes and the items; focus ends on the last
    ''' row.
    ''' </summary>
    Private Sub ResetDeviceStatus()
        For Each row As DevExpress.XtraTreeList.Nodes.TreeListNode In uiDeviceList.Nodes
            row.SetValue(uiDeviceList.Columns("Status"), String.Empty)
            uiDeviceList.SetFocusedNode(row)
        Next row

        For Each device As DeviceInfoItem In _deviceInfoList
            device.Status = String.Empty
        Next

    End Sub

    ''' <summary>
    ''' After GetSettingsFileNameAndPath returns, cancelled decides whether anything changes. The
    ''' new path is stored on the row and sent to the controller as a DeviceInfo carrying the same
    ''' Guid, and a refresh redraws the file column.
    ''' </summary>
    Private Sub SettingsFilenameEdit1_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles SettingsFilenameEdit1.ButtonClick
        Dim cancelled As Boolean
        Dim defaultPath As String = String.Empty

        ' The browse starts in the folder of the current file, or with an empty default when none
        ' is set.
        If Not String.IsNullOrWhiteSpace(_selectedDevice.SettingsFileNameAndPath) Then
            defaultPath = Path.GetDirectoryName(_selectedDevice.SettingsFileNameAndPath)
        End If

        Dim settingsfile As String = DeviceLoaderController.GetSettingsFileNameAndPath(cancelled, defaultPath)
        If cancelled = False Then
            _selectedDevice.SettingsFileNameAndPath = settingsfile
            _controller.Devices.Update(New DeviceInfoCollection.DeviceInfo() With {
                                        .Guid = _selectedDevice.Guid,
                                        .IPAddress = _selectedDevice.IPAddress,
                                        .Name = _selectedDevice.Name,
                                        .Selected = _selectedDevice.Selected,
                                        .SettingsFileName = settingsfile
                                        })
            uiDeviceList.RefreshDataSource()

        End If

    End Sub

    ''' <summary>
    ''' A confirmed device is added to the controller, and the whole list is then rebuilt from it.
    ''' </summary>
    Private Sub uiAdd_Click(sender As Object, e As EventArgs) Handles uiAdd.Click
        Using apdlg As New AddDeviceDialog()
            If apdlg.ShowDialog(Me) = DialogResult.OK Then
                _controller.Devices.Add(apdlg.Device)
                InitializeTreeList()
            End If
        End Using
    End Sub

    Private Sub uiBrowse_Click(sender As Object, e As EventArgs) Handles uiBrowse.Click
        uiFileName.Text = _controller.GetPackageNameAndPath()
        ' Upload is offered only when a non-blank package path was returned.
        uiUpload.Enabled = Not String.IsNullOrWhiteSpace(uiFileName.Text)
    End Sub

    Private Sub uiCancel_Click(sender As Object, e As EventArgs) Handles uiCancel.Click
        ' Only raises the controller flag; the button is disabled so the request is not repeated.
        _controller.CancelPending = True
        uiCancel.Enabled = False
    End Sub

    Private Sub uiClose_Click(sender As Object, e As EventArgs) Handles uiClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The dialog edits only name and IP address, so Guid, Selected and the full settings path are
    ''' copied back before Update, keeping the same device identity.
    ''' </summary>
    Private Sub uiEdit_Click(sender As Object, e As EventArgs) Handles uiEdit.Click
        If _selectedDevice IsNot Nothing Then
            Using apdlg As New AddDeviceDialog()
                Dim device As New DeviceInfoCollection.DeviceInfo With {
                                        .Name = _selectedDevice.Name,
                                        .IPAddress = _selectedDevice.IPAddress
                                       }
                If apdlg.ShowDialog(Me, device) = DialogResult.OK Then
                    apdlg.Device.Guid = _selectedDevice.Guid
                    apdlg.Device.Selected = _selectedDevice.Selected
                    apdlg.Device.SettingsFileName = _selectedDevice.SettingsFileNameAndPath
                    _controller.Devices.Update(apdlg.Device)
                    InitializeTreeList()
                End If
            End Using
        End If


    End Sub

    ''' <summary>
    ''' The file column text is chosen at draw time from the current ShowFileNameOnly, so an option
    ''' change shows after RefreshDataSource without a rebuild. The cell is white when uiFileOptions
    ''' is at index 1 and light gray otherwise.
    ''' </summary>
    Private Sub uiDeviceList_CustomDrawNodeCell(sender As Object, e As DevExpress.XtraTreeList.CustomDrawNodeCellEventArgs) Handles uiDeviceList.CustomDrawNodeCell
        Dim device As DeviceInfoItem = uiDeviceList.GetDataRecordByNode(e.Node)
        If device IsNot Nothing Then
            If e.Column.Name = "colSettingsFileName" Then
                If _controller.ApplicationOptions.ShowFileNameOnly Then
                    e.CellText = Path.GetFileName(device.SettingsFileNameAndPath)
                Else
                    e.CellText = device.SettingsFileNameAndPath

                End If

                If uiFileOptions.SelectedIndex = 1 Then
                    e.Appearance.BackColor = Color.White
                Else
                    e.Appearance.BackColor = Color.LightGray
                End If
            End If
        End If
    End Sub

    Private Sub uiDeviceList_FocusedNodeChanged(sender As Object, e As DevExpress.XtraTreeList.FocusedNodeChangedEventArgs) Handles uiDeviceList.FocusedNodeChanged
        Dim device As DeviceInfoItem = uiDeviceList.GetDataRecordByNode(e.Node)
        ' A node with no record leaves the previous selection in place.
        If device IsNot Nothing Then
            _selectedDevice = device
        End If
    End Sub

    Private Sub uiFileOptions_SelectedIndexChanged(sender As Object, e As EventArgs) Handles uiFileOptions.SelectedIndexChanged
        _controller.SaveRestoreSettings = CType(uiFileOptions.SelectedIndex, DeviceLoaderController.SaveRestoreSettingsOptions)
        ' Refresh redraws the file column with the colour for the new option.
        uiDeviceList.RefreshDataSource()
    End Sub

    Private Sub uiOptions_Click(sender As Object, e As EventArgs) Handles uiOptions.Click
        _controller.ShowOptions()
        ' Refresh lets a changed ShowFileNameOnly appear in the file column.
        uiDeviceList.RefreshDataSource()
    End Sub

    ''' <summary>
    ''' Collects the checked rows and starts the upload without waiting, so this handler and its log
    ''' scope end while the upload may still run.
    ''' </summary>
    Private Sub uiUpload_Click(sender As Object, e As EventArgs) Handles uiUpload.Click
        Using log.InfoCall()

            If String.IsNullOrWhiteSpace(uiFileName.Text) Then
                Return
            End If

            _controller.CancelPending = False
            uiCancel.Enabled = True
            uiElapsedTime.Text = "Elapsed Time:"

            ResetDeviceStatus()

            Dim devicesToUpgrade As New List(Of DeviceInfoCollection.DeviceInfo)
            For Each row As DevExpress.XtraTreeList.Nodes.TreeListNode In uiDeviceList.Nodes
                ' The check state is read from the node cell as text ("True" or "False") and
                ' converted with CBool.
                If CBool(row.GetValue(uiDeviceList.Columns("Selected")).ToString()) Then
                    Dim id As String = row.GetValue(uiDeviceList.Columns("Guid")).ToString()
                    ' The full settings path comes from the backing item found by Guid, because
                    ' the node only holds the displayed form.
                    Dim device As DeviceInfoItem = (From item In _deviceInfoList Where item.Guid = id Select item).FirstOrDefault()

                    log.InfoFormat("Device {0} at {1} selected", device.Name, device.IPAddress)

                    devicesToUpgrade.Add(New DeviceInfoCollection.DeviceInfo() With {
                                            .Guid = device.Guid,
                                            .IPAddress = device.IPAddress,
                                            .Name = device.Name,
                                            .Selected = device.Selected,
                                            .SettingsFileName = device.SettingsFileNameAndPath
                                            })
                End If
            Next row
            _controller.DoFirmwareUploadAsync(devicesToUpgrade, uiFileName.Text)
        End Using

    End Sub

    Private Sub uiRemove_Click(sender As Object, e As EventArgs) Handles uiRemove.Click
        If _selectedDevice IsNot Nothing Then
            ' Removal is by Guid, followed by a full rebuild of the list.
            _controller.Devices.Remove(_selectedDevice.Guid)
            InitializeTreeList()
        End If

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Timer1 is started only after SetBusyState(True) assigns _sw, e.g. "Elapsed Time: 1
        ' minute, 5 seconds".
        uiElapsedTime.Text = $"Elapsed Time: {GetElapsedTimeString(_sw.Elapsed)}"
    End Sub
End Class
End Namespace
