' Applies device rules to a logic scheme. Overrides of the base class pick the logic library file
' through a file dialog, format timer settings for descriptions, and mark logic elements and
' variables Disabled or NA from current settings read through App. UpdateLogicElements runs the
' modem dialout rule and then the prestart/start/run rule; UpdateLogicVariables runs the relay
' output rule and then the remote input/output rule. Each rule reads its settings first, and when
' a read fails it either changes nothing or falls back to defaults. Inside each Try, one failing
' name stops the names after it.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.LogicLibrary2
Imports Basler.IXSATRO.MainLibrary

Public Class DeviceLogicRules
    Inherits BaseDeviceLogicRules
    ''' <summary>
    ''' Named logger that receives every error this class catches.
    ''' </summary>
    Private ReadOnly log As Basler.TracerX.Logger = Basler.TracerX.Logger.GetLogger("Basler.IXSATRO.IEM-2020.DeviceLogicRules")

    ''' <summary>
    ''' Builds &lt;executable folder&gt;\LogicLibrary\&lt;DeviceName&gt; and opens the dialog in the
    ''' subfolder named after the UI language, falling back to "en". Returns the picked path, or an
    ''' empty string when neither folder exists or the user cancels.
    ''' </summary>
    Public Overrides Function GetLogicLibraryFileName() As String
        Dim appFileDirectory = System.Windows.Forms.Application.ExecutablePath
        Dim logicLibraryFileDirectoryName As String = String.Empty
        ' ExecutablePath includes the file name, so GetDirectoryName yields the folder that holds
        ' the executable.
        Dim LogicLibraryFolder = System.IO.Path.GetDirectoryName(appFileDirectory)
        LogicLibraryFolder = System.IO.Path.Combine(LogicLibraryFolder, "LogicLibrary")
        LogicLibraryFolder = System.IO.Path.Combine(LogicLibraryFolder, App.ProgramData.DeviceName)
        ' Two-letter code of the UI culture, for example "de" for de-DE, used as the preferred
        ' subfolder name.
        Dim Language As String = System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName

        Dim fileAvalible As Boolean = False

        Dim openLogicLibraryFileDialog As New System.Windows.Forms.OpenFileDialog()
        openLogicLibraryFileDialog.Filter = DataFile.LOGICLIBRARY_FILE_OPENFILTER
        openLogicLibraryFileDialog.FilterIndex = 1
        openLogicLibraryFileDialog.Title = String.Format(ml_string(4698, "Open {0} Logic Library File..."), "IXSATROPlus")
        ' The dialog will not accept a name for a file that does not exist, so a returned FileName
        ' pointed to an existing file when it was chosen.
        openLogicLibraryFileDialog.CheckFileExists = True

        ' Disposes the dialog on exit; openAMFFileDialog is the same object configured above.
        Using openAMFFileDialog As System.Windows.Forms.OpenFileDialog = openLogicLibraryFileDialog
            'Open Logic Library Directory
            If System.IO.Directory.Exists(System.IO.Path.Combine(LogicLibraryFolder, Language)) Then
                ' Example: with UI culture fr-FR and a ...\<DeviceName>\fr folder present, the
                ' dialog opens there; without that folder, the "en" branch below is tried.
                LogicLibraryFolder = System.IO.Path.Combine(LogicLibraryFolder, Language)
                openAMFFileDialog.InitialDirectory = LogicLibraryFolder
                fileAvalible = True
            ElseIf System.IO.Directory.Exists(System.IO.Path.Combine(LogicLibraryFolder, "en")) Then
                ' Fallback when no folder matches the UI language.
                LogicLibraryFolder = System.IO.Path.Combine(LogicLibraryFolder, "en")
                openAMFFileDialog.InitialDirectory = LogicLibraryFolder
                fileAvalible = True
            Else
                ' Neither folder exists, so the user is told, no dialog is shown, and the method
                ' returns the empty string.
                MessageBox.Show(ml_string(4699, "The device's logic library was not found."), ml_string(4700, "Logic Library Not Found"), _
                       MessageBoxButtons.OK, MessageBoxIcon.Error)
                fileAvalible = False
            End If

            If fileAvalible Then
                ' Cancel returns an empty string at once; any other result takes the selected file
                ' name.
                If openAMFFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
                    logicLibraryFileDirectoryName = String.Empty
                    Return logicLibraryFileDirectoryName
                Else
                    logicLibraryFileDirectoryName = openAMFFileDialog.FileName
                End If
            End If
        End Using

        ' Still empty here when the library folder was not found.
        Return logicLibraryFileDirectoryName
    End Function
    ''' <summary>
    ''' A timer setting gets its own scaled description only when customType is the enum member with
    ''' value 0 and the name contains "plcTimer" (case-sensitive). Every other pair goes to the base
    ''' implementation.
    ''' </summary>
    Protected Overrides Function UpdateCustomChangeableDescription(ByVal customType As ChangeableDescriptionEnum, ByVal settingName As String) As String
        Dim description As String
        If customType = 0 AndAlso settingName.Contains("plcTimer") Then
            description = UpdateLogicTimerSetting(settingName)
        Else
            description = MyBase.UpdateCustomChangeableDescription(customType, settingName)
        End If
        Return description
    End Function
    ''' <summary>
    ''' Modem dialout runs first, then the prestart/start/run outputs. Exceptions from the second
    ''' call are not caught there and reach the caller.
    ''' </summary>
    Protected Overrides Sub UpdateLogicElements(ByVal logicElements As DeviceData.LogicElements)
        UpdateModemDialoutFunction(logicElements)
        UpdateStartPreStartRunFunctions(logicElements)
    End Sub

    ''' <summary>
    ''' Relay outputs run first, then the remote inputs and outputs; each method handles its own
    ''' read errors.
    ''' </summary>
    Protected Overrides Sub UpdateLogicVariables(ByVal logicVariables As DeviceData.DeviceLogicVariables)
        UpdatePhysicalOutputVariables(logicVariables)
        UpdateRemoteInputsOutputs(logicVariables)
    End Sub
    ''' <summary>
    ''' Divides the stored setting value by the unit multiplier of the setting's screen object. For
    ''' example, a stored 300 with multiplier 1000 gives "0.3", and ToString uses the current
    ''' culture, so the decimal mark may be a comma. Any failure in the lookups or the conversion is
    ''' logged, and the description becomes "**ERROR**".
    ''' </summary>
    Private Function UpdateLogicTimerSetting(ByVal settingName As String) As String
        Try
            Dim objectId As String = App.Dac.SettingNames(settingName).ObjectId
            Dim screenObject = App.Dac.ScreenObjects(objectId, App.ActiveCCData).ElementAttribute()
            Dim multiplier = screenObject.Unit.GetMultiplier
            Return (CDbl(App.GetSettingValue(settingName)) / multiplier).ToString()
        Catch ex As Exception
            log.Error(ex)
            Return "**ERROR**"
        End Try
    End Function

    ''' <summary>
    ''' Disables instance 1 of the MODEM element only when the modem mode is N; other modes leave it
    ''' as it is. The cast of App to IModem sits outside the Try, so it must succeed.
    ''' </summary>
    Private Sub UpdateModemDialoutFunction(ByVal logicElements As DeviceData.LogicElements)
        'Modem dialout selected?
        If DirectCast(App, ScreenLibrary.IModem).Modem = ScreenLibrary.IModem.ModemModes.N Then
            Try
                logicElements("MODEM", 1).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Disabled, False)
            Catch ex As Exception
                log.Error(ex)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Relay output mode A disables OUT5 through OUT12; any other mode leaves them unchanged.
    ''' </summary>
    Private Sub UpdatePhysicalOutputVariables(ByVal logicVariables As DeviceData.DeviceLogicVariables)
        'Relay Outputs - OUT5 through OUT12 are only enabled for "D".
        If DirectCast(App, IIEM2020).RelayOutputs = IIEM2020.RelayOutputsModes.A Then
            ' One Try covers all eight names. If one lookup throws, for example at OUT7, then OUT8
            ' through OUT12 stay as they were.
            Try
                logicVariables("OUT5").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Disabled, False)
                logicVariables("OUT6").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Disabled, False)
                logicVariables("OUT7").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Disabled, False)
                logicVariables("OUT8").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Disabled, False)
                logicVariables("OUT9").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Disabled, False)
                logicVariables("OUT10").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Disabled, False)
                logicVariables("OUT11").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Disabled, False)
                logicVariables("OUT12").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Disabled, False)
            Catch ex As Exception
                log.Error(ex)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Marks remote inputs and outputs NA from two settings. CEMEnabled "0" makes IN17–IN26 and
    ''' OUT13–OUT36 NA. A value of "1" with cem1OutputsData "0" makes only OUT31–OUT36 NA, and "1"
    ''' with any other outputs value changes nothing.
    ''' </summary>
    Private Sub UpdateRemoteInputsOutputs(ByVal logicVariables As DeviceData.DeviceLogicVariables)
        Dim cemEnabled As String
        Dim cemOutputsData As String

        'Get the CEMENABLED and OUT31-36 mode count.
        Try
            ' Both reads share one Try, so a failure reading the outputs setting also ends the
            ' method, even though the log text names only CEMEnabled.
            cemEnabled = App.GetSettingValue("CEMEnabled")
            cemOutputsData = App.GetSettingValue("communicationConfigGroup.cem1OutputsData")
        Catch ex As Exception
            log.Error("Unabled to read CEMEnabled setting.")
            log.Error(ex)
            Return
        End Try

        ' Any value other than "0" or "1" is logged, and nothing is changed.
        If cemEnabled <> "0" AndAlso cemEnabled <> "1" Then
            log.Error("The data returned for CEMEnabled is unknown.")
            Return
        End If

        'Set IN17 - IN26 and OUT13 - OUT36 to NA if CEMEnabled = 'Disable'
        If cemEnabled = "0" Then
            ' A failing name stops every name after it in this list.
            Try
                'IN17-IN26
                logicVariables("IN17").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("IN18").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("IN19").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("IN20").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("IN21").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("IN22").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("IN23").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("IN24").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("IN25").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("IN26").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)

                logicVariables("OUT13").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("OUT14").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("OUT15").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("OUT16").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("OUT17").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("OUT18").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("OUT19").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("OUT20").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("OUT21").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("OUT22").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("OUT23").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("OUT24").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("OUT25").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("OUT26").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("OUT27").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("OUT28").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("OUT29").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("OUT30").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("OUT31").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("OUT32").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("OUT33").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("OUT34").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("OUT35").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("OUT36").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
            Catch ex As Exception
                log.Error(ex)
            End Try
        End If

        ' Covers only the six variables OUT31–OUT36; OUT13–OUT30 and the inputs keep their status.
        If cemEnabled = "1" AndAlso cemOutputsData = "0" Then
            Try
                logicVariables("OUT31").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("OUT32").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("OUT33").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("OUT34").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("OUT35").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
                logicVariables("OUT36").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
            Catch ex As Exception
                log.Error(ex)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Marks each of PRESTARTOUT, STARTOUTPUT and RUNOUTPUT NA when its relay control setting is 0.
    ''' CInt rounds numeric strings, so "0.4" becomes 0. If any read or conversion fails, all three
    ''' values reset to 0 and all three elements become NA, even one whose value had read correctly.
    ''' </summary>
    Private Sub UpdateStartPreStartRunFunctions(ByVal logicElements As DeviceData.LogicElements)
        Dim prestartSetting As Integer = 0
        Dim startSetting As Integer = 0
        Dim runSetting As Integer = 0

        'Get the Prestart, Start and Run setting values.
        Try
            prestartSetting = CInt(App.GetSettingValue("systemConfigGroup.prestartRelayControlData"))
            startSetting = CInt(App.GetSettingValue("systemConfigGroup.startRelayControlData"))
            runSetting = CInt(App.GetSettingValue("systemConfigGroup.runRelayControlData"))
        Catch ex As Exception
            log.Error("Error updating Start, PreStart and Run config settings.")
            log.Error(ex)
            prestartSetting = 0
            startSetting = 0
            runSetting = 0
        End Try

        ' The SetEnabledStatus calls below are outside any Try, so an exception from them
        ' propagates to the caller.
        If prestartSetting = 0 Then
            ' set the prestart relay to NA
            logicElements("PRESTARTOUT", 1).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
        End If

        If startSetting = 0 Then
            ' set the start relay to NA
            logicElements("STARTOUTPUT", 1).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
        End If

        If runSetting = 0 Then
            ' set the run relay to NA
            logicElements("RUNOUTPUT", 1).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.NA, False)
        End If

    End Sub

End Class
