#Region " Imports "

Imports System.ComponentModel
Imports System.Threading
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.DataLibrary.LogicDataCollection
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.IXSATRO.LogicLibrary2
Imports Basler.DeviceLibrary
Imports Basler.TracerX
Imports Basler.Utilities

#End Region

#Region " BEProtocol "

''' <summary>
''' Base Class used to Handle Communication and High-level Processes with a compatible device (DPPP, Basler ED).
''' </summary>
''' <remarks></remarks>
Public Class BEProtocol
    Inherits BaseBEProtocol

#Region " Delegates "

    ''' <summary>Delegate for the PauseRTService event.</summary>
    Public Delegate Sub PauseRTServiceEventHandler(ByRef state As Boolean)

    ''' <summary>Delegate for the RestoreRTServiceState event.</summary>
    Public Delegate Sub RestoreRTServiceStateEventHandler(prevState As Boolean)

    ''' <summary>Delegate for the CreateNewFile event.</summary>
    Public Delegate Sub CreateNewFileEventHandler()

    Public Delegate Function GetSettingGroupNumberDelegate() As Integer

    Public Delegate Function GetRealTimeCCDataDelegate() As DeviceCCData

#End Region

#Region " Events "

    ''' <summary>Event to pause the realtime service.</summary>
    Public Event PauseRTService As PauseRTServiceEventHandler

    ''' <summary>Event to restore the state of the realtime service.</summary>
    Public Event RestoreRTServiceState As RestoreRTServiceStateEventHandler

    ''' <summary>Event to Create a New File.</summary>
    Public Event CreateNewFile As CreateNewFileEventHandler

#End Region

#Region " Fields "

    ''' <summary>The logger for this class</summary>
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.MainLibrary.BEProtocol")

    ''' <summary>Application object model interface.</summary>
    Private ReadOnly _app As IApplication
    ''' <summary>Data Access Class</summary>
    Private _dac As BaseDac
    Private ReadOnly _security As ISecurity
    ''' <summary>
    ''' Receives this instance as its Protocol during construction.
    ''' </summary>
    Private ReadOnly _appRules As ICustomAppRules
    ''' <summary>Flag to Indicate that we are running in Test Mode.</summary>
    Private ReadOnly _inTestMode As Boolean
    ''' <summary>The database file.</summary>
    Private ReadOnly _databasePathandName As String

    ''' <summary>
    ''' Supplies the real-time CC data used to pick a setting's data type and write access level.
    ''' </summary>
    Private ReadOnly _getRealTimeCCData As GetRealTimeCCDataDelegate

#End Region

#Region " Device File and Setting constants "

#End Region

#Region " Overrides "

    Public Overrides Function GetErrorCode(errorCodeValue As Integer) As ErrorCodeCollection.ErrorCode
        Dim errorCode As New ErrorCodeCollection.ErrorCode
        ' Any failed lookup, such as an unknown code, is logged and returns Nothing rather than a
        ' partly filled object.
        Try
            errorCode.Name = _dac.ErrorCodes(errorCodeValue).Name
            errorCode.Code = errorCodeValue
            errorCode.Description = _dac.ErrorCodes(errorCodeValue).Description
        Catch ex As Exception
            log.ErrorFormat("ErrorCode object ({0}) does not exist.", errorCodeValue)
            log.Error(ex)
            Return Nothing
        End Try

        Return errorCode

    End Function

    Public Overrides Function GetSettingName(key As String) As String
        ' Unknown keys return "<UNKNOWN>" rather than failing.
        Dim settingName As String = "<UNKNOWN>"
        If _dac.SettingKeys.ContainsKey(key) Then
            settingName = _dac.SettingKeys(key).SettingName
        End If
        Return settingName
    End Function

    ''' <summary>
    ''' Save data to the application object model.
    ''' The Application data is what will be saved to the settings file.
    ''' </summary>
    ''' <param name="data">The data to be stored.</param>
    ''' <remarks>This routine is called by the Send Routines so it runs inprocess of a Send thread
    ''' and therefore also the UI thread when commands are SendImmediate.
    ''' </remarks>
    Public Overrides Sub SaveDataToMemory(data As SendDataEventArgs.DeviceData())
        ' Iterate through the entire arrays and copy them to the application object model.
        For Each keyValue As SendDataEventArgs.DeviceData In data
            _app.SaveSettingByKey(keyValue.Key, keyValue.Value)
        Next
    End Sub

    Public Overrides Function PromptForLogOn(owner As ContainerControl, e As RequestEventArgs,
                                               Optional promptText As String = "*EMPTY*") As Boolean
        Dim success As Boolean = False
        ' Exceptions are logged and count as a failed log on.
        Try
            'This checks to see if the password was entered correctly. If not, the nTries will be incremented.
            success = _security.PromptAndRequestLogOn(promptText, e, owner, Nothing)
        Catch ex As Exception
            log.Error(ex)
        End Try
        Return success

    End Function

    ''' <summary>
    ''' Saves to the device, then keeps the stored settings-file name current. Returns False if the
    ''' base save fails or the name edit fails. A failed name edit does not undo the save.
    ''' </summary>
    Public Overloads Function RequestSave(e As RequestEventArgs, ByRef canceled As Boolean, waitTimeMs As Integer, promptForSave As Boolean, Optional owner As ContainerControl = Nothing) As Boolean

        Dim success As Boolean = MyBase.RequestSave(e, canceled, False, True, waitTimeMs, promptForSave, owner)

        ' Nothing below runs when the base save fails, so DataDirtyLiveMode stays set and a later
        ' save still adds the prefix.
        If success Then
            ' If SettingsFileName is a valid key, populate it with correct value

            ' Check if CommonKeys has been populated with settings
            If _dac.CommonKeys.SettingsFileName <> "**NOTSUPPORTED**" Then
                Dim fileName As String = String.Empty
                ' Before Saving to the device an actual file name will be assigned here when saving to EEPROM.
                ' In live mode EDITED- needs to be added if anything was edited
                If _app.IsLiveMode Then
                    ' We want it to say EDITED- if anything is Edited
                    If _dac.SettingsFileData.Settings.DataDirtyLiveMode Then
                        ' Read from the device
                        Dim settingKeys As New ArrayList From {_dac.CommonKeys.SettingsFileName}
                        ' In live mode the current name comes from the device, not from the
                        ' settings file.
                        Dim defaultName As String = _app.ReadDataFromDevice(settingKeys, "Reading Settings File Name")(0).Value
                        ' A name that already has the prefix is left alone, so repeated saves
                        ' never stack "EDITED-". fileName then stays empty and no edit is sent.
                        If Not defaultName.StartsWith("EDITED-") Then
                            ' EDITED places necessary characters when file name when it is edited in BS+
                            fileName = String.Format("{0}{1}", "EDITED-", defaultName)
                            ' setting file name length to max length if necessary
                            If fileName.Length > 64 Then fileName = fileName.Substring(0, 64)
                        End If
                    End If
                Else
                    ' Offline, the name comes from the loaded settings file.
                    fileName = _dac.SettingsFileData.SettingsFileInfo.SettingsFileName
                    ' Both branches cap the name at 64 characters. Example: a 60-character name
                    ' becomes 67 characters with "EDITED-" and loses its last 3.
                    If (fileName.Length > 64) Then fileName = fileName.Substring(0, 64)
                End If
                ' An empty name, as in a live save with nothing edited, skips the edit and does
                ' not count as a failure.
                If (Not String.IsNullOrEmpty(fileName)) AndAlso Not (EditSettingsFileName(e, fileName, True)) Then
                    e.Diagnostics.AddUnhandledError(MLString.ml_string(1247, "Failed to Edit Settings File Name."), False)
                    success = False
                End If
            End If

            ' DataDirtyLiveMode should be reset to false only after Saving Settings and updating SettingsFileName. So SettingsFileName displayed to the User gets EDITED- appended to it in live mode.
            _dac.SettingsFileData.Settings.DataDirtyLiveMode = False
        End If
        Return success

    End Function


#End Region

#Region " Interface Functions "

    ''' <summary>
    ''' A missing security object falls back to app.Security. The rules object gets this instance as
    ''' its Protocol, so rules can call back into it.
    ''' </summary>
    Public Sub New(app As IApplication, Optional security As ISecurity = Nothing)
        If (security Is Nothing) Then security = app.Security
        _app = app
        _dac = app.Dac
        _security = security
        _appRules = app.CustomAppRules
        _appRules.Protocol = Me
        _databasePathandName = app.DatabaseFileNamenPath
        _getRealTimeCCData = AddressOf app.GetRealTimeCCData
        _inTestMode = app.ProgramData.InTestMode
    End Sub


    ''' <summary>
    ''' Only the rules and fixed defaults are set here. _app, _dac, _security and _getRealTimeCCData
    ''' stay Nothing, so members that use them cannot run on an instance built this way.
    ''' </summary>
    Public Sub New(rules As ICustomAppRules)
        _appRules = rules
        _appRules.Protocol = Me
        _databasePathandName = String.Empty
        _inTestMode = False
    End Sub

    ''' <summary>
    ''' this creates a new file when it is called and is displayed as a topbar option.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function InitWithDevice(e As RequestEventArgs, owner As ContainerControl,
                                    Optional isReadAllSettings As Boolean = True,
                                  Optional enableLogicAccess As Boolean = True,
                                  Optional promptForRead As Boolean = True,
                                  Optional fileData As SettingsFileData = Nothing,
                                  Optional isSettingsCompare As Boolean = False,
                                  Optional showErrorMessages As Boolean = False) As Boolean

        Dim success As Boolean = True

        ' A failure to set the connected flag is only logged, and initialization continues.
        If Not (SetPortConnectionStatus("1", e)) Then
            log.Info("Failed to set Client Connected flag in device")
        End If

        ' Test mode always asks, even when promptForRead is False. The answer overrides
        ' isReadAllSettings.
        If _inTestMode OrElse promptForRead Then
            Select Case CustomMessageBoxController.ShowMessage(owner,
                                            MLString.ml_string(375, "Would you like to read all settings and logic from the device?"),
                                            String.Format(MLString.ml_string(374, "This will overwrite existing {0} settings in memory.  However, choosing not to read all settings will cause {0} to become out of sync with the device"), "IXSATROPlus®"),
                                            MLString.ml_string(373, "Read All Settings and Logic?"),
                                            MessageBoxButtons.YesNoCancel,
                                            MessageBoxIcon.Question,
                                            True,
                                            True)
                Case DialogResult.Yes
                    isReadAllSettings = True
                Case DialogResult.No
                    isReadAllSettings = False
                ' Cancel returns before any read or pre-connection rules run.
                Case DialogResult.Cancel
                    Return False
            End Select
        End If

        If (isReadAllSettings) Then
            ' CreateNewFile is skipped for a compare, so the open file is kept.
            If (Not isSettingsCompare) Then RaiseEvent CreateNewFile()
            ' The read runs on fresh args that carry only the device description, so its request,
            ' cancel state and diagnostics are separate from those of e.
            Dim e1 As New RequestEventArgs(CType(Nothing, RequestParameters), False, e.DeviceDescription)
            If Not (ReadAllSettings(e1, owner, fileData, enableLogicAccess, isSettingsCompare, showErrorMessages)) Then
                Dim failedReadMessage As String = String.Empty
                If (enableLogicAccess) Then
                    failedReadMessage = MLString.ml_string(764, "Failed Reading All Settings and Logic")
                Else
                    failedReadMessage = MLString.ml_string(765, "Failed Reading All Settings")
                End If
                log.Info(failedReadMessage)
                success = False
            End If
        Else
            ' When the user declines the full read, only the product's pre-connection rules run.
            If (Not PreConnectionOnlyRules(owner)) Then
                success = False
            End If
        End If


        Return success

    End Function

    ''' <summary>
    ''' Sends the name as a string setting with a 10-second timeout. Returns True without sending
    ''' when the key is "**NOTSUPPORTED**". requestSave is passed through to the edit request.
    ''' </summary>
    Public Function EditSettingsFileName(e As RequestEventArgs, fileName As String, requestSave As Boolean) As Boolean
        Dim success As Boolean = True
        Dim baseKey As String = _dac.CommonKeys.SettingsFileName
        'base key is SetFileName and setting name is FileName however if not assigned it reads **NOTSUPPORTED**
        If baseKey <> "**NOTSUPPORTED**" Then
            Dim rqstArgs As RequestEventArgs = GetNewRequestArgs(New RequestParameters("EditSettingsFileName", New SendDataEventArgs.DeviceData(fileName, baseKey, DeviceDataType.String), 10000,
                True), e)
            Dim rqstSaveArgs As New RequestSaveArgs With {
                .RequestSave = requestSave
                }
            If Not RequestEditKey(rqstArgs, rqstSaveArgs, True, True, Nothing) Then
                log.InfoFormat("Failed to Edit Settings File Name ({0})!", fileName)
                success = False
            End If
            rqstArgs = Nothing
            rqstSaveArgs = Nothing
        End If
        Return success
    End Function
    '_______________________________________________________________________
    '
    ' ReadAllSettings - This reads the settings from the device and saves them 
    'in _App.SettingDictionary for use within the application.
    '_______________________________________________________________________
    ''' <summary>
    ''' Reads all settings.
    ''' </summary>
    ''' <returns>True if success.</returns>
    ''' <remarks></remarks>
    Public Function ReadAllSettings(e As RequestEventArgs, owner As ContainerControl,
                                    Optional fileData As SettingsFileData = Nothing,
                                    Optional readLogic As Boolean = False,
                                    Optional isSettingsCompare As Boolean = False,
                                    Optional showErrorMessages As Boolean = False) As Boolean
        Dim success As Boolean
        ' DataDirtyLiveMode is cleared after this call whether or not the read succeeded.
        success = AccessAllSettings(ISecurity.AccessType.Read, e, owner, readLogic, fileData, isSettingsCompare)
        ' Upon Successful Read, should set DataDirtyLiveMode to false, so while saving to the device or during compare it would have the same Settings File Name.
        _dac.SettingsFileData.Settings.DataDirtyLiveMode = False
        ' Errors are shown only when requested and never for a cancelled read.
        If showErrorMessages AndAlso (Not success) AndAlso Not (e.Cancelled) Then
            If readLogic Then
                e.Diagnostics.ShowUnhandledErrors(owner, MLString.ml_string(764, "Failed Reading All Settings and Logic"))
            Else
                e.Diagnostics.ShowUnhandledErrors(owner, MLString.ml_string(765, "Failed Reading All Settings"))
            End If
        End If
        Return success
    End Function
    ''' <summary>
    ''' Sends all settings.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <returns>True if success.</returns>
    ''' <remarks>
    ''' The values are obtained from the _App.SettingDictionary and sent to the device.
    ''' </remarks>
    Public Function EditAllSettings(e As RequestEventArgs, owner As ContainerControl, Optional sendLogic As Boolean = False) As Boolean
        Dim success As Boolean
        success = AccessAllSettings(ISecurity.AccessType.Edit, e, owner, sendLogic, Nothing, False)
        ' A cancelled send shows no errors. Any other failure shows the collected diagnostics.
        If (Not success) AndAlso (Not e.Cancelled) Then
            If sendLogic Then
                e.Diagnostics.ShowUnhandledErrors(owner, MLString.ml_string(658, "Failed Sending All Settings and Logic"))
            Else
                e.Diagnostics.ShowUnhandledErrors(owner, MLString.ml_string(657, "Failed Sending All Settings"))
            End If
        End If
        Return success
    End Function

    ''' <summary>
    ''' Reads all Security Settings.
    ''' </summary>
    ''' <returns>True if success.</returns>
    ''' <remarks></remarks>
    Public Function ReadAllSecurity(e As RequestEventArgs, owner As ContainerControl, Optional saveAfterwards As Boolean = True) As Boolean
        Dim success As Boolean
        success = AccessAllSecuritySettings(ISecurity.AccessType.Read, e, owner, saveAfterwards)
        If (Not success) AndAlso (Not e.Cancelled) Then
            e.Diagnostics.ShowUnhandledErrors(owner, MLString.ml_string(636, "Failed Reading All Security"))
        End If
        Return success
    End Function
    ''' <summary>
    ''' Sends all Security Settings.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <returns>True if success.</returns>
    ''' <remarks>
    ''' The values are obtained from the _App.SettingDictionary and sent to the device.
    ''' </remarks>
    Public Function EditAllSecurity(e As RequestEventArgs, owner As ContainerControl, Optional saveAfterwards As Boolean = True) As Boolean
        Dim success As Boolean
        success = AccessAllSecuritySettings(ISecurity.AccessType.Edit, e, owner, saveAfterwards)
        If (Not success) AndAlso (Not e.Cancelled) Then
            e.Diagnostics.ShowUnhandledErrors(owner, MLString.ml_string(638, "Failed Sending All Security"))
        End If
        Return success
    End Function

    ''' <summary>
    ''' Reads all Logic Program and Settings.
    ''' </summary>
    ''' <returns>True if success.</returns>
    ''' <remarks></remarks>
    Public Function ReadAllLogic(e As RequestEventArgs, owner As ContainerControl, Optional fileData As SettingsFileData = Nothing, Optional saveAfterwards As Boolean = True) As Boolean
        Dim success As Boolean
        success = AccessDeviceLogic(ISecurity.AccessType.Read, e, owner, Nothing, fileData, saveAfterwards, Nothing, False)
        If (Not success) AndAlso (Not e.Cancelled) Then
            e.Diagnostics.ShowUnhandledErrors(owner, MLString.ml_string(634, "Failed Reading All Logic"))
        End If
        Return success
    End Function
    ''' <summary>
    ''' Sends all Logic Program and Settings.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <returns>True if success.</returns>
    ''' <remarks></remarks>
    Public Function EditAllLogic(e As RequestEventArgs, owner As ContainerControl, Optional saveAfterwards As Boolean = True) As Boolean
        Dim success As Boolean
        success = AccessDeviceLogic(ISecurity.AccessType.Edit, e, owner, Nothing, Nothing, saveAfterwards, Nothing, False)
        If (Not success) AndAlso (Not e.Cancelled) Then
            e.Diagnostics.ShowUnhandledErrors(owner, MLString.ml_string(660, "Failed Sending All Logic"))
        End If
        Return success
    End Function

#End Region

#Region " Methods "

    Public Function RequiredAccessCheck(requiredAccess As ISecurity.AccessLevels, Optional owner As ContainerControl = Nothing, Optional e As RequestEventArgs = Nothing) As Boolean
        Dim success As Boolean = _security.RequiredAccessCheck(owner, requiredAccess, e)
        ' A cancelled request counts as denied even if the check itself passed.
        If (e IsNot Nothing) AndAlso (e.Cancelled) Then
            Return False
        Else
            Return success
        End If
    End Function

    Public Function AccessCheck(requiredAccess As ISecurity.AccessLevels, Optional owner As ContainerControl = Nothing, Optional e As RequestEventArgs = Nothing) As Boolean
        Dim infoMessage As String =
            MLString.ml_string(718, "You will be able to view and modify all settings with equal or lesser access levels.")

        Dim success As Boolean = _security.AccessCheck(owner, requiredAccess, infoMessage, e)
        ' Same rule as RequiredAccessCheck: cancellation overrides success.
        If (e IsNot Nothing) AndAlso (e.Cancelled) Then
            Return False
        Else
            Return success
        End If
    End Function

    Public Function AccessAllSettings(access As ISecurity.AccessType,
                                      e As RequestEventArgs,
                                      owner As ContainerControl,
                                      Optional enableLogicAccess As Boolean = False,
                                      Optional fileData As SettingsFileData = Nothing,
                                      Optional isSettingsCompare As Boolean = False) _
                                As Boolean
        Dim success As Boolean = False

        Try
            ' ShowDialog blocks until the callback closes the form. The callback writes its
            ' outcome into params, which is read after the dialog returns.
            Using waitForm As New WaitView
                Dim params As New AccessParams(access, e, owner, True, waitForm, enableLogicAccess, fileData, isSettingsCompare, True, Nothing)
                waitForm.Initialize(
                    "*EMPTY*",
                    MLString.ml_string(378, "Initializing All Settings..."),
                    "*EMPTY*",
                    True,
                    100,
                    1,
                    False,
                    AddressOf AccessAllSettings,
                    params,
                    False
                    )
                waitForm.ShowDialog(owner)
                success = params.Success
            End Using
        Catch ex As Exception
            log.Error(ex)
            success = False
        End Try

        Return success
    End Function

    Public Function AccessAllSecuritySettings(access As ISecurity.AccessType,
                                       e As RequestEventArgs,
                                       owner As ContainerControl,
                                       Optional saveAfterwards As Boolean = True) _
                                As Boolean
        Dim success As Boolean = False

        Try
            Using waitForm As New WaitView
                ' Logic access is always off here. saveAfterwards decides whether the device is
                ' asked to save.
                Dim params As New AccessParams(access, e, owner, True, waitForm, False, Nothing, False, saveAfterwards, Nothing)
                waitForm.Initialize(
                    "*EMPTY*",
                    MLString.ml_string(377, "Initializing All Security Settings..."),
                    "*EMPTY*",
                    True,
                    100,
                    1,
                    False,
                    AddressOf AccessAllSecuritySettings,
                    params,
                    False
                    )
                waitForm.ShowDialog(owner)
                success = params.Success
            End Using
        Catch ex As Exception
            log.Error(ex)
            success = False
        End Try

        Return success
    End Function

    Public Function AccessDeviceLogic(access As ISecurity.AccessType, e As RequestEventArgs, owner As ContainerControl,
                                      Optional logicItem As LogicDataItem = Nothing,
                                      Optional fileData As SettingsFileData = Nothing,
                                      Optional saveAfterwards As Boolean = True,
                                      Optional status As WaitView = Nothing,
                                      Optional isSettingsCompare As Boolean = False) As Boolean
        Using log.VerboseCall()
            Dim success As Boolean = False
            Try
                ' Without an explicit item, logic index 0 of fileData is used, or of the current
                ' file when fileData is Nothing.
                If (logicItem Is Nothing) Then
                    logicItem = GetLogicItem(0, fileData)
                End If

                ' With no view, a new progress dialog is shown. With one, the transfer runs inline
                ' on the caller's view, as when called from the settings transfer that is already
                ' inside a dialog.
                If status Is Nothing Then
                    Using waitForm As New WaitView
                        Dim params As New AccessParams(access, e, owner, True, waitForm, True, fileData, isSettingsCompare, saveAfterwards, logicItem)
                        waitForm.Initialize(
                            "*EMPTY*",
                            "*EMPTY*",
                            "*EMPTY*",
                            True,
                            100,
                            1,
                            False,
                            AddressOf AccessDeviceLogic,
                            params,
                            False
                            )
                        waitForm.ShowDialog(owner)
                        success = params.Success
                    End Using
                Else
                    Dim params As New AccessParams(access, e, owner, True, status, True, fileData, isSettingsCompare, saveAfterwards, logicItem)
                    AccessLogicItem(params)
                    success = params.Success
                End If
            Catch ex As Exception
                log.Error(ex)
                success = False
            End Try

            Return success
        End Using
    End Function

    ''' <summary>
    ''' Access all of the settings in the Dictionary (_App.SettingDictionary) vis cmds 50 and 52 with the device.
    ''' </summary>
    ''' <param name="access">Read of Edit.</param>
    ''' <param name="fileData">SettingsFileData object to be used to convey a change in action.</param>
    ''' <returns>True if success.</returns>
    ''' <remarks>
    ''' </remarks>
    Public Overridable Function AccessAllDeviceSettings(status As WaitView, access As ISecurity.AccessType, e As RequestEventArgs, Optional fileData As SettingsFileData = Nothing) As Boolean
        ' Reads or sends all device settings in packets of up to 30 values, one request per
        ' packet, advancing the progress bar by settings enumerated. Returns False on the first
        ' failed packet.
        Using log.VerboseCall()
            Dim success As Boolean = True

            Try

                ' Local variables for the WaitView progress.
                Dim cnt As Integer
                Dim requestCnt As Integer
                Dim statusString As String

                ' Local variables to use when accessing All Settings.
                Dim baseEventArgs As SendDataEventArgs
                Dim settings As IEnumerator = Nothing
                Dim groupCount As Integer = 0
                Dim result As Boolean = True
                Dim settingsCount As Integer = 0
                ' Verify we are connected.
                If Not MyBase.IsCommsOpen Then
                    ' Don't Log the reason since we Log in the CommsOpen Setter.
                    Return False
                End If

                ' Set the status view label1 text to the current access type.
                statusString = CStr(BaseSecurity.GetAccessTypeItems()(access))
                status.UpdateMessage1(
                    String.Format(MLString.ml_string(767, "Accessing Settings ({0})"), statusString))
                ' Set the progress bar for use.
                status.ResetProgressIndication()
                'Set the progress bar Maximum = to Count of Ccfield, assuming each option in the ccField will be read. 
                status.UpdateProgressMax(_dac.SettingsFileData.Settings.Count)
                ' cnt counts every enumerated setting, including rejected ones, so it reaches
                ' settingsCount exactly when the enumeration ends.
                cnt = 0

                ' Setup local variables.
                requestCnt = 0
                baseEventArgs = New SendDataEventArgs()
                ' Read in a valid CCValue.
                Dim ccValueString As String = "1"
                ' The rules may replace this default of "1". Whatever string remains must be an
                ' integer.
                _appRules.ReadCCField(ccValueString)
                ' CInt throws on a non-numeric value, and the Catch turns that into False. The CC
                ' value decides which settings exist for this device version.
                Dim ccValue As New DeviceCCData(CInt(ccValueString))

                ' Create the enumerator object for settings in the collection.
                settings = GetSettingsByOrder(_dac, settingsCount, ccValue, access = ISecurity.AccessType.Read)

                ' The exit test sits at the bottom, so at least one request is sent even when
                ' settingsCount is zero. The enumerator yields exactly settingsCount items, so
                ' once it is drained cnt equals settingsCount and the loop ends. A failed packet
                ' ends it early.
                Do
                    ' Setup for the groupCount loop.
                    baseEventArgs.RemoveAllDeviceData()
                    ' Setup a groupCount count.
                    groupCount = 0

                    ' Loop through the settings enumerator until we reach our group limit.
                    ' While calling HandleAccessAllSettingsRequest we were counting only those settings which are added to request,
                    'Added new conditional loop logic which runs till we reach Transfer limit and counting both successful and failed settings which are added to request.
                    Do While settings.MoveNext

                        ' Increment the group count.
                        cnt += 1
                        ' Increment the device access to device count.
                        ' Check if the access info method was successful or not.
                        If AddDataFromDeviceSettingName(baseEventArgs, access, CType(settings.Current, SettingsCollection.SettingItem).Name, ccValue, False) Then
                            groupCount += 1
                        End If
                        ' Only settings actually added count toward the limit of 30, so each
                        ' packet carries at most 30 values while the inner loop may skip past
                        ' rejected ones. Example: if items 5 and 12 are rejected, the first packet
                        ' closes after item 32 with 30 values.
                        If groupCount >= 30 Then
                            Exit Do
                        End If
                    Loop
                    ' Increment the request number for later displaying.
                    requestCnt += 1
                    ' Change the value of the progress bar to be equal to the incremented device access
                    status.SetProgressValue(cnt)

                    'Creating a new instance of request parameters since the arraylist has been cleared in previous command
                    Dim parameters As New RequestParameters(String.Format("{0} AllDeviceSettings Packet{1}", access, requestCnt),
                   baseEventArgs.ToDeviceDataArray, 10000, e.ShowTxEvents)
                    ' Each packet replaces e.Request, so after the loop e holds only the last
                    ' packet.
                    e.Request = parameters

                    ' On Read, each packet's values are stored as soon as it returns.
                    If Not HandleAccessAllSettingsRequest(access, e, fileData) Then
                        ' Set the result and break out of the Do loop.
                        result = False
                        Exit Do
                    End If

                    'continue until we finish with all the settings in SettingFileData.SettingItems
                Loop Until cnt >= settingsCount

                success = result
                Return success

            Catch ex As Exception
                log.Error(ex)
                Return False

            End Try
        End Using
    End Function

    ''' <summary>
    ''' This resorts the settings with the transfer order 
    ''' </summary>
    ''' <param name="dac"></param>
    ''' <param name="count"></param>
    ''' <returns>Ienumerator becasue other code still treat it as an ienumerable</returns>
    ''' <remarks>Enumerators do not expose this the sortedList method; therefore we will know
    ''' not have a sorted list method on Settings built that only address this ONE time transfer
    ''' sort.</remarks>
    Public Function GetSettingsByOrder(dac As BaseDac,
                                       ByRef count As Integer,
                                       deviceCCData As DeviceCCData,
                                       isDownload As Boolean) As IEnumerator
        Using log.VerboseCall()
            Dim settingsEnumerator As IEnumerator = dac.SettingsFileData.Settings.SettingItems.GetEnumerator
            Dim settingsSorted As New SortedList
            Dim settingsTransferOrder As New SortedList
            Dim settingsToTransfer As ArrayList
            count = 0
            While settingsEnumerator.MoveNext
                Dim item As SettingsCollection.SettingItem = CType(settingsEnumerator.Current, SettingsCollection.SettingItem)
                Dim itemName As String = item.Name
                If dac.SettingNames.ContainsKey(itemName) Then
                    Dim objectId As String = dac.SettingNames(itemName).ObjectId
                    Dim screenObj As ScreenObjectCollection.ScreenObjectItem = dac.ScreenObjects(objectId, deviceCCData)
                    ' A Nothing screen object means the object does not exist for this CC version,
                    ' so the setting is dropped and not counted.
                    If screenObj Is Nothing Then
                        log.VerboseFormat("Setting excluded, {0} because the was not a valid work object for version {1}", itemName, deviceCCData.CCValue.ToString())
                    Else

                        Dim transferOrder As Integer
                        ' Read access passes isDownload True, so reads follow DownloadOrder and
                        ' edits follow UploadOrder.
                        If isDownload Then
                            transferOrder = screenObj.DownloadOrder
                        Else
                            transferOrder = screenObj.UploadOrder
                        End If
                        ' Items whose CC field excludes this version are dropped and not counted.
                        If _appRules.CCIsIncludedInCCField(screenObj.CCField, deviceCCData, "") Then
                            ' put the settingObject in the sorted order
                            If ScreenObjectCollection.ScreenObjectItem.RequiresTransferOrder(transferOrder) Then
                                ' SortedList.Add throws ArgumentException on a duplicate key. Two
                                ' included screen objects sharing a transfer order, or two items
                                ' sharing a name in the alphabetical list, abort the whole
                                ' enumeration.
                                settingsTransferOrder.Add(transferOrder, item)
                            Else
                                ' just add the device Item to the SortedList so that it is alpha sorted
                                settingsSorted.Add(item.Name, item)
                            End If

                            ' count covers only included items in either list, so it always equals
                            ' the length of the returned enumeration, which the caller's packet
                            ' loop depends on.
                            count += 1
                        Else
                            log.VerboseFormat("Setting excluded, {0} because version {1} was not in CC field:{2}", itemName, deviceCCData.CCValue.ToString(), screenObj.CCField)
                        End If
                    End If

                Else
                    ' Items missing from SettingNames are never transferred or counted. Their name
                    ' is tried as an object id only to decide whether to warn, and program
                    ' settings produce no warning.
                    Dim screenObj As ScreenObjectCollection.ScreenObjectItem = dac.ScreenObjects(itemName, deviceCCData)
                    If screenObj IsNot Nothing AndAlso
                            screenObj.ObjectType <> ScreenObjectCollection.ScreenObjectType.ProgramSetting Then
                        log.WarnFormat("[{0}] is not in SettingNames Collection.  Remove from DefaultSettings.", itemName)
                    End If

                End If
            End While

            ' at this point We have populated the sorted list.
            ' We will be adding all of the items in the SortedList to an array list
            ' which is the most flexible way of modifying the Enumerations.
            settingsToTransfer = New ArrayList(settingsTransferOrder.Values)
            ' Explicitly ordered items come first in ascending transfer order, then the rest in
            ' name order.
            settingsToTransfer.AddRange(settingsSorted.Values)

            settingsEnumerator = Nothing
            settingsSorted = Nothing
            settingsTransferOrder = Nothing
            Return settingsToTransfer.GetEnumerator
        End Using
    End Function
    ''' <summary>
    ''' Sets the device port connection status (Connected).
    ''' </summary>
    ''' <returns>True if success.</returns>
    ''' <remarks>Issues a command 30 (CMD_SET_DATA) to the device.</remarks>
    Public Function SetPortConnectionStatus(value As String, e As RequestEventArgs) _
        As Boolean
        Dim success As Boolean = True

        Try
            ' The data type depends on the device's real-time CC data, so this needs the real-time
            ' callback.
            Dim dataType As DeviceDataType = _dac.GetSettingDataType(_dac.CommonKeys.PortConnection, _getRealTimeCCData.Invoke())
            Dim rArgs As RequestEventArgs = GetNewRequestArgs(
                New RequestParameters("Set Port Connection Status",
                                      New SendDataEventArgs.DeviceData(value, _dac.CommonKeys.PortConnection, dataType),
                                      10000,
                                      True),
                e)
            Dim rSaveArgs As New RequestSaveArgs(False, False, False, False)
            ' Any exception returns False.
            success = RequestEditKey(rArgs, rSaveArgs, False, True, Nothing)

        Catch ex As Exception
            log.Error(ex)
            Return False

        End Try

        Return success
    End Function

    Protected Overridable Sub AccessAllSettings(params As AccessParams)
        Try
            Using log.VerboseCall()

                Dim sw As Stopwatch = Stopwatch.StartNew()

                With params
                    ' Fails early without adding diagnostics when communications are closed.
                    If Not MyBase.IsCommsOpen Then
                        .Success = False
                        log.Warn("AccessAllSettings Error, Invalid Comms!")
                        Exit Sub
                    End If

                    ' Check the required access level.
                    If (.Access = ISecurity.AccessType.Edit) Then
                        ' Sending settings needs at least Manufacture access. A denied or
                        ' cancelled check fails the transfer before any rules run.
                        If Not AccessCheck(ISecurity.AccessLevels.Manufacture, .Owner, .EventArgs) Then
                            .Success = False
                            Exit Sub
                        ' Missing edit rights on logic only drop the logic part. The settings are
                        ' still sent.
                        ElseIf .EnableLogicAccess AndAlso
                                Not _security.IsValidEditKey(_dac.CommonKeys.LogicSettings) Then
                            .EnableLogicAccess = False
                        End If
                    End If

                    If .Success Then
                        Dim fileSettings As SettingsCollection = Nothing
                        ' Compare settings are passed only when both FileData and its Settings
                        ' exist. Otherwise the rules get Nothing.
                        If .FileData IsNot Nothing AndAlso .FileData.Settings IsNot Nothing Then fileSettings = .FileData.Settings
                        _appRules.PreAccessSettingsRules(.StatusView,
                                                         .Access,
                                                         .Success,
                                                         .IsSettingsCompare,
                                                         .EnableLogicAccess,
                                                         fileSettings)
                        If Not .Success Then
                            log.Warn("Failed to Access All Custom Settings!")
                            .EventArgs.Diagnostics.AddUnhandledError(MLString.ml_string(1244, "Failed to Access All Custom Device Settings."), False)
                        End If
                    End If

                    ' Each stage runs only while Success is still True, in this order: pre rules,
                    ' settings, logic, post rules, save. A Success cleared by any stage stops
                    ' every later one.
                    If (.Success AndAlso Not AccessAllDeviceSettings(.StatusView, .Access, .EventArgs, .FileData)) Then
                        log.Warn("Failed to Access All Settings!")
                        .EventArgs.Diagnostics.AddUnhandledError(MLString.ml_string(1245, "Failed to Access All Generic Device Settings."), False)
                        .Success = False
                    End If

                    ' Logic reuses this dialog's view instead of opening a second dialog.
                    If (.Success AndAlso .EnableLogicAccess AndAlso
                        Not AccessDeviceLogic(.Access, .EventArgs, .Owner, .LogicItem, .FileData, .SaveAfterwards, .StatusView, .IsSettingsCompare)) Then
                        .EventArgs.Diagnostics.AddUnhandledError(MLString.ml_string(1246, "Failed to Access Device Logic."), False)
                        .Success = False
                    End If

                    If .Success Then
                        _appRules.PostAccessSettingsRules(.StatusView,
                                                          .Access,
                                                          .Success,
                                                          .IsSettingsCompare)
                        If (Not .Success) Then .EventArgs.Diagnostics.AddUnhandledError(MLString.ml_string(1248, "Failed to Run Post-Access Settings Rules."), False)
                    End If

                    If (.Success AndAlso .Access = ISecurity.AccessType.Edit) Then
                        .StatusView.DisplayProgress = False
                        .StatusView.UpdateMessage1(MLString.ml_string(379, "Saving Data..."))
                        ' Save the file to EEPROM (Request Save Settings).
                        Dim saveCanceled As Boolean = False
                        ' A save the user cancelled does not fail the transfer.
                        If Not (RequestSave(.EventArgs, saveCanceled, 30000, False, Nothing)) And Not (saveCanceled) Then
                            log.Warn("Failed to Save All Settings!")
                            .EventArgs.Diagnostics.AddUnhandledError(MLString.ml_string(766, "Failed to Save All Settings!"), False)
                            .Success = False
                        End If
                    End If

                    ' Any failed read, including a denied or cancelled one, reloads defaults into
                    ' the target so partially read values are not kept.
                    If Not .Success AndAlso .Access = ISecurity.AccessType.Read Then
                        ' We didn't read anything, so make sure we don't have stale data.  This should only happen for InitWithDevice.
                        Using database As New Basler.IXSATRO.DataLibrary.MainDatabase(_databasePathandName)
                            ' Defaults go to FileData when it is given, otherwise to the current
                            ' file.
                            If (.FileData IsNot Nothing) Then
                                .FileData.Settings.LoadDefaultSettings(database, "**EMPTY**")
                                .FileData.LogicData.LoadDefaultLogic(database, "**EMPTY**")
                            Else
                                _dac.SettingsFileData.Settings.LoadDefaultSettings(database, "**EMPTY**")
                                _dac.SettingsFileData.LogicData.LoadDefaultLogic(database, "**EMPTY**")
                            End If
                        End Using
                    End If
                End With

                sw.Stop()
                log.VerboseFormat("Elapsed time {0} msec", sw.ElapsedMilliseconds)
            End Using
        Catch ex As Exception
            log.Error(ex)
            ' Exceptions are added to the diagnostics as well as logged, so callers can show them.
            params.EventArgs.Diagnostics.AddUnhandledError(ex)
            params.Success = False
        End Try
    End Sub

    Protected Overridable Sub AccessAllSecuritySettings(params As AccessParams)
        Try
            With params
                If Not MyBase.IsCommsOpen Then
                    .Success = False
                    Exit Sub
                End If

                ' Six steps are shown, but only two points are set: 3 of 6 before the request and
                ' 6 of 6 after it. CInt(6 / 2) = 3.
                Dim totalSteps As Integer = 6
                ' Without FullManufacture access nothing is transferred and the step fails.
                If Not AccessCheck(ISecurity.AccessLevels.FullManufacture, .Owner, .EventArgs) Then
                    .Success = False
                    Exit Sub
                End If

                _appRules.PreAccessSecurityRules(.StatusView,
                                                 .Access,
                                                 .Success,
                                                 .IsSettingsCompare)
                If Not .Success Then Exit Sub

                ' Set the status view label1 text to the current access type.
                Dim statusString As String = CStr(BaseSecurity.GetAccessTypeItems()(.Access))
                .StatusView.UpdateMessage1(String.Format(MLString.ml_string(381, "Accessing Security Settings ({0})"), statusString))

                ' Set the progress bar for use.
                .StatusView.ResetProgressIndication()
                .StatusView.UpdateProgressMax(totalSteps)
                .StatusView.SetProgressValue(CInt(totalSteps / 2))

                ' Setup local variables.
                Dim ccValueString As String = "1"
                _appRules.ReadCCField(ccValueString)
                Dim ccValue As New DeviceCCData(CInt(ccValueString))

                ' Get the SendDataEventArgs object populated for the Device Access type given.
                Dim baseEventArgs As New SendDataEventArgs()

                ' Add the necessary first params to the baseEventArgs.
                ' Get the Device Setting names which must be Accessed.
                For Each settingName As String In _security.GetSettingNames(.Access, ccValue)
                    ' Only security-type settings the user may access are added. Others are
                    ' skipped with a verbose log.
                    AddDataFromDeviceSettingName(baseEventArgs, .Access, settingName, ccValue, True)
                Next

                ' Check if we want to send this request.
                If (baseEventArgs Is Nothing) OrElse (baseEventArgs.Count() <= 0) Then
                    .Success = False
                    Exit Sub
                End If

                ' If we made it here then create a request args object.
                Dim parameters As New RequestParameters(
                    String.Format("{0} AllSecuritySettings Packet", .Access),
                    baseEventArgs.ToDeviceDataArray,
                    5000,
                    .EventArgs.ShowTxEvents)

                ' All security settings travel in one packet with a 5-second timeout.
                .EventArgs.Request = parameters

                ' NOTE: This handles the Actual Access (Send or Receive).
                If Not HandleAccessAllSettingsRequest(.Access, .EventArgs, .FileData) Then
                    If .Access = ISecurity.AccessType.Read Then
                        .EventArgs.Diagnostics.AddUnhandledError(MLString.ml_string(1249, "Failed to Read All Security."), False)
                    ElseIf .Access = ISecurity.AccessType.Edit Then
                        .EventArgs.Diagnostics.AddUnhandledError(MLString.ml_string(1250, "Failed to Send All Security."), False)
                    End If
                    .Success = False
                End If

                ' Step 6 (Save Data to Memory) is done in _Protocol.HandleReceiveData().
                .StatusView.SetProgressValue(totalSteps)

                ' At this point we have either completed a Send and we are done; or we have received data, in which case
                ' we need to process it and save it.
                If (.Success) Then
                    _appRules.PostAccessSecurityRules(.StatusView, .Access, .Success, .IsSettingsCompare)
                    If Not .Success Then .EventArgs.Diagnostics.AddUnhandledError(MLString.ml_string(1248, "Failed to Run Post-Access Settings Rules."), False)
                End If

                ' A save also needs SaveAfterwards, so callers can batch several transfers before
                ' one save.
                If .SaveAfterwards AndAlso
                        .Success AndAlso .Access = ISecurity.AccessType.Edit Then
                    .StatusView.DisplayProgress = False
                    .StatusView.UpdateMessage1(MLString.ml_string(379, "Saving Data..."))
                    ' Save the file to EEPROM (Request Save Settings).
                    Dim saveCanceled As Boolean = False
                    ' This calls the base save overload directly, so the settings-file name is not
                    ' updated after a security save, unlike settings and logic saves.
                    If Not RequestSave(.EventArgs, saveCanceled, False, True, 30000, False, Nothing) And Not saveCanceled Then
                        log.Warn("Failed to Save All Security")
                        .EventArgs.Diagnostics.AddUnhandledError(MLString.ml_string(382, "Failed to Save All Security"), False)
                        .Success = False
                    End If
                End If

            End With
        Catch ex As Exception
            log.Error(ex)
            params.EventArgs.Diagnostics.AddUnhandledError(ex)
            params.Success = False
        End Try
    End Sub

    ''' <summary>
    ''' Transfers the logic code file, then the logic picture file, for params.LogicItem. Each step
    ''' runs only if the previous one succeeded.
    ''' </summary>
    Protected Overridable Sub AccessLogicItem(params As AccessParams)
        Try
            Dim securityAccess As Boolean = False

            ' Validate Arguments
            With params
                If Not MyBase.IsCommsOpen Then
                    .Success = False
                    Exit Sub
                End If

                ' Pre rules run only while Success is True. A rule failure ends the transfer
                ' before any file access.
                If .Success Then
                    _appRules.PreAccessLogicRules(.StatusView,
                                                  .Access,
                                                  .Success,
                                                  .IsSettingsCompare)
                    If Not .Success Then
                        log.Warn("Failed to Access Logic!")
                        .EventArgs.Diagnostics.AddUnhandledError("Failed to Access Logic.", False)
                        Exit Sub
                    End If
                End If

                Dim settingName As String = ""
                Dim data As Byte() = {}
                ' Setup the log message.
                Dim dataName As String = String.Format("{0} LogicData", .Access.ToString())

                ' Request Read, Write or Edit Access.
                ' The first two (read/edit) are for the datafile and the program and edit is to program the device.
                settingName = _dac.CommonKeys.LogicSettings

                ' Reading needs only the read key. Sending first rejects an invalid logic scheme,
                ' then prompts for log on up to the setting's write access level, then still
                ' checks the edit key.
                Select Case .Access
                    Case ISecurity.AccessType.Read
                        securityAccess = _security.IsValidReadKey(settingName)
                    Case ISecurity.AccessType.Edit

                        ' LogicItem must be set for Edit. AccessDeviceLogic fills it from
                        ' GetLogicItem when it is not given.
                        If Not .LogicItem.PLCCodeValid Then
                            ' InternalLogic code was invalid
                            CustomMessageBoxController.ShowMessage(.Owner,
                                                                   MLString.ml_string(384, "The Logic scheme is invalid."),
                                                                   MLString.ml_string(385, "You must correct and save the Logic scheme before uploading to the device."),
                                                                           "IXSATROPlus®",
                                                                           MessageBoxButtons.OK,
                                                                           MessageBoxIcon.Exclamation,
                                                                           False,
                                                                           True)
                            .Success = False
                            Exit Sub
                        End If
                        _security.PromptUntilRequiredAccess(_dac.GetSettingWriteAccess(settingName, _getRealTimeCCData.Invoke), MLString.ml_string(4662, "Log in"), .Owner, False, Nothing, Nothing)
                        securityAccess = _security.IsValidEditKey(settingName)
                End Select

                ' Verify securityAccess is allowed.
                If Not securityAccess Then
                    log.WarnFormat("{0}; Access Denied!", dataName)
                    .Success = False
                    Exit Sub
                End If

                ' ReadFile fills data with the file's bytes. On success they are stored in
                ' FileData, or in the current file when FileData is Nothing.
                If .Access = ISecurity.AccessType.Read Then
                    ' Reading the Settings File.
                    If Not MyBase.ReadFile(.EventArgs, settingName, data, False, 5000, MLString.ml_string(386, "Reading LogicData..."), dataName, .StatusView, Nothing, True) Then
                        .EventArgs.Diagnostics.AddUnhandledError(MLString.ml_string(1251, "Failed to Read Logic Data File."), False)
                        .Success = False
                    Else
                        ' Save the File to the _App object for local storage.
                        SaveLogicValue(data, settingName, .FileData)
                    End If
                ' Trailing CR and LF characters are stripped before the code is converted to
                ' bytes.
                ElseIf .Access = ISecurity.AccessType.Edit Then
                    ' Sending the Settings File.
                    'These rungs are needed when we write back to the device a decompressed file.
                    data = BinaryUtils.ConvertAsciiToByteArray(VerifyPLCCodeEnding(.LogicItem.PLCCode), DeviceDataType.String, True)
                    'End of Logic Translation Fix.

                    If Not MyBase.SendFile(.EventArgs, settingName, data, False, 5000, MLString.ml_string(387, "Sending LogicData..."), dataName, .StatusView, .Owner, False, False) Then
                        .EventArgs.Diagnostics.AddUnhandledError(MLString.ml_string(1252, "Failed to Send Logic Data File."), False)
                        .Success = False
                    End If
                End If

                ' The picture file is accessed only after the code file succeeded.
                If .Success Then
                    ' Setup the log message.

                    ' Request Read, Write or Edit Access.
                    ' Use one (Read/Edit) for the datafile and the program and one (edit) to program the device.
                    settingName = _dac.CommonKeys.LogicSettingsPic
                    dataName = String.Format("{0} LogicPicFile", .Access.ToString())

                    Select Case .Access
                        Case ISecurity.AccessType.Read
                            securityAccess = _security.IsValidReadKey(settingName)
                        Case ISecurity.AccessType.Edit
                            securityAccess = _security.IsValidEditKey(settingName)
                    End Select

                    ' Verify securityAccess is allowed.
                    If Not securityAccess Then
                        ' If this check fails, the code file has already been read or sent. Only
                        ' the picture file is skipped, and Success is False.
                        log.WarnFormat("{0}; Access Denied!", dataName)
                        .Success = False
                        Exit Sub
                    End If

                    If .Access = ISecurity.AccessType.Read Then
                        ' Reading the Settings File.
                        If Not MyBase.ReadFile(.EventArgs, settingName, data, False, 5000, MLString.ml_string(388, "Reading LogicPicFile..."), dataName, .StatusView, Nothing, True) Then
                            .EventArgs.Diagnostics.AddUnhandledError(MLString.ml_string(1253, "Failed to Read Logic Pic File."), False)
                            .Success = False
                        Else
                            ' Save the File to the _App object for local storage.
                            SaveLogicValue(data, settingName, .FileData)
                        End If
                    ' The picture is sent exactly as stored, with no conversion.
                    ElseIf .Access = ISecurity.AccessType.Edit Then
                        ' Sending the Settings File.
                        'These rungs are needed when we write back to the device a decompressed file.
                        data = .LogicItem.LogicPicFile
                        'End of Logic Translation Fix.
                        If Not MyBase.SendFile(.EventArgs, settingName, data, False, 5000, MLString.ml_string(389, "Sending LogicPicFile..."), dataName, .StatusView, .Owner, False, False) Then
                            .EventArgs.Diagnostics.AddUnhandledError(MLString.ml_string(1254, "Failed to Send Logic Pic File."), False)
                            .Success = False
                        End If
                    End If
                End If
                'post logic rules begins

                If (.Success) Then
                    _appRules.PostAccessLogicRules(.StatusView,
                                                   .Access,
                                                   .Success,
                                                   .IsSettingsCompare)
                    If Not .Success Then .EventArgs.Diagnostics.AddUnhandledError(MLString.ml_string(5008, "Failed to Run Post-Access Logic Rules."), False)
                End If

                ' Save the file to EEPROM (Request Save Settings).
                If .SaveAfterwards AndAlso
                                        .Success AndAlso .Access = ISecurity.AccessType.Edit Then
                    .StatusView.DisplayProgress = False
                    .StatusView.UpdateMessage1(MLString.ml_string(379, "Saving Data..."))
                    Dim saveCanceled As Boolean = False
                    ' This uses the overload in this class, so a logic save also updates the
                    ' settings-file name.
                    If Not RequestSave(.EventArgs, saveCanceled, 30000, False, Nothing) And
                                            Not (saveCanceled) Then
                        log.Warn("Failed to Save All Logic")
                        .EventArgs.Diagnostics.AddUnhandledError(MLString.ml_string(390, "Failed to Save All Logic"), False)
                        .Success = False
                    End If
                End If
            End With
        Catch ex As Exception
            log.Error(ex)
            params.EventArgs.Diagnostics.AddUnhandledError(ex)
            params.Success = False
        End Try
    End Sub

    Protected Overridable Function PreConnectionOnlyRules(owner As ContainerControl) As Boolean
        Dim success As Boolean = True

        ' For Market specific PreConnectionOnly rules
        If Not (_appRules.PreConnectionOnlyRules(owner)) Then success = False

        Return success
    End Function

#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Callback for the settings dialog. Finally always closes the form, so ShowDialog returns even
    ''' after an exception.
    ''' </summary>
    Private Sub AccessAllSettings(ByVal closeFormDelegate As WaitView.CloseFormDelegate, progressView As IStatusView, ByVal state As Object)

        Dim params As AccessParams = DirectCast(state, AccessParams)
        Try
            AccessAllSettings(params)

        Catch ex As Exception
            log.Error(ex)
            params.Success = False

        Finally
            closeFormDelegate()

        End Try

    End Sub

    ''' <summary>
    ''' Same pattern for the security dialog.
    ''' </summary>
    Private Sub AccessAllSecuritySettings(ByVal closeFormDelegate As WaitView.CloseFormDelegate, progressView As IStatusView, ByVal state As Object)

        Dim params As AccessParams = DirectCast(state, AccessParams)
        Try
            AccessAllSecuritySettings(params)

        Catch ex As Exception
            log.Error(ex)
            params.Success = False

        Finally
            closeFormDelegate()

        End Try

    End Sub

    ''' <summary>
    ''' Same pattern for the logic dialog.
    ''' </summary>
    Private Sub AccessDeviceLogic(ByVal closeFormDelegate As WaitView.CloseFormDelegate, progressView As IStatusView, ByVal state As Object)

        Dim params As AccessParams = DirectCast(state, AccessParams)

        Try
            AccessLogicItem(params)

        Catch ex As Exception
            log.Error(ex)
            params.Success = False

        Finally
            closeFormDelegate()

        End Try

    End Sub

    ''' <summary>
    ''' Get the Logic item from the main MDI parent
    ''' </summary>
    ''' <param name="logicItemIndex">a zero based index into the settings collection. If nothing or a negative number then zero will be used.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetLogicItem(Optional logicItemIndex As Integer = 0, Optional fileData As SettingsFileData = Nothing) As LogicDataItem

        ' Index 0 is the only one used in this class.
        If (fileData Is Nothing) Then
            Return _dac.SettingsFileData.LogicData(logicItemIndex)
        Else
            Return fileData.LogicData(logicItemIndex)
        End If

    End Function

    ''' <summary>
    ''' Adds the data necessary to use a given Setting to a SendDataEventArgs object.
    ''' </summary>
    ''' <returns>True if success.</returns>
    ''' <remarks></remarks>
    Private Function AddDataFromDeviceSettingName(data As SendDataEventArgs, access As ISecurity.AccessType, settingName As String, ccData As DeviceCCData,
                                                  Optional attemptAsSecuritySetting As Boolean = False) As Boolean
        Dim success As Boolean = False
        Dim key As String
        Dim value As String = ""
        Dim dtType As DeviceDataType

        Try
            With _dac
                ' A screen object missing for ccData makes the data-type lookup throw. Any
                ' exception is logged with access and settingName, and False is returned.
                Dim objectId As String = .SettingNames(settingName).ObjectId
                ' Get the data from the Settings dictionary.
                key = .SettingNames(settingName).SettingKey
                Dim screenObject As ScreenObjectCollection.ScreenObjectItem = .ScreenObjects(objectId, ccData)
                dtType = screenObject.SettingDataType()
                Dim objecttype As ScreenObjectCollection.ScreenObjectType = screenObject.ObjectType

                Dim validType As Boolean = False
                ' The flag selects which object types qualify: security types for the security
                ' transfer, device types for the settings transfer.
                If (attemptAsSecuritySetting) Then
                    If ScreenObjectCollection.ScreenObjectItem.IsSecuritySetting(objecttype) Then
                        validType = True
                    End If
                Else
                    If ScreenObjectCollection.ScreenObjectItem.IsDeviceSetting(objecttype) Then
                        validType = True
                    End If
                End If

                If (validType) Then
                    Dim securityOK As Boolean = False

                    ' Check privs.
                    Select Case access
                        ' Read sends an empty value. Edit sends the value stored under
                        ' settingName.
                        Case ISecurity.AccessType.Read
                            securityOK = _security.IsValidReadKey(key)
                        Case ISecurity.AccessType.Edit
                            securityOK = _security.IsValidEditKey(key)
                            value = _dac.SettingsFileData.Settings(settingName).Data
                    End Select

                    ' Returns False without error when access is too low, the type does not
                    ' qualify, or the key is empty. The caller just skips the setting.
                    If securityOK Then
                        ' Do not add a setting if it does not have a valid key value.
                        If (key <> "") Then
                            data.AddDeviceData(value, key, dtType)
                            success = True
                        Else
                            log.WarnFormat("{0}: AddInfoFromDeviceSetting; Setting Has No Valid Key: {1}", access, settingName)
                        End If
                    Else
                        log.VerboseFormat("{0}: AddInfoFromDeviceSetting; Setting requires higher security level: {1}", access, settingName)
                    End If
                Else
                    log.VerboseFormat("{0}: AddInfoFromDeviceSetting; Not a Valid Device Setting: {1}", access, settingName)
                End If
            End With

        Catch ex As Exception
            ex.Data.Add("access", access)
            ex.Data.Add("settingName", settingName)
            log.Error(ex)
            Return False

        End Try

        Return success
    End Function

    ''' <summary>
    ''' Handle the AccessAllSettings Request.
    ''' </summary>
    ''' <param name="access">Whether to Read or Edit.  Make sure settings can be used with this mode.</param>
    ''' <param name="e">The args containing applicable information.</param>
    ''' <returns>True on Success.</returns>
    ''' <remarks></remarks>
    Private Function HandleAccessAllSettingsRequest(access As ISecurity.AccessType, e As RequestEventArgs, Optional fileData As SettingsFileData = Nothing) As Boolean

        HandleAccessAllSettingsRequest = True

        Select Case access

            Case ISecurity.AccessType.Read
                ' NOTE: The Request Read Key is Sent to the device, in live mode this happens to collect the current Settings 
                ' that is been set in the device to verify with the Security Rules .
                If RequestReadKey(e, True, True) Then
                    ' Values come back in e.Request.KVPairs and go to fileData when it is given,
                    ' otherwise to the current file.
                    SaveAllSettingValues(e.Request.KVPairs, fileData)
                Else
                    HandleAccessAllSettingsRequest = False
                End If
            Case ISecurity.AccessType.Edit
                ' The caller saves once after all packets succeed.
                Dim rssArgs As New RequestSaveArgs(False, False, False, False)
                If Not RequestEditKey(e, rssArgs, False, True, Nothing) Then
                    HandleAccessAllSettingsRequest = False
                    ' If we can't edit the key then don't raise the progress events.
                    If Not (e.Request.ResponseHadError) Then
                    Else
                    End If
                End If

        End Select

    End Function
    ''' <summary>
    ''' Saves all of the values from the key value pairs object and saves them to the _App object.
    ''' </summary>
    ''' <param name="kvPairs"></param>
    ''' <remarks></remarks>
    Private Sub SaveAllSettingValues(ByVal kvPairs As SendDataEventArgs.DeviceData(), Optional fileData As SettingsFileData = Nothing)

        ' Check kvPairs for nothing or count = 0.
        If (kvPairs IsNot Nothing) AndAlso (kvPairs.Length > 0) Then
            ' Nothing or an empty array stores nothing.
            For i As Integer = 0 To kvPairs.Length - 1
                SaveSettingValue(kvPairs(i), fileData)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Saves the single key-value pair into the _App object.
    ''' </summary>
    ''' <param name="kvPair"></param>
    ''' <remarks></remarks>
    Private Sub SaveSettingValue(ByVal kvPair As SendDataEventArgs.DeviceData, Optional fileData As SettingsFileData = Nothing)
        Dim value As String = kvPair.Value
        Dim key As String = kvPair.Key
        ' Obtain the settingName from the key.
        Dim settingName As String = _dac.SettingKeys(key).SettingName
        Dim targetSettings As SettingsCollection
        If fileData IsNot Nothing Then
            targetSettings = fileData.Settings
        Else
            targetSettings = _dac.SettingsFileData.Settings
        End If

        Select Case kvPair.Type
            ' Decimal values pass through FormatUtils.UnsetDecimalSeparator before storing. Other
            ' types are stored as received.
            Case DeviceDataType.SingleDecimal, DeviceDataType.DoubleDecimal
                value = FormatUtils.UnsetDecimalSeparator(value)
        End Select

        ' Save the setting value.
        If targetSettings.ContainsKey(settingName) Then
            targetSettings.SaveSetting(settingName, value)
        Else
            ' Settings missing from the target are added, so a read can extend the file.
            targetSettings.Add(settingName, value)
        End If
    End Sub

    ''' <summary>
    ''' Saves the file stored in byte array value to the _App object.
    ''' </summary>
    ''' <param name="value"></param>
    ''' <param name="key"></param>
    ''' <remarks></remarks>
    Private Sub SaveLogicValue(ByVal value As Byte(), key As String, Optional fileData As SettingsFileData = Nothing)

        Dim targetLogic As LogicDataCollection
        If (fileData IsNot Nothing) Then
            targetLogic = fileData.LogicData
        Else
            targetLogic = _dac.SettingsFileData.LogicData
        End If

        ' Keys other than the two logic keys are ignored. The cases are run-time values, compared
        ' in order.
        Select Case key
            Case _dac.CommonKeys.LogicSettings
                ' Save the Logic.
                targetLogic(0).PLCCode = BinaryUtils.ByteArrayToAscii(value)
            Case _dac.CommonKeys.LogicSettingsPic
                ' Save the Logic Pic File.
                Dim path As String = "**EMPTY**"
                Dim CCValueContainingDefaultPic As String = "1"
                ' A value of at most 24 bytes that contains "DEFAULT" is a marker naming a stored
                ' default picture, not picture data. Example: "DEFAULT-X;3" gives path "X" and CC
                ' value "3". With no ";" the CC value stays "1", and with no "-" the path stays
                ' "**EMPTY**". A short compressed value that decompresses to "DEFAULT" plus CRLF
                ' loads the default with path "**EMPTY**" and CC "1". Anything else is stored as
                ' picture data.
                If value.Length <= 24 AndAlso BinaryUtils.ByteArrayToAscii(value).Contains("DEFAULT") Then
                    ' default pic stored in the CcField which starts with DEFAULT; in that case, ccFieldvalue should be read from the device and stored in the database along with the pic files.
                    ' Read the picFile including the CC field from the device and pass that to ReadDefaultPicFilesFromDatabase to retrieve it from database.
                    Dim defaultpic As String = BinaryUtils.ByteArrayToAscii(value)
                    If defaultpic.Contains(";") Then
                        Dim logicFileArray As String() = defaultpic.Split(";"c)
                        defaultpic = logicFileArray(0)
                        CCValueContainingDefaultPic = logicFileArray(1)
                    End If
                    If (defaultpic.Contains("-")) Then
                        ' Only the text between the first and second "-" is used. Example:
                        ' "DEFAULT-A-B" gives "A".
                        path = defaultpic.Split("-"c)(1)
                    End If
                    ' This routine saves the pic file to the _App object.
                    targetLogic(0).LogicPicFile = targetLogic.ReadDefaultPicFilesFromDatabase(_databasePathandName, path, CCValueContainingDefaultPic)(0)
                ElseIf value.Length <= 24 AndAlso
                    BinaryUtils.ByteArrayToAscii(ZipTools.DecompressByteArray(value)) = "DEFAULT" & vbCrLf Then
                    ' Default setting when the PIC file is not there!
                    ' This routine saves the pic file to the _App object.
                    targetLogic(0).LogicPicFile = targetLogic.
                        ReadDefaultPicFilesFromDatabase(_databasePathandName, path, CCValueContainingDefaultPic)(0)
                Else
                    ' Save the Pic File.
                    targetLogic(0).LogicPicFile = value
                End If
        End Select

    End Sub
#End Region

#Region " Misc Support Functions "

    Private Shared Function GetNewRequestArgs(request As RequestParameters, e As RequestEventArgs) As RequestEventArgs
        ' Only the device description is copied from e. The new args get their own request and the
        ' True flag.
        Return New RequestEventArgs(request, True, e.DeviceDescription)
    End Function

    ''' <summary>
    ''' Remove any trailing carriage return and line feed characters from the PLC Code.  This is a fix for the logic translation problem.
    ''' </summary>
    ''' <param name="logicCode"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function VerifyPLCCodeEnding(logicCode As String) As String
        ' PLC Code must not end with vbCrLf to avoid problems later on.
        Return logicCode.TrimEnd(New Char() {ControlChars.Cr, ControlChars.Lf})
    End Function

#End Region

#Region " AccessParams Struct "

    ''' <summary>
    ''' Carries arguments into the WaitView callback and the result back out. Success and
    ''' EnableLogicAccess are the only writable members: the transfer clears them to report failure
    ''' or to drop logic.
    ''' </summary>
    Public Class AccessParams
        Private ReadOnly _access As ISecurity.AccessType = ISecurity.AccessType.Read
        Private ReadOnly _eventArgs As RequestEventArgs
        Private ReadOnly _owner As ContainerControl
        Public Property EnableLogicAccess As Boolean
        Private ReadOnly _fileData As SettingsFileData
        Private ReadOnly _isSettingsCompare As Boolean
        Private ReadOnly _statusView As WaitView
        ''' <summary>
        ''' The constructor always overwrites this default with its success argument.
        ''' </summary>
        Public Property Success As Boolean = True
        Private ReadOnly _saveAfterwards As Boolean = True
        Private ReadOnly _logicItem As LogicDataItem

        Public ReadOnly Property Access As ISecurity.AccessType
            Get
                Return _access
            End Get
        End Property

        Public ReadOnly Property EventArgs As RequestEventArgs
            Get
                Return _eventArgs
            End Get
        End Property

        Public ReadOnly Property Owner As ContainerControl
            Get
                Return _owner
            End Get
        End Property

        Public ReadOnly Property FileData As SettingsFileData
            Get
                Return _fileData
            End Get
        End Property

        Public ReadOnly Property IsSettingsCompare As Boolean
            Get
                Return _isSettingsCompare
            End Get
        End Property

        Public ReadOnly Property StatusView As WaitView
            Get
                Return _statusView
            End Get
        End Property

        Public ReadOnly Property SaveAfterwards As Boolean
            Get
                Return _saveAfterwards
            End Get
        End Property

        Public ReadOnly Property LogicItem As LogicDataItem
            Get
                Return _logicItem
            End Get
        End Property

        Public Sub New(access As ISecurity.AccessType, e As RequestEventArgs, owner As ContainerControl, success As Boolean, statusView As WaitView,
                       Optional enableLogicAccess As Boolean = False,
                       Optional fileData As SettingsFileData = Nothing,
                       Optional isSettingsCompare As Boolean = False,
                       Optional saveAfterwards As Boolean = True,
                       Optional logicItem As LogicDataItem = Nothing
                       )
            _access = access
            _eventArgs = e
            _owner = owner
            Me.Success = success
            _statusView = statusView
            Me.EnableLogicAccess = enableLogicAccess
            _fileData = fileData
            _isSettingsCompare = isSettingsCompare
            _saveAfterwards = saveAfterwards
            _logicItem = logicItem
        End Sub
    End Class

#End Region

End Class
#End Region
