' Runs a modal dialog that picks a left and a right settings source and then opens a comparison of
' the two. Each side can come from a file on disk, from the settings already in memory, or from a
' unit read over a temporary connection. The view's radio-button and click handlers call the
' public methods here. These methods put the chosen file path or unit description in that side's
' source box, and for a unit they also store the device and connection method in fields. On
' compare, GetSettingsFile turns each side's flags and source into SettingsFileData, and both
' results go to a SettingsCompareController. Unit reads use the service manager's connected and
' destroyed events, which set two shared flags that TempConnect polls.
Imports System.Windows.Forms
Imports Basler.TracerX
Imports Basler.IXSATRO.DataLibrary
Imports Basler.Utilities
Imports Basler.DeviceLibrary
Imports Basler.IXSATRO.Communications

Public Class SettingsCompareSetupController
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.MainLibrary.SettingsCompareSetupController")

    Private _view As SettingsCompareSetupView
    Private _app As IApplication
    ''' <summary>
    ''' Device picked for the left side; starts as an empty DeviceDirectory and is replaced only
    ''' when the unit selector returns a device.
    ''' </summary>
    Private _leftSelectedDevice As New DeviceDirectory
    Private _rightSelectedDevice As New DeviceDirectory
    ''' <summary>
    ''' Connection method that the selector reported for the left unit; it is used together with
    ''' _leftSelectedDevice when reading that unit.
    ''' </summary>
    Private _leftConnectionMethod As IConnection.ConnectionMethod
    Private _rightConnectionMethod As IConnection.ConnectionMethod

    ''' <summary>
    ''' Set by the DeviceConnected handler and polled by TempConnect's wait loop; TempConnect clears
    ''' it again after closing the connection.
    ''' </summary>
    Private _connectedToDevice As Boolean = False
    ''' <summary>
    ''' Set by the ConnectionDestroyed handler; TempConnect clears it before each attempt so an
    ''' earlier teardown cannot end the next wait early.
    ''' </summary>
    Private _connectionDestroyed As Boolean = False

    ''' <summary>
    ''' Holds a reference only while TempConnect runs, so the handlers below react only to the
    ''' temporary connection; TempConnect sets it back to Nothing in its Finally block.
    ''' </summary>
    Private WithEvents _serviceManager As IServiceManager


#Region "Public Methods"

    ''' <summary>
    ''' Builds the view, wires it to this controller and defaults both sides to memory before
    ''' showing it modally, so this call returns only once the dialog has closed.
    ''' </summary>
    Public Sub Initialize(ByVal app As IApplication)
        _app = app
        _view = New SettingsCompareSetupView()
        _view.Initialize(Me)
        _view.uiRightFromMemory.Checked = True
        _view.uiLeftFromMemory.Checked = True
        _view.ShowDialog()
    End Sub

    ''' <summary>
    ''' Each radio button selects one mode. Disk clears the source and enables Open. Memory shows a
    ''' fixed label and disables both buttons. Unit clears the source and enables unit selection.
    ''' Clearing matters because GetSettingsFile treats a blank source as nothing chosen.
    ''' </summary>
    Public Sub uiLeftSettingsSource_CheckedChanged()
        If _view.uiLeftFromDisk.Checked Then
            _view.uiLeftSource.Text = ""
            _view.uiLeftOpen.Enabled = True
            _view.uiLeftSelectUnit.Enabled = False
        ElseIf _view.uiLeftFromMemory.Checked Then
            _view.uiLeftSource.Text = ml_string(588, "Settings in Memory")
            _view.uiLeftOpen.Enabled = False
            _view.uiLeftSelectUnit.Enabled = False
        ElseIf _view.uiLeftFromUnit.Checked Then
            _view.uiLeftSource.Text = ""
            _view.uiLeftOpen.Enabled = False
            _view.uiLeftSelectUnit.Enabled = True
        End If
    End Sub

    Public Sub uiLeftOpen_Click()
        _view.uiLeftSource.Text = OpenSettingsFile()
    End Sub

    ''' <summary>
    ''' Runs the connection selector against the application's connection list and available
    ''' devices, using a new CommSettings built from the application's settings with advanced
    ''' connect properties off. A Nothing result keeps the earlier selection, and any exception is
    ''' only logged.
    ''' </summary>
    Public Sub uiLeftSelectUnit_Click()
        Try
            Dim newSelector = New NewConnectionSelector(_app.ProgramData.DeviceName)
            Dim selectedConnect = newSelector.GetSelectedDevice(_app.ProgramData.ConnList, _app.AvailableDevices, New CommSettings(_app.ProgramData.CommSettings) With {.HasAdvancedConnectProp = False}, String.Format(ml_string(589, "{0} Selection"), _app.ProgramData.DeviceName), ml_string(557, "Select"), True, Nothing)

            If selectedConnect Is Nothing Then Return
            _leftSelectedDevice = selectedConnect
            _leftConnectionMethod = newSelector.ConnMethod
            _view.uiLeftSource.Text = selectedConnect.Description
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors uiLeftSettingsSource_CheckedChanged for the right-side controls.
    ''' </summary>
    Public Sub uiRightSettingsSource_CheckedChanged()
        If _view.uiRightFromDisk.Checked Then
            _view.uiRightSource.Text = ""
            _view.uiRightOpen.Enabled = True
            _view.uiRightSelectUnit.Enabled = False
        ElseIf _view.uiRightFromMemory.Checked Then
            _view.uiRightSource.Text = ml_string(588, "Settings in Memory")
            _view.uiRightOpen.Enabled = False
            _view.uiRightSelectUnit.Enabled = False
        ElseIf _view.uiRightFromUnit.Checked Then
            _view.uiRightSource.Text = ""
            _view.uiRightOpen.Enabled = False
            _view.uiRightSelectUnit.Enabled = True
        End If
    End Sub

    Public Sub uiRightOpen_Click()
        _view.uiRightSource.Text = OpenSettingsFile()
    End Sub

    ''' <summary>
    ''' Same as uiLeftSelectUnit_Click but stores the result in the right-side fields.
    ''' </summary>
    Public Sub uiRightSelectUnit_Click()
        Try
            Dim newSelector = New NewConnectionSelector(_app.ProgramData.DeviceName)
            Dim selectedConnect = newSelector.GetSelectedDevice(_app.ProgramData.ConnList, _app.AvailableDevices, New CommSettings(_app.ProgramData.CommSettings) With {.HasAdvancedConnectProp = False}, String.Format(ml_string(589, "{0} Selection"), _app.ProgramData.DeviceName), ml_string(557, "Select"), True, Nothing)

            If selectedConnect Is Nothing Then Return
            _rightSelectedDevice = selectedConnect
            _rightConnectionMethod = newSelector.ConnMethod
            _view.uiRightSource.Text = selectedConnect.Description
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The right source is read only after the left one produced settings, so a failure on the left
    ''' shows at most one message and never starts a unit connection for the right. Both results
    ''' need non-null Settings before Compare runs.
    ''' </summary>
    Public Sub uiCompare_Click()
        Try
            Dim leftSettingsFile As New SettingsFileData
            Dim rightSettingsFile As New SettingsFileData

            leftSettingsFile = GetSettingsFile(_view.uiLeftFromDisk.Checked, _view.uiLeftFromMemory.Checked, _view.uiLeftFromUnit.Checked, _view.uiLeftSource.Text, _leftSelectedDevice, _leftConnectionMethod, False)

            If Not leftSettingsFile Is Nothing AndAlso leftSettingsFile.Settings IsNot Nothing Then
                rightSettingsFile = GetSettingsFile(_view.uiRightFromDisk.Checked, _view.uiRightFromMemory.Checked, _view.uiRightFromUnit.Checked, _view.uiRightSource.Text, _rightSelectedDevice, _rightConnectionMethod, True)

                If Not rightSettingsFile Is Nothing AndAlso rightSettingsFile.Settings IsNot Nothing Then
                    Compare(leftSettingsFile, rightSettingsFile)
                End If
            End If
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Closing the form ends the ShowDialog call in Initialize; the view reference is then dropped.
    ''' </summary>
    Public Sub uiClose_Click()
        _view.Close()
        _view = Nothing
    End Sub

#End Region ' Public Methods


#Region "Private Methods"

    Private Function OpenSettingsFile() As String
        Try
            Using openFileDlg As New OpenFileDialog() With {.Filter = DataFile.SETTINGS_FILE_OPENFILTER, .FilterIndex = 1, .Title = String.Format(ml_string(327, "Open {0} Settings File..."), _app.ProgramData.DeviceName)}
                openFileDlg.InitialDirectory = _app.GetMRUPath(DeviceMRUList.KeyTypes.SettingFiles)
                ' A Cancel returns an empty string, as an exception also does, and GetSettingsFile
                ' later rejects that as no file chosen.
                If openFileDlg.ShowDialog() = DialogResult.Cancel Then Return ""
                Return openFileDlg.FileName
            End Using
        Catch ex As Exception
            log.Error(ex)
        End Try
        Return String.Empty
    End Function

    Private Sub Compare(leftSettingsFile As SettingsFileData, rightSettingsFile As SettingsFileData)
        Dim newSettingsCompare As New SettingsCompareController
        ' The source box texts go along with both data sets, together with the setup view, the
        ' application's logic-enabled flag and the application itself.
        newSettingsCompare.Initialize(leftSettingsFile, rightSettingsFile, _view.uiLeftSource.Text, _view.uiRightSource.Text, _view, _app.ProgramData.LogicIsEnabled, _app)
    End Sub

    ''' <summary>
    ''' Checks the disk, memory and unit flags in that order. Returns Nothing when no flag is
    ''' set, the source is blank, the file cannot be opened, or a unit read fails. A file status
    ''' other than OK or newerIXSATRO also gives Nothing, with no message.
    ''' </summary>
    Private Function GetSettingsFile(fromDisk As Boolean, fromMemory As Boolean, fromUnit As Boolean, source As String, selectedDevice As DeviceDirectory, connectionMethod As IConnection.ConnectionMethod, isRight As Boolean) As SettingsFileData
        Dim settingsFileData As SettingsFileData = Nothing
        ' Side name used only in the error messages below.
        Dim side As String = CType(IIf(isRight = True, ml_string(590, "Right"), ml_string(591, "Left")), String)

        If fromDisk Then
            If String.IsNullOrWhiteSpace(source) Then
                MessageBox.Show(_view, String.Format(ml_string(592, "You must first select a file to be opened for the {0} Settings source."), side), String.Format(ml_string(593, "{0} Setting Source Error"), side), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return Nothing
            Else
                Dim settingsFile As DataFile = New DataFile()
                If settingsFile.OpenDataFile(source, DataFileInfo.DataFileDataType.Settings, _app.ProgramData.DeviceName, "", Nothing) Then
                    ' Checks the file version against the application's data file version and
                    ' database; newerIXSATRO logs a warning and shows the version message instead
                    ' of returning data.
                    Dim dataFileStatus = settingsFile.CheckSettingsFileVersion(_app.ProgramData.DataFileVersion, _app.DatabaseFileNamenPath, False)
                    If dataFileStatus = DataFile.DataFileStatus.newerIXSATRO Then
                        log.WarnFormat("Unable to Open Settings File (Newer {0} needed)", "IXSATROPlus")
                        DataFile.NewIXSATROMessage(settingsFile.SettingsFileData.SettingsFileInfo.SettingsFileName, "IXSATROPlus®", _app.ProgramData.DeviceName)
                    ElseIf dataFileStatus = DataFile.DataFileStatus.OK Then
                        settingsFileData = settingsFile.SettingsFileData
                        settingsFile = Nothing
                    End If
                Else
                    MessageBox.Show(_view, settingsFile.ErrorMessage, ml_string(5034, "Invalid Settings File"))
                End If
            End If
        ElseIf fromMemory Then
            ' The memory source hands back the application's current SettingsFileData object and
            ' loads nothing.
            settingsFileData = _app.Dac.SettingsFileData
        ElseIf fromUnit Then
            If String.IsNullOrWhiteSpace(source) Then
                MessageBox.Show(_view, String.Format(ml_string(594, "You must first select a unit for the {0} Settings source."), side), String.Format(ml_string(593, "{0} Setting Source Error"), side), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return Nothing
            Else
                ' Stamps the current device name onto the selected directory before connecting.
                selectedDevice.Model = _app.ProgramData.DeviceName
                settingsFileData = TempConnect(selectedDevice, connectionMethod, _app.Dac.SettingKeys)
            End If
        End If

        Return settingsFileData
    End Function

    Private Sub _connector_DeviceConnected(e As ConnectedEventArgs) Handles _serviceManager.DeviceConnected
        _connectedToDevice = True
    End Sub

    Private Sub _connector_ConnectionDestroyed(e As DisconnectedEventArgs) Handles _serviceManager.ConnectionDestroyed
        _connectionDestroyed = True
    End Sub

    ''' <summary>
    ''' Loads the default logic into a fresh SettingsFileData and closes any active session. It then
    ''' creates a temporary connection with that object and waits until a connected or destroyed
    ''' event arrives. After a connect it closes the connection and returns the object. A refused
    ''' connection, a destroy before connect, or an exception gives Nothing.
    ''' </summary>
    Private Function TempConnect(deviceDirectory As DeviceDirectory, connectionMethod As IConnection.ConnectionMethod, settingKeys As SettingKeyCollection) As SettingsFileData
        Dim settingsFileData As New SettingsFileData
        Try
            Using db As New MainDatabase(_app.DatabaseFileNamenPath)
                settingsFileData.LogicData.LoadDefaultLogic(db, "**EMPTY**")
            End Using

            ' An existing session is forced closed first; for USB a one-second pause follows
            ' before the new connection is made.
            If _app.IsConnected Then
                _app.ServiceManager.ForceDisconnect("Settings Compare Tool", True, False, True)

                If connectionMethod = IConnection.ConnectionMethod.USB Then
                    Threading.Thread.Sleep(1000)
                End If
            End If

            _serviceManager = _app.ServiceManager
            _connectionDestroyed = False
            If _serviceManager.CreateConnection(connectionMethod, deviceDirectory, True, settingsFileData, False, 5000) Then
                ' Polls every 50 ms, calling DoEvents so the dialog keeps processing messages
                ' until either handler sets its flag.
                While Not _connectedToDevice And Not _connectionDestroyed
                    Application.DoEvents()
                    Threading.Thread.Sleep(50)
                End While

                If _connectedToDevice Then
                    ' A successful connect is closed right away, so the unit is not left connected
                    ' once the read is done.
                    _serviceManager.DestroyConnection(New DisconnectedEventArgs())
                Else
                    Return Nothing
                End If

                _connectedToDevice = False
            Else
                Return Nothing
            End If
        Catch ex As Exception
            log.Error(ex)
            settingsFileData = Nothing
        Finally
            ' Setting the WithEvents field to Nothing detaches its handlers, so later service
            ' manager events no longer change the flags.
            _serviceManager = Nothing
        End Try
        Return settingsFileData
    End Function

#End Region ' Private Methods


End Class
