' Adapts the shared logic-editor rules to one device family by hiding or disabling logic variables
' and elements according to the device's options and user settings. Initialize must run first
' because every option check reads the IDECS_250 view of the application stored there. The base
' class drives the process through the UpdateLogicElements and UpdateLogicVariables overrides, and
' each of them fans out to small helpers that test one option and then flag a fixed list of names.
' Separately, the class chooses a logic library file through a culture-aware dialog and rewrites
' renamed identifiers in older logic pic files.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.LogicLibrary2
Imports Basler.IXSATRO.CustomControls.Common
Imports System.Windows.Forms
Imports Basler.IXSATRO.DataLibrary

Public Class DeviceLogicRules
    Inherits BaseDeviceLogicRules

    ''' <summary>
    ''' One named logger shared by every method here; the helpers report lookup failures through it
    ''' instead of rethrowing them.
    ''' </summary>
    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.DECS-250.DeviceLogicRules")

    ''' <summary>
    ''' Set once in Initialize and read by every option-based helper, so calling them before
    ''' Initialize would fail with a null reference.
    ''' </summary>
    Dim _idecs250 As IDECS_250

    ''' <summary>
    ''' DirectCast throws InvalidCastException if the application does not implement IDECS_250, so
    ''' initialization stops before the base class is set up.
    ''' </summary>
    Public Overrides Sub Initialize(ByVal app As IApplication)
        ' Stored before the base call, so the typed view is already in place if base
        ' initialization reaches the overrides below.
        _idecs250 = DirectCast(app, IDECS_250)

        MyBase.Initialize(app)
    End Sub

    ''' <summary>
    ''' Returns the chosen file path, or an empty string when no library folder exists or the user
    ''' cancels, so callers must treat an empty string as "no file".
    ''' </summary>
    Public Overrides Function GetLogicLibraryFileName() As String
        Dim fileName As String = String.Empty
        Dim directoryExists As Boolean = False

        ' Builds <exe folder>\LogicLibrary\<device name>; a language subfolder is then appended to
        ' this path.
        Dim libraryDirectoryPath = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(Application.ExecutablePath), "LogicLibrary", App.ProgramData.DeviceName)

        ' For example, a German UI culture gives "de", and the folder checked first is
        ' ...\LogicLibrary\<device>\de.
        Dim uiCultureCode = System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName

        Using [OF] As New OpenFileDialog()
            [OF].Filter = DataFile.LOGICLIBRARY_FILE_OPENFILTER
            [OF].FilterIndex = 1
            [OF].Title = String.Format(MLString.ml_string(8849, "Open {0} Logic Library File..."), "IXSATROPlus")
            ' The dialog will not accept a typed name for a file that does not exist, so a
            ' non-empty result names an existing file.
            [OF].CheckFileExists = True

            ' The UI-language folder wins; "en" is only the fallback. InitialDirectory just sets
            ' the starting folder, and the user may still browse elsewhere.
            If System.IO.Directory.Exists(System.IO.Path.Combine(libraryDirectoryPath, uiCultureCode)) = True Then
                libraryDirectoryPath = System.IO.Path.Combine(libraryDirectoryPath, uiCultureCode)
                [OF].InitialDirectory = libraryDirectoryPath
                directoryExists = True
            ElseIf System.IO.Directory.Exists(System.IO.Path.Combine(libraryDirectoryPath, "en")) = True Then
                libraryDirectoryPath = System.IO.Path.Combine(libraryDirectoryPath, "en")
                [OF].InitialDirectory = libraryDirectoryPath
                directoryExists = True
            Else
                ' neither folder was found, so show error
                MessageBox.Show(MLString.ml_string(8850, "The device's logic library was not found."),
                                MLString.ml_string(8851, "Logic Library Not Found"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' The dialog is never shown in this branch, so fileName stays empty and is
                ' returned after the Using block.
                directoryExists = False
            End If

            If directoryExists Then
                ' Cancel returns early with an empty string; the Using block still disposes the
                ' dialog on this path.
                If [OF].ShowDialog() = DialogResult.Cancel Then
                    fileName = String.Empty
                    Return fileName
                End If

                fileName = [OF].FileName
            End If
        End Using

        Return fileName
    End Function

    ''' <summary>
    ''' Base-class hook for logic elements; the sync adjustments run first, and an exception from
    ''' the unguarded PSS helper propagates to the caller.
    ''' </summary>
    Protected Overrides Sub UpdateLogicElements(logicElements As LogicLibrary2.DeviceData.LogicElements)
        UpdateSyncFunctions(logicElements)
        UpdatePSSElements(logicElements)
    End Sub

    ''' <summary>
    ''' Base-class hook for logic variables; each helper checks its own option or setting on its
    ''' own, so their order only matters when two helpers touch the same name.
    ''' </summary>
    Protected Overrides Sub UpdateLogicVariables(ByVal logicVariables As LogicLibrary2.DeviceData.DeviceLogicVariables)
        UpdatePSSInputs(logicVariables)
        UpdateSyncInputs(logicVariables)
        UpdateRemoteInputsOutputs(logicVariables)
        UpdateAEMInputsOutputs(logicVariables)
        UpdateBridgeOverTempInputs(logicVariables)
        UpdatePoleSlipInput(logicVariables)
        UpdateInputsOutputs(logicVariables)
        UpdateTransientBoostActiveInputs(logicVariables)
    End Sub

    ''' <summary>
    ''' Upgrades an older logic pic file in place by renaming identifiers, and returns False instead
    ''' of throwing when anything fails.
    ''' </summary>
    Public Overrides Function UpdateLogicPicFile(fileName As String, xmlFileVersion As String) As Boolean
        Dim success As Boolean
        Try
            ' Expects text such as "Version=2", which gives 2. Input with no "=" or with a
            ' non-numeric part throws, which the Catch turns into a False result.
            Dim majorVersion As Integer = CInt(xmlFileVersion.Split("="c)(1))

            Dim allText As String
            ' The whole file is read into memory before the same path is reopened for writing
            ' below.
            Using sr As New IO.StreamReader(fileName)
                allText = sr.ReadToEnd
                sr.Close()
            End Using

            ' Renames apply cumulatively: version 1 gets both blocks, version 2 only the second,
            ' and version 3 or later gets none, though the file is still rewritten unchanged.
            If majorVersion = 1 Then
                ' The VB Replace function compares in binary mode by default, so only exact-case
                ' matches are renamed.
                allText = Replace(allText, "PROTECTION32PICKUP", "PROTECTION32RPICKUP")
                allText = Replace(allText, "PROTECTION32TRIP", "PROTECTION32RTRIP")
            End If

            If majorVersion <= 2 Then
                allText = Replace(allText, "RCCATIVE", "NLS_ACTIVE")
                allText = Replace(allText, "VAR_PF_SELECTION", "VAR_PF_SELECT_ENABLE")
            End If

            ' Overwrites the original file; if this write fails partway, the Catch reports False
            ' and the file may be incomplete.
            Using sw As New IO.StreamWriter(fileName)
                sw.Write(allText)
                sw.Flush()
                sw.Close()
            End Using

            log.Info("Logic pic file updated.")
            success = True
        Catch ex As Exception
            log.Error("UpdateLogicPicFile: An error was generated while updating the logic pic file.")
            log.Error(ex)
            success = False
        End Try

        Return success
    End Function


    ''' <summary>
    ''' Disables the remote-module variables according to two CEM settings, and leaves them
    ''' untouched when the settings cannot be read or hold an unexpected value.
    ''' </summary>
    Private Sub UpdateRemoteInputsOutputs(ByVal logicVariables As LogicLibrary2.DeviceData.DeviceLogicVariables)
        Dim value As String
        Dim specialOutput As String

        ' Both settings are read in one Try, so a failure on either one skips every change in this
        ' method.
        Try

            value = Me.App.GetSettingValue("CEM.Enable")
            specialOutput = Me.App.GetSettingValue("CEM.CEMOutputConfig")
        Catch ex As Exception
            log.Error("Unabled to read CEMEnabled setting.")
            log.Error(ex)
            Exit Sub
        End Try


        ' Only "0" and "1" are acted on; any other value, including an empty one, is logged and
        ' nothing changes.
        If value <> "0" And value <> "1" Then
            log.Error("The data returned for CEMEnabled is unknown.")
            Exit Sub
        End If

        ' With the module disabled, its four status variables, INPUT15 to INPUT24 and OUTPUT12 to
        ' OUTPUT35 are all disabled for pickup and dropout.
        If value = "0" Then
            ' One Try covers the whole list, so the first missing name stops the remaining calls
            ' in this block.
            Try
                logicVariables("CEM_CONNECTED").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("CEM_COMMS_FAILURE").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("CEM_DUP_CEM").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("CEM_HW_MISMATCH").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("INPUT15").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("INPUT16").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("INPUT17").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("INPUT18").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("INPUT19").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("INPUT20").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("INPUT21").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("INPUT22").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("INPUT23").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("INPUT24").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)

                logicVariables("OUTPUT12").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("OUTPUT13").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("OUTPUT14").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("OUTPUT15").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("OUTPUT16").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("OUTPUT17").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("OUTPUT18").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("OUTPUT19").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("OUTPUT20").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("OUTPUT21").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("OUTPUT22").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("OUTPUT23").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("OUTPUT24").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("OUTPUT25").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("OUTPUT26").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("OUTPUT27").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("OUTPUT28").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("OUTPUT29").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("OUTPUT30").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("OUTPUT31").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("OUTPUT32").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("OUTPUT33").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("OUTPUT34").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("OUTPUT35").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
            Catch ex As Exception
                log.Error(ex)
            End Try
        End If

        ' With the module enabled, the output configuration "0" disables only OUTPUT30 to
        ' OUTPUT35; any other configuration leaves every variable as it is.
        If value = "1" AndAlso specialOutput = "0" Then
            Try
                logicVariables("OUTPUT30").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("OUTPUT31").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("OUTPUT32").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("OUTPUT33").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("OUTPUT34").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("OUTPUT35").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
            Catch ex As Exception
                log.Error(ex)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Adjusts the AEM-related variables from AEMConfig.Enable, following the same
    ''' read-then-validate pattern as the CEM method above.
    ''' </summary>
    Private Sub UpdateAEMInputsOutputs(ByVal logicVariables As LogicLibrary2.DeviceData.DeviceLogicVariables)
        Dim value As String

        Try
            value = Me.App.GetSettingValue("AEMConfig.Enable")
        Catch ex As Exception
            log.Error("Unabled to read AEMEnabled setting.")
            log.Error(ex)
            Exit Sub
        End Try


        ' Unexpected values leave every variable untouched, including the two THERMAL entries
        ' below.
        If value <> "0" And value <> "1" Then
            log.Error("The data returned for CEMEnabled is unknown.")
            Exit Sub
        End If

        ' These run outside any Try for both valid values "0" and "1", so a missing THERMAL_1 or
        ' THERMAL_2 entry throws out of this method and out of UpdateLogicVariables.
        logicVariables(String.Format("THERMAL_{0}_OUT_OF_RANGE", 1)).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Enabled, True)
        logicVariables(String.Format("THERMAL_{0}_OUT_OF_RANGE", 2)).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Enabled, True)

        ' The "0" case disables 3 status variables, 144 from the eight-channel loop (8 × 4
        ' thresholds × 4 names, plus 8 × 2 out-of-range names), 16 thermal threshold names and 4
        ' output range names, 167 in all.
        If value = "0" Then
            Try
                logicVariables("AEM_CONNECTED").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("AEM_COMMS_FAILURE").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                logicVariables("DUP_AEM").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)

                ' For example, aemNum 3 and threshNum 2 build PROT3_THRESH2_PICKUP,
                ' PROT3_THRESH2_TRIP, RTDPROT3_THRESH2_PU and RTDPROT3_THRESH2_TRIP.
                For aemNum = 1 To 8
                    For threshNum = 1 To 4
                        logicVariables(String.Format("PROT{0}_THRESH{1}_PICKUP", aemNum, threshNum)).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                        logicVariables(String.Format("PROT{0}_THRESH{1}_TRIP", aemNum, threshNum)).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                        logicVariables(String.Format("RTDPROT{0}_THRESH{1}_PU", aemNum, threshNum)).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                        logicVariables(String.Format("RTDPROT{0}_THRESH{1}_TRIP", aemNum, threshNum)).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                    Next threshNum
                    logicVariables(String.Format("PROT{0}_OUT_OF_RANGE", aemNum)).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                    logicVariables(String.Format("RTD_INPUT_{0}_OUT_OF_RANGE", aemNum)).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                Next aemNum

                ' Thermal protection has only two channels, so this loop stops at 2.
                For aemNum = 1 To 2
                    For threshNum = 1 To 4
                        logicVariables(String.Format("THERMPROT{0}_THRESH{1}_PICKUP", aemNum, threshNum)).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                        logicVariables(String.Format("THERMPROT{0}_THRESH{1}_TRIP", aemNum, threshNum)).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                    Next threshNum
                Next aemNum

                For aemNum = 1 To 4
                    logicVariables(String.Format("AEM_OUTPUT_{0}_OUT_OF_RANGE", aemNum)).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.BothPickupAndDropout, False)
                Next aemNum
            Catch ex As Exception
                log.Error(ex)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' For threshold descriptions, maps nine setting names to a localized label and resolves that
    ''' label against the user-setting collection. Any other type or name falls through to the base
    ''' implementation.
    ''' </summary>
    Protected Overrides Function UpdateCustomChangeableDescription(ByVal customType As ChangeableDescriptionEnum, ByVal settingName As String) As String
        If customType = ChangeableDescriptionEnum.ThresholdEnum Then
            Select Case settingName
                Case "GEN_DEAD"
                    ' The label text, not settingName, is passed for lookup, so changing a label's
                    ' default text or its ml_string number changes what gets resolved.
                    Return App.GetDescFromSettingNameRef(MLString.ml_string(7614, "Gen Dead"), DataLibrary.SettingsCollection.SettingCollectionTypeEnum.UserSetting)
                Case "GEN_STABLE"
                    Return App.GetDescFromSettingNameRef(MLString.ml_string(7613, "Gen Stable"), DataLibrary.SettingsCollection.SettingCollectionTypeEnum.UserSetting)
                Case "GEN_FAILED"
                    Return App.GetDescFromSettingNameRef(MLString.ml_string(7612, "Gen Failed"), DataLibrary.SettingsCollection.SettingCollectionTypeEnum.UserSetting)
                Case "GEN_BREAKER_FAIL_TO_OPEN"
                    Return App.GetDescFromSettingNameRef(MLString.ml_string(7609, "Gen Breaker Fail To Open"), DataLibrary.SettingsCollection.SettingCollectionTypeEnum.UserSetting)
                Case "GEN_BREAKER_FAIL_TO_CLOSE"
                    Return App.GetDescFromSettingNameRef(MLString.ml_string(6917, "Gen Breaker Fail To Close"), DataLibrary.SettingsCollection.SettingCollectionTypeEnum.UserSetting)
                Case "GEN_BREAKER_SYNC_FAIL"
                    Return App.GetDescFromSettingNameRef(MLString.ml_string(7728, "Gen Breaker Sync Fail"), DataLibrary.SettingsCollection.SettingCollectionTypeEnum.UserSetting)
                Case "PROTECTGENBELOW10HZPICKUP"
                    Return App.GetDescFromSettingNameRef(MLString.ml_string(6459, "Gen Below 10Hz Pickup"), DataLibrary.SettingsCollection.SettingCollectionTypeEnum.UserSetting)
                Case "PROTECTGENBELOW10HZTRIP"
                    Return App.GetDescFromSettingNameRef(MLString.ml_string(6458, "Gen Below 10Hz Trip"), DataLibrary.SettingsCollection.SettingCollectionTypeEnum.UserSetting)
                Case "GENBRK"
                    Return App.GetDescFromSettingNameRef(MLString.ml_string(7248, "Generator Breaker"), DataLibrary.SettingsCollection.SettingCollectionTypeEnum.UserSetting)
            End Select
        End If

        Return MyBase.UpdateCustomChangeableDescription(customType, settingName)
    End Function

    ''' <summary>
    ''' When AutoSync is anything other than A, instance 1 of GENBRK and GOVR is marked Hidden with
    ''' False. Both calls share one Try, so a failure on GENBRK also skips GOVR.
    ''' </summary>
    Private Sub UpdateSyncFunctions(logicElements As LogicLibrary2.DeviceData.LogicElements)
        If _idecs250.AutoSync <> IDECS_250.AutoSyncModes.A Then
            Try
                logicElements("GENBRK", 1).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Hidden, False)
                logicElements("GOVR", 1).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Hidden, False)
            Catch ex As Exception
                log.Error(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' When PSS is anything other than P, the five PSS elements (instance 1) are marked Hidden with
    ''' True. There is no Try here, so a missing element propagates to UpdateLogicElements.
    ''' </summary>
    Private Sub UpdatePSSElements(logicElements As LogicLibrary2.DeviceData.LogicElements)
        If _idecs250.PSS <> IDECS_250.PSSOptions.P Then
            logicElements("PSS_SELECT_GROUP_2", 1).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Hidden, True)
            logicElements("PSS_CNTRL_OUT_DISABLE", 1).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Hidden, True)
            logicElements("PSS_MOTOR", 1).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Hidden, True)
            logicElements("PSS_SEQ_CNTRL_ENABLED", 1).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Hidden, True)
            logicElements("PSS_SEQ_CNTRL_SELECTION", 1).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Hidden, True)
        End If
    End Sub

    ''' <summary>
    ''' Picks between two opposite sets: without AutoSync A, fifteen synchronizer variables are
    ''' marked Hidden with False; with A, only PROTECTION25STATUS gets that treatment.
    ''' </summary>
    Private Sub UpdateSyncInputs(ByVal logicVariables As LogicLibrary2.DeviceData.DeviceLogicVariables)
        Try


            If _idecs250.AutoSync <> IDECS_250.AutoSyncModes.A Then
                ' The loop runs inside the single Try, so the first name that fails to resolve
                ' ends the loop and leaves the later names unchanged.
                For Each varName In {"BUS_DEAD", "BUS_FAILED", "BUS_STABLE_COND", "GEN_BREAKER_FAIL_TO_OPEN", "GEN_BREAKER_FAIL_TO_CLOSE",
                    "GEN_BREAKER_SYNC_FAIL", "GEN_DEAD", "GEN_STABLE", "GEN_FAILED", "DEAD_BUS_CLOSE_REQUEST", "SYNC_ACTIVE",
                    "DECS_AUTOSYNC_ENABLE", "PLL_SYNC_SELECTED", "ANTICIPATORY_SYNC_SELECT", "CONTACT_TYPE_PROPORTIONAL"}

                    logicVariables(varName).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Hidden, False)
                Next
            Else
                logicVariables("PROTECTION25STATUS").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Hidden, False)
            End If

        Catch ex As Exception
            log.Error(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Mirrors UpdatePSSElements for variables: the same PSS check, with seven status variables
    ''' marked Hidden with True.
    ''' </summary>
    Private Sub UpdatePSSInputs(ByVal logicVariables As LogicLibrary2.DeviceData.DeviceLogicVariables)
        If _idecs250.PSS <> IDECS_250.PSSOptions.P Then
            Try
                logicVariables("PSSVOLTAGEUNBALANCED").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Hidden, True)
                logicVariables("PSSCURRENTUNBALANCED").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Hidden, True)
                logicVariables("PSSPOWERBELOWTHRESHOLD").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Hidden, True)
                logicVariables("PSSSPEEDFAILED").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Hidden, True)
                logicVariables("PSSVOLTAGELIMIT").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Hidden, True)
                logicVariables("PSS_ACTIVE").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Hidden, True)
                logicVariables("PSS_USING_SEC_SETTINGS").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Hidden, True)

            Catch ex As Exception
                log.Error(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' This method and UpdatePoleSlipInput act on every model except _250E, while
    ''' UpdateInputsOutputs and UpdateTransientBoostActiveInputs act only on _250E, so each model
    ''' gets exactly one of the two groups.
    ''' </summary>
    Private Sub UpdateBridgeOverTempInputs(ByVal logicVariables As LogicLibrary2.DeviceData.DeviceLogicVariables)
        If _idecs250.Model <> IDECS_250.ModelType._250E Then
            Try
                logicVariables("BRIDGE_OVER_TEMP_WARNING").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Hidden, True)
                logicVariables("BRIDGE_OVER_TEMP_ALARM").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Hidden, True)
            Catch ex As Exception
                log.Error(ex)
            End Try
        End If
    End Sub


    ''' <summary>
    ''' POLE_SLIP_ALARM is marked Hidden with True on every model other than _250E.
    ''' </summary>
    Private Sub UpdatePoleSlipInput(ByVal logicVariables As LogicLibrary2.DeviceData.DeviceLogicVariables)
        If _idecs250.Model <> IDECS_250.ModelType._250E Then
            Try
                logicVariables("POLE_SLIP_ALARM").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Hidden, True)
            Catch ex As Exception
                log.Error(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' On _250E, INPUT11 to INPUT14, OUTPUT10 and OUTPUT11 are marked Hidden with True, and a
    ''' failure on any one of them skips the rest of the list.
    ''' </summary>
    Private Sub UpdateInputsOutputs(ByVal logicVariables As LogicLibrary2.DeviceData.DeviceLogicVariables)
        If _idecs250.Model = IDECS_250.ModelType._250E Then
            Try
                logicVariables("INPUT11").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Hidden, True)
                logicVariables("INPUT12").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Hidden, True)
                logicVariables("INPUT13").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Hidden, True)
                logicVariables("INPUT14").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Hidden, True)
                logicVariables("OUTPUT10").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Hidden, True)
                logicVariables("OUTPUT11").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Hidden, True)
            Catch ex As Exception
                log.Error(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Only TRANSIENT_BOOST_ACTIVE is affected, and only on _250E; lookup errors are logged rather
    ''' than thrown.
    ''' </summary>
    Private Sub UpdateTransientBoostActiveInputs(ByVal logicVariables As LogicLibrary2.DeviceData.DeviceLogicVariables)
        If _idecs250.Model = IDECS_250.ModelType._250E Then
            Try
                logicVariables("TRANSIENT_BOOST_ACTIVE").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Hidden, True)
            Catch ex As Exception
                log.Error(ex)
            End Try
        End If
    End Sub

End Class
