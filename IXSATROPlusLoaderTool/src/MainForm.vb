' This is the main window of a loader tool. It lists the setting-file entries held by the Domain
' in a grid, edits them through dialogs, and uploads the focused entry's settings file to a
' device. Upload runs in two stages: the one-argument ConnectAndUploadSettings checks the file and
' starts a plug-in BaseDomain, and the two-argument overload connects, logs in, writes the
' settings and may read them back into a save file. Rows are identified by their BarCode value,
' which GetSelectedCode reads and the SettingFiles indexer looks up. The Domain given to the
' constructor is shared by every handler, and _doNotSaveSettings controls whether settings are
' saved on close.
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.MainShellLibrary
Imports Basler.DeviceLibrary
Imports Basler.TracerX
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.Utils.Localization
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Localization
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors
Imports DevExpress.LookAndFeel
Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Text

Public Class MainForm

#Region "Private Constants"
    ''' <summary>
    ''' The Domain constructor applies this font at size 9 as the default for every DevExpress
    ''' control, not only this form.
    ''' </summary>
    Private Const FONT_NAME As String = "Segoe UI"
    ''' <summary>
    ''' The Domain constructor assigns this to UserLookAndFeel.Default, which is process-wide.
    ''' </summary>
    Private Const THEME_NAME As String = "Seven Classic"
#End Region

#Region "Private Fields"
    ''' <summary>
    ''' Supplies settings, setting files, options, plug-ins and the display name. It is set only by
    ''' the Domain constructor, so it stays Nothing if the parameterless constructor is used.
    ''' </summary>
    Private ReadOnly _app As Domain
    ''' <summary>
    ''' This is set only when settings fail to load and the user declines the defaults.
    ''' uiCloseButton_Click then skips SaveSettings.
    ''' </summary>
    Private _doNotSaveSettings As Boolean

    Private ReadOnly log As Logger = Logger.GetLogger("IXSATROPlusLoaderTool.MainForm")
#End Region

#Region "Constructors"
    ''' <summary>
    ''' This constructor leaves _app unset and skips the font, skin, icon and title setup. Only the
    ''' grid localizer is installed.
    ''' </summary>
    Private Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Set the grid Localizer.
        GridLocalizer.Active = New MyGridLocalizer()
    End Sub

    ''' <summary>
    ''' The font, skin and GridLocalizer.Active assignments are global DevExpress settings, so they
    ''' also affect any other DevExpress window opened later.
    ''' </summary>
    Friend Sub New(app As Domain)
        ' This call is required by the designer.
        InitializeComponent()

        ' Assign the shell program.
        _app = app

        ' Set the default font for all Devexpress controls
        AppearanceObject.DefaultFont = New Font(FONT_NAME, 9)

        ' Set the default devexpress theme
        UserLookAndFeel.Default.SkinName = THEME_NAME

        ' Set the application icon.
        Icon = My.Resources.BaslerIcon_2013

        ' Set the title
        Text = _app.DisplayName

        ' Set the grid Localizer.
        GridLocalizer.Active = New MyGridLocalizer()
    End Sub
#End Region

#Region "Form Handlers"
    ''' <summary>
    ''' The Upload, Edit and Delete buttons start disabled until FocusedRowChanged reports a data
    ''' row. When LoadSettings fails, answering Yes keeps the defaults. Answering No flags no-save
    ''' and calls Close, but execution continues after Close returns, so the sort and data source
    ''' are still assigned.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Enable controls based on grid selection.
        SetEnabledOnAvailableControls(False)

        ' Load program settings.
        If Not _app.LoadSettings() Then
            Dim msg As New StringBuilder(String.Format(MLString.ml_string(188, "The configuration file was created with a newer version of the {0} and cannot be opened."), _app.DisplayName))
            msg.AppendLine()
            msg.AppendLine(MLString.ml_string(189, "Do you wish to continue with the default configuration?  Selecting 'Yes' will cause all previously saved settings file configurations to be lost."))
            msg.AppendLine()
            msg.AppendLine(MLString.ml_string(190, "Please contact Northwind Controls (www.northwind-controls.example) for the new version."))

            If MessageBox.Show(msg.ToString,
                               String.Format(MLString.ml_string(191, "New {0} Available"), _app.DisplayName),
                               MessageBoxButtons.YesNo,
                               MessageBoxIcon.Error) = DialogResult.No Then

                ' This is set before Close so that the close button handler will not call
                ' SaveSettings.
                _doNotSaveSettings = True
                Close()
            End If
        End If

        ' Set the default sort column
        uiAvailableGridView.SortInfo.ClearAndAddRange(
        New GridColumnSortInfo() {New GridColumnSortInfo(uiAvailableGridView.Columns("DeviceType"), ColumnSortOrder.Ascending),
                                  New GridColumnSortInfo(uiAvailableGridView.Columns("Description"), ColumnSortOrder.Ascending)})

        ' Populate the grid control.
        uiAvailableGrid.DataSource = _app.SettingFiles.Files
    End Sub

    ''' <summary>
    ''' A negative row handle means no data row is focused, for example when the grid is empty or a
    ''' group row is focused, so the row-dependent buttons are disabled.
    ''' </summary>
    Private Sub uiAvailableGridView_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) Handles uiAvailableGridView.FocusedRowChanged
        SetEnabledOnAvailableControls(e.FocusedRowHandle >= 0)
    End Sub

    ''' <summary>
    ''' Settings are saved before Application.Exit unless loading failed and the user chose not to
    ''' continue.
    ''' </summary>
    Private Sub uiCloseButton_Click(sender As Object, e As EventArgs) Handles uiCloseButton.Click
        ' Save settings
        If Not _doNotSaveSettings Then
            _app.SaveSettings()
        End If

        ' Exit the application
        Application.Exit()
    End Sub

    Private Sub uiConfigure_Click(sender As Object, e As EventArgs) Handles uiConfigure.Click
        ' Open configuration view and initialize with app
        Using dialog As New ConfigurationView()
            ' This ShowDialog overload takes the owner and the shared Domain; the Using block
            ' disposes the dialog afterwards.
            dialog.ShowDialog(Me, _app)
        End Using
    End Sub

    ''' <summary>
    ''' The confirmation uses the focused row's BarCode as the key, so deletion always targets the
    ''' row focused when the button is clicked.
    ''' </summary>
    Private Sub uiDeleteButton_ItemClick(sender As Object, e As EventArgs) Handles uiDeleteDevice.Click
        ' Prepare local variables
        Dim message As String = MLString.ml_string(159, "Do you want to delete the selected file?")
        Dim caption As String = String.Format(MLString.ml_string(192, "{0}: Delete File"), _app.DisplayName)

        ' Show the user a confirmation message
        If XtraMessageBox.Show(message, caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' RemoveEntry receives the BarCode read from the focused grid row.
            _app.SettingFiles.RemoveEntry(GetSelectedCode())
        End If
    End Sub

    ''' <summary>
    ''' The entry is looked up by BarCode. If the indexer returns Nothing, no dialog opens.
    ''' </summary>
    Private Sub uiEditButton_ItemClick(sender As Object, e As EventArgs) Handles uiEditDevice.Click
        ' Prepare local variables
        Dim selectedFile As SettingFiles.FileInformation = _app.SettingFiles(GetSelectedCode())

        If selectedFile IsNot Nothing Then
            ' Open device options view and initialize with app
            Using dialog As New DeviceOptionsDialog With {.FileInfo = selectedFile}
                ' True opens the dialog for an existing entry, while uiNewButton_ItemClick passes
                ' False. The grid is refreshed only when the dialog returns OK.
                If dialog.ShowDialog(Me, _app, True) = DialogResult.OK Then
                    ' The grid stays bound to the same Files collection, so RefreshData redraws it
                    ' to show the changed entry.
                    uiAvailableGridView.RefreshData()
                End If
            End Using
        End If
    End Sub

    Private Sub uiNewButton_ItemClick(sender As Object, e As EventArgs) Handles uiAddDevice.Click
        ' Open device options view and initialize with app
        Using dialog As New DeviceOptionsDialog With {.FileInfo = New SettingFiles.FileInformation}
            If dialog.ShowDialog(Me, _app, False) = DialogResult.OK Then
                uiAvailableGridView.RefreshData()
            End If
        End Using
    End Sub

    Private Sub uiUploadAvailable_Click(sender As Object, e As EventArgs) Handles uiUpload.Click
        ' Prepare local variables
        Dim selectedFile As SettingFiles.FileInformation = _app.SettingFiles(GetSelectedCode())

        ' When no entry matches the focused BarCode, an error message is shown instead of an
        ' upload.
        If selectedFile IsNot Nothing Then
            ' Upload settings file to device
            ConnectAndUploadSettings(selectedFile)
        Else
            Dim msg As String = MLString.ml_string(161, "Please select a device from the available device list.")
            Dim caption As String = String.Format(MLString.ml_string(193, "{0}: Select Device"), _app.DisplayName)

            XtraMessageBox.Show(msg, caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' This replaces the grid's own find-panel filtering with a case-insensitive substring match on
    ''' BarCode only. For example, find text " AB1 " becomes "ab1" and matches a barcode "XAB12".
    ''' When the find text is blank, e.Visible is left unchanged.
    ''' </summary>
    Private Sub uiAvailableGridView_CustomRowFilter(sender As Object, e As RowFilterEventArgs) Handles uiAvailableGridView.CustomRowFilter
        If Not String.IsNullOrWhiteSpace(uiAvailableGridView.FindFilterText) Then
            ' Get the reference to the grid object
            Dim view = TryCast(sender, GridView)

            If view IsNot Nothing Then
                ' Get the reference to the data object
                Dim rowFile = TryCast(view.DataSource(e.ListSourceRow), SettingFiles.FileInformation)

                If rowFile IsNot Nothing Then
                    ' See if the barcode matches the search text (case insensitive)
                    Dim value = rowFile.BarCode.ToLower().Trim()

                    ' Get the lower-case search term
                    Dim searchTerm = uiAvailableGridView.FindFilterText.ToLower().Trim()

                    ' Both sides are lowercased and trimmed, so letter case and surrounding spaces
                    ' never affect the match.
                    If value.Contains(searchTerm) Then
                        e.Visible = True
                    Else
                        e.Visible = False
                    End If
                End If
            End If
        End If
        ' Marking the event handled makes the grid use this handler's visibility decision instead
        ' of its own filter criteria.
        e.Handled = True
    End Sub
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Four checks run in order, and each failure shows its own error and stops: the upload path
    ''' exists, a plug-in is registered for the entry's DeviceType, the file opens as a settings
    ''' file, and the file's device name equals DeviceType. Only then is a plug-in domain created
    ''' and started. The settings are uploaded if startup succeeds, and the domain is destroyed
    ''' either way.
    ''' </summary>
    Private Sub ConnectAndUploadSettings(dataItem As SettingFiles.FileInformation)
        ' Get/ clean the data file path
        Dim dataFilePath = _app.GetUploadFileNameAndPath(dataItem)
        ' An empty or whitespace path skips File.Exists and falls through to the file-missing
        ' message, which then shows that empty path.
        If Not String.IsNullOrWhiteSpace(dataFilePath) AndAlso File.Exists(dataFilePath) Then
            ' Validate the plug-in
            If _app.AvailablePlugins.Contains(dataItem.DeviceType) Then
                ' Open the data file
                Dim settingsDataFile As New DataFile()

                ' OpenDataFile is asked specifically for the SettingsFile data type; a False
                ' result is reported as a corrupted file.
                If settingsDataFile.OpenDataFile(dataFilePath, DataFileInfo.DataFileDataType.SettingsFile) Then
                    ' Make sure the settings file is for the same device type
                    Dim dataFileDeviceType = settingsDataFile.SettingsFileData.SettingsFileInfo.DeviceName

                    ' This comparison is plain string equality, so a settings file recorded for a
                    ' different device name is rejected with a message naming both device types.
                    If dataFileDeviceType = dataItem.DeviceType Then
                        ' Start app correct plug-in for the selected file
                        Dim pluginDomain As BaseDomain = ShellPlugins.CreateInstance(_app.AvailablePlugins(dataItem.DeviceType), ShellPlugins.PluginType.Baslerized).CreateDomain()

                        ' No line here sets started after this; it can only become True through
                        ' the BaseStartup call.
                        Dim started As Boolean = False

                        ' Get device specific options from the Application Options
                        Dim deviceOptions As AppOptions.DeviceSettings = _app.ApplicationOptions(pluginDomain.ProgramData.DeviceName)

                        ' The program is not in edit mode
                        pluginDomain.ProgramData.InEditMode = False
                        ' These mode flags are set before BaseStartup, so the domain starts out of
                        ' edit, test and beta-display modes.
                        pluginDomain.ProgramData.InTestMode = False
                        pluginDomain.ProgramData.DisplayBetaString = False

                        ' Show warnings from the IXSATRO prespective as the device options will be used.
                        pluginDomain.ShowInformationPrompts = False
                        ' Information prompts are always off. The version-change and style-number
                        ' warnings follow the device's ShowWarnings option, which also decides
                        ' whether suppressed messages are added to the success text.
                        pluginDomain.ShowVersionChangePrompt = deviceOptions.ShowWarnings
                        pluginDomain.ShowStyleNumberWarning = deviceOptions.ShowWarnings

                        ' Start domain          
                        pluginDomain.BaseStartup(settingsDataFile, started)

                        ' Upload the settings to the device
                        If started Then
                            ' The started domain is passed to the overload that performs the
                            ' connection and upload.
                            ConnectAndUploadSettings(dataItem, pluginDomain)
                        End If

                        ' Release memory
                        pluginDomain.Destroy()
                    Else
                        ' Placeholder {0} is the file name, {1} the device name read from the
                        ' file, and {2} the expected DeviceType.
                        Dim message As String = String.Format(MLString.ml_string(163, "The file '{0}' is for a {1}.  Please replace with a {2} settings file."),
                                                              dataItem.FileName, dataFileDeviceType, dataItem.DeviceType)
                        Dim caption As String = String.Format(MLString.ml_string(194, "{0}: Invalid Settings File"), _app.DisplayName)

                        XtraMessageBox.Show(message, caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Else
                    Dim message As String = String.Format(MLString.ml_string(165, "The file '{0}' is corrupted & could not be opened.  Please replace the file."), dataItem.FileName)
                    Dim caption As String = String.Format(MLString.ml_string(194, "{0}: Invalid Settings File"), _app.DisplayName)

                    XtraMessageBox.Show(message, caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                ' This is reached when AvailablePlugins has no entry for DeviceType, before any
                ' file is opened.
                Dim message As String = String.Format(MLString.ml_string(166, "The device type of '{0}' could not be found."), dataItem.DeviceType)
                Dim caption As String = String.Format(MLString.ml_string(195, "{0}: Device Missing"), _app.DisplayName)

                XtraMessageBox.Show(message, caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            ' This message is also shown when GetUploadFileNameAndPath returns an empty or
            ' whitespace path.
            Dim message As String = String.Format(MLString.ml_string(168, "The requested settings file does not exist: '{0}'"), dataFilePath)
            Dim caption As String = String.Format(MLString.ml_string(196, "{0}: File Missing"), _app.DisplayName)

            XtraMessageBox.Show(message, caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' The connection is chosen from the device's DefaultConnectionMethod, then CreateConnection is
    ''' called with 5000 as its last argument. Each later step runs only if every earlier one
    ''' succeeded: factory login, EditAllSettings, then temporary login and EditAllSecurity when
    ''' upload security is on, then ReadAllSettings and a save when save-after-upload is on.
    ''' ForceDisconnect runs whenever the connection succeeded, even if a later step failed.
    ''' </summary>
    Private Sub ConnectAndUploadSettings(dataItem As SettingFiles.FileInformation, app As BaseDomain)
        ' Get device specific options from the Application Options
        Dim deviceOptions As AppOptions.DeviceSettings = _app.ApplicationOptions(app.ProgramData.DeviceName)

        ' Setup a new device directory instance
        Dim selectedDevice As New DeviceDirectory

        ' Connect action based on connection setting
        Select Case deviceOptions.DefaultConnectionMethod
            ' Prompt mode replaces the new DeviceDirectory with the selector's result. Its
            ' CommSettings copy turns off auto-reconnect and both download-on-connect options.
            Case AppOptions.ConnectionMethod.AlwaysPrompt
                Dim connSelector As New NewConnectionSelector(app.ProgramData.DeviceName)

                ' Create list with the connected device
                Dim usbDevicesConnected As New AvailableDevices()
                Dim connected As String = String.Format(MLString.ml_string(170, "{0} Connection"), app.ProgramData.DeviceName)
                ' The connected-device list holds one entry: the plug-in's device name with its
                ' ConnIPPort.
                usbDevicesConnected.Add(app.ProgramData.DeviceName, app.ProgramData.ConnIPPort)

                selectedDevice = connSelector.GetSelectedDevice(app.ProgramData.ConnList,
                                                                usbDevicesConnected,
                                                                New CommSettings(app.ProgramData.CommSettings) With {.AutoReconnectEnable = False,
                                                                                                                      .DownloadAfterInitConnect = False,
                                                                                                                      .DownloadAfterReconnect = False,
                                                                                                                      .HasAdvancedConnectProp = True,
                                                                                                                      .InitConnectOptionEdit = False},
                                                                connected, "*EMPTY*", True)
                Exit Select
            Case AppOptions.ConnectionMethod.Ethernet
                selectedDevice.DefaultConnectMethod = IConnection.ConnectionMethod.Tcp
                selectedDevice.IPAddress = deviceOptions.IPAddress.ToString()
                selectedDevice.IPPort = deviceOptions.IPPort
                Exit Select
            Case AppOptions.ConnectionMethod.USB
                selectedDevice.DefaultConnectMethod = IConnection.ConnectionMethod.USB5
                Exit Select
            Case AppOptions.ConnectionMethod.Serial
                selectedDevice.DefaultConnectMethod = IConnection.ConnectionMethod.Serial
                ' The stored port number gains a "COM" prefix, so a ComPort of 3 gives "COM3". The
                ' serial parameters come from the plug-in's CommSettings, not from the device
                ' options.
                selectedDevice.ComPort = String.Format("COM{0}", deviceOptions.ComPort)
                selectedDevice.SerialPortParameters = app.ProgramData.CommSettings.SerialPortParameters
                Exit Select
            Case AppOptions.ConnectionMethod.Modem
                selectedDevice.DefaultConnectMethod = IConnection.ConnectionMethod.Modem
                selectedDevice.PhoneNumber = deviceOptions.PhoneNumber
                Exit Select
            Case Else
                ' An unrecognised connection method leaves selectedDevice as Nothing, so the whole
                ' connection block is skipped and no message is shown.
                selectedDevice = Nothing
                Exit Select
        End Select

        ' Make sure we have a download connection
        If selectedDevice IsNot Nothing Then
            ' Initialize the result 
            Dim result As Boolean = False
            ' saveFileName is assigned only when save-after-upload is enabled and ReadAllSettings
            ' succeeds.
            Dim saveFileName As String

            ' Configure The connection information       
            selectedDevice.Model = app.ProgramData.DeviceName
            ' These three assignments run after any prompt selection, so they override whatever
            ' the selector returned for these options.
            selectedDevice.DownloadAfterInitConnect = False
            selectedDevice.AutoReconnectEnable = False
            selectedDevice.HasAdvancedConnectProp = True

            ' Set the current device connection
            app.SetDeviceDirectory(selectedDevice)

            ' Create connection 
            result = app.ServiceManager.CreateConnection(selectedDevice.DefaultConnectMethod,
                                                         selectedDevice,
                                                         False,
                                                         Nothing,
                                                         False,
                                                         5000)

            ' If we connected
            If result Then
                ' Clear the suppressed messages so that we have an accurate list 
                app.SuppressedMessages.Clear()

                ' Pause the real time service
                app.ServiceManager.PauseRealTimeService = True

                ' Login with an settings upload (temp) or setting (factory) password
                result = result AndAlso Login(app, deviceOptions.UploadCredentials.Password, deviceOptions.UploadCredentials.UserName, ISecurity.AccessLevels.Factory)

                ' If the password is correct
                result = result AndAlso app.ServiceManager.EditAllSettings(app.ProgramData.LogicIsEnabled)

                ' If the upload security is enabled then and we connected correctly then login with a temporary password
                If result AndAlso deviceOptions.UploadSecurityEnabled Then
                    ' Enter password
                    result = Login(app, deviceOptions.SecurityCredentials.Password, deviceOptions.SecurityCredentials.UserName, ISecurity.AccessLevels.Temporary)

                    ' Edit All security is enabled then edit all.
                    result = result AndAlso app.ServiceManager.EditAllSecurity()
                End If

                ' Save the settings after upload if enabled
                If result AndAlso deviceOptions.SaveAfterUploadEnabled Then
                    ' Read settings from device
                    result = result AndAlso app.ServiceManager.ReadAllSettings(app.ProgramData.LogicIsEnabled)

                    ' Show message when an error occurred
                    If result Then
                        ' Get the file name & path
                        saveFileName = _app.GetSaveFileNameAndPath(dataItem)

                        ' Setup the save file
                        app.Dac.SettingsFileData.SettingsFileInfo.SetupSaveFile(saveFileName, False)

                        ' Save the settings file
                        ShellCommands.SaveSettingsFile(app.Dac.SettingsFileData, app.ProgramData.DataFileVersion)
                    End If
                End If

                ' disconnect from the device
                app.ServiceManager.ForceDisconnect(MLString.ml_string(171, "Disconnect"),
                                                   False,
                                                   True,
                                                   True)
            End If

            ' A False result here covers a failed connection, either login, EditAllSettings,
            ' EditAllSecurity or ReadAllSettings. It is reported only once, after the disconnect.
            If result Then
                Dim caption As String = _app.DisplayName
                Dim message As String = MLString.ml_string(172, "Successfully sent settings file to device.")

                ' Suppressed warnings are added only when ShowWarnings is off and the list's text
                ' is not blank. The message is logged as a warning as well as shown.
                If Not deviceOptions.ShowWarnings AndAlso Not String.IsNullOrWhiteSpace(app.SuppressedMessages.ToString()) Then
                    ' {1} is used twice to insert a blank line: for example, the success text, two
                    ' line breaks, "Warning(s) suppressed:", a line break, then the
                    ' suppressed-message text.
                    message = String.Format(MLString.ml_string(173, "{0}{1}{1}Warning(s) suppressed:{1}{2}"), message, vbCrLf, app.SuppressedMessages)

                    log.Warn(message)
                End If

                ' Message the user the settings file was successfully uploaded
                XtraMessageBox.Show(message, caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' Message the user the settings failed to upload
                Dim caption As String = String.Format(MLString.ml_string(197, "{0}: Upload Error"), _app.DisplayName)
                XtraMessageBox.Show(MLString.ml_string(175, "Failed to upload settings file to device."), caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the BarCode cell of the focused row, which is the key used by the SettingFiles
    ''' indexer and by RemoveEntry.
    ''' </summary>
    Private Function GetSelectedCode() As String

        Return CStr(uiAvailableGridView.GetFocusedRowCellValue("BarCode"))
    End Function

    ''' <summary>
    ''' Stored credentials are tried first, but only when the password is not blank. If that is
    ''' skipped or RequestLogOn fails, the user is prompted until the required access level is
    ''' reached. For example, a blank stored password goes straight to the prompt, and the prompt's
    ''' result becomes the return value.
    ''' </summary>
    Private Shared Function Login(app As BaseDomain, password As String, userName As String, requiredAccess As ISecurity.AccessLevels)

        ' Initialize result
        Dim result As Boolean = False

        ' Is the password valid? 
        If Not String.IsNullOrWhiteSpace(password) Then
            result = app.Security.RequestLogOn(password, userName)
        End If

        If Not result Then
            ' Prompt the password
            result = app.Security.PromptUntilRequiredAccess(requiredAccess)
        End If

        Return result
    End Function

    Private Sub SetEnabledOnAvailableControls(enabled As Boolean)
        uiUpload.Enabled = enabled
        uiEditDevice.Enabled = enabled
        uiDeleteDevice.Enabled = enabled
        ' Adding a device never needs a selected row, so this button stays enabled whatever the
        ' argument.
        uiAddDevice.Enabled = True
    End Sub
#End Region

    Private Sub uiSelectLanguage_Click(sender As Object, e As EventArgs) Handles uiSelectLanguage.Click
        ' The language dialog receives the shared Domain and is disposed when it closes.
        Using dialog As New SelectLanguage(_app)
            dialog.LoadSettingsAndShow(True)
        End Using
    End Sub
End Class
