' Adjusts the device's programmable logic model to its current configuration. Logic elements and
' variables are marked as never enabled when the breakers, start/prestart/run relays, speed-demand
' switch or remote CEM inputs and outputs are not configured. PLC fixed-rate timer values are also
' formatted for descriptions. UpdateLogicElements and UpdateLogicVariables each call their private
' helpers in a fixed order; the helpers read current settings through App, and most of them log
' and swallow their own exceptions so that one failing lookup does not stop the rest.
' UpdateLogicPicFile works on its own, rewriting legacy macro names in a logic file on disk.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.LogicLibrary2
Imports Basler.IXSATRO.MainLibrary

Public Class DeviceLogicRules
    Inherits BaseDeviceLogicRules

    ''' <summary>
    ''' Every method of this class reports its failures through this logger instead of rethrowing
    ''' them.
    ''' </summary>
    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.DGC-2020ES.DeviceLogicRules")

#Region "Update PLC FixedRate Timers"
    ''' <summary>
    ''' AndAlso means settingName is only dereferenced when customType is 0. Contains is
    ''' case-sensitive, so a name such as "PLCTimer1" falls through to the base class.
    ''' </summary>
    Protected Overrides Function UpdateCustomChangeableDescription(ByVal customType As ChangeableDescriptionEnum, ByVal settingName As String) As String

        If customType = 0 AndAlso settingName.Contains("plcTimer") Then
            'there is a different user setting need to be updated for each fixed rate timer
            Return UpdateLogicTimerSetting(settingName)
        Else
            Return MyBase.UpdateCustomChangeableDescription(customType, settingName)
        End If

    End Function

    ''' <summary>
    ''' Converts the stored setting value into the display unit of its screen element. The setting
    ''' name maps to an object id, the element's unit supplies a multiplier, and the raw value is
    ''' divided by it: a stored 5000 with a multiplier of 1000 gives "5". An unknown name or
    ''' non-numeric value is logged and produces the text **ERROR** instead of an exception.
    ''' </summary>
    Private Function UpdateLogicTimerSetting(settingName As String) As String
        Try
            Dim mlStringID As String = App.Dac.SettingNames(settingName).ObjectId
            Dim multiplier As Double = App.Dac.ScreenObjects(mlStringID, App.ActiveCCData).ElementAttribute("").Unit.GetMultiplier

            ' CDbl throws on text it cannot convert, which lands in the Catch. ToString uses the
            ' current culture, so 2.5 may show as "2,5".
            Dim valueStr = CDbl(App.GetSettingValue(settingName)) / multiplier
            Return valueStr.ToString
        Catch ex As Exception
            log.Error(ex)
            Return "**ERROR**"
        End Try
    End Function

#End Region

#Region "Update LogicElements"

    ''' <summary>
    ''' Each helper only ever sets its own elements to Never, so the call order does not change the
    ''' outcome.
    ''' </summary>
    Protected Overrides Sub UpdateLogicElements(logicElements As DeviceData.LogicElements)
        UpdateBrkFunctions(logicElements)
        UpdatDraleriaSpeedDemandSwitch(logicElements)
        UpdateStartPreStartRunFunctions(logicElements)
    End Sub

    ''' <summary>
    ''' A control value of 0 for a relay disables its output element.
    ''' </summary>
    Private Sub UpdateStartPreStartRunFunctions(logicElements As DeviceData.LogicElements)
        Dim prestartFunctionSetting As Integer = 0
        Dim startFunctionSetting As Integer = 0
        Dim runFunctionSetting As Integer = 0

        Try
            prestartFunctionSetting = CInt(App.GetSettingValue("systemConfigGroup.prestartRelayControlData"))
            startFunctionSetting = CInt(App.GetSettingValue("systemConfigGroup.startRelayControlData"))
            runFunctionSetting = CInt(App.GetSettingValue("systemConfigGroup.runRelayControlData"))
        Catch ex As Exception
            log.Error("Error updating Start, PreStart and Run config settings.")
            log.Error(ex)
            ' If any one read fails, all three are reset to 0, so all three output elements are
            ' disabled rather than leaving a partly read mix.
            prestartFunctionSetting = 0
            startFunctionSetting = 0
            runFunctionSetting = 0
        End Try

        ' These calls sit outside the Try, so a failing element lookup here reaches the caller of
        ' UpdateLogicElements.
        If prestartFunctionSetting = 0 Then
            logicElements("PRESTARTOUT", 1).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
        End If

        If startFunctionSetting = 0 Then
            logicElements("STARTOUTPUT", 1).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
        End If

        If runFunctionSetting = 0 Then
            logicElements("RUNOUTPUT", 1).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
        End If

    End Sub

    ''' <summary>
    ''' One Try covers both breakers, so if the generator breaker call throws, the mains breaker is
    ''' never processed.
    ''' </summary>
    Private Sub UpdateBrkFunctions(logicElements As DeviceData.LogicElements)
        Try
            UpdateBrkFunction(logicElements, "GENBRK", CType(App, IDGC2020ES).GenBreakerConfigured)
            UpdateBrkFunction(logicElements, "MAINSBRK", CType(App, IDGC2020ES).MainsBreakerConfigured)
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' An unconfigured breaker gets its element number 1 set to Never; a configured breaker is left
    ''' unchanged.
    ''' </summary>
    Private Sub UpdateBrkFunction(logicElements As DeviceData.LogicElements, brkElement As String, configured As Boolean)
        If configured = False Then
            logicElements(brkElement, 1).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
        End If
    End Sub

#End Region

#Region "Update LogicVariables"

    Protected Overrides Sub UpdateLogicVariables(logicVariables As DeviceData.DeviceLogicVariables)
        UpdateBrkVariables(logicVariables)
        UpdateRemoteInputsOutputs(logicVariables)
    End Sub

    ''' <summary>
    ''' Same pattern as UpdateBrkFunctions, but applied to the breaker status variables, which are
    ''' indexed by name only.
    ''' </summary>
    Private Sub UpdateBrkVariables(logicVariables As DeviceData.DeviceLogicVariables)
        Try
            UpdateBrkVariables(logicVariables, "GENBRKSTA", CType(App, IDGC2020ES).GenBreakerConfigured)
            UpdateBrkVariables(logicVariables, "MAINSBRKSTA", CType(App, IDGC2020ES).MainsBreakerConfigured)
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    Private Sub UpdateBrkVariables(logicVariables As DeviceData.DeviceLogicVariables, brkElement As String, configured As Boolean)
        If configured = False Then
            logicVariables(brkElement).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
        End If
    End Sub

#End Region


#Region "Update DRALERIA Speed"
    ''' <summary>
    ''' The App cast sits outside the Try, so a failed cast reaches the caller, while a failed
    ''' element lookup is only logged.
    ''' </summary>
    Private Sub UpdatDraleriaSpeedDemandSwitch(logicElements As DeviceData.LogicElements)
        If Not CType(App, IDGC2020ES).IsDraleriaSpeedDemandSwitchEnabled Then
            Try
                logicElements("MTUSPDDMDSW", 1).SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
            Catch ex As Exception
                log.Error(ex)
            End Try
        End If
    End Sub
#End Region

    ''' <summary>
    ''' cemEnabled is forced to "0" when the style number disables the CEM function; otherwise it is
    ''' read from the settings file. Example outcomes: "0" disables IN8–IN17 and OUT5–OUT28; "1"
    ''' with output style "0" disables only OUT23–OUT28; "1" with any other style disables nothing.
    ''' </summary>
    Private Sub UpdateRemoteInputsOutputs(logicVariables As DeviceData.DeviceLogicVariables)

        Dim cemEnabled As String
        Dim cem1OutputStyle As String

        Try
            If FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.FID_COMMUNICATIONS_CEM102, String.Empty, SettingsCollection.SettingCollectionTypeEnum.Viewing) Then
                cemEnabled = "0"
            Else
                cemEnabled = App.Dac.SettingsFileData.Settings.GetSetting("CEMEnabled")
            End If
            ' The output style is read even when cemEnabled is "0", so a failure here also aborts
            ' the method in that case.
            cem1OutputStyle = CStr(App.GetSettingValue("communicationConfigGroup.cem1OutputsData"))

        Catch ex As Exception
            log.Error("Unabled to read CEMEnabled setting.")
            log.Error(ex)
            Return
        End Try

        ' Any value other than "0" or "1" is logged and leaves every variable untouched.
        If cemEnabled <> "0" AndAlso cemEnabled <> "1" Then
            log.Error("The data returned for CEMEnabled is unknown.")
            Return
        End If

        ' All calls share one Try, so the first variable that cannot be found stops the remaining
        ' ones from being disabled.
        If cemEnabled = "0" Then
            Try

                logicVariables("IN8").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("IN9").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("IN10").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("IN11").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("IN12").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("IN13").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("IN14").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("IN15").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("IN16").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("IN17").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)

                logicVariables("OUT5").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("OUT6").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("OUT7").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("OUT8").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("OUT9").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("OUT10").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("OUT11").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("OUT12").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("OUT13").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("OUT14").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("OUT15").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("OUT16").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("OUT17").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("OUT18").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("OUT19").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("OUT20").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("OUT21").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("OUT22").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("OUT23").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("OUT24").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("OUT25").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("OUT26").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("OUT27").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("OUT28").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)

            Catch ex As Exception
                log.Error(ex)
            End Try
        End If

        ' With the CEM present but output style "0", only the last six outputs are absent.
        If cemEnabled = "1" AndAlso cem1OutputStyle = "0" Then
            Try
                logicVariables("OUT23").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("OUT24").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("OUT25").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("OUT26").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("OUT27").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
                logicVariables("OUT28").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Never)
            Catch ex As Exception
                log.Error(ex)
            End Try
        End If

    End Sub

#Region "Update PLC Files"

    ''' <summary>
    ''' Migrates a saved logic file in place. xmlFileVersion is expected as text like "version=1",
    ''' and the part after the first "=" is parsed as an integer. Only version 1 files have their
    ''' macro names rewritten; any other version is written back unchanged. The function returns
    ''' True on success. It logs and returns False on any error, for example version text without
    ''' "=" (index out of range) or a non-numeric part.
    ''' </summary>
    Public Overrides Function UpdateLogicPicFile(fileName As String, xmlFileVersion As String) As Boolean
        Try
            Dim version As Integer = CInt(xmlFileVersion.Split("="c)(1))

            Dim fileText As String
            ' The whole file is read into memory and the reader disposed before the writer reopens
            ' the same path; an open reader would block the write.
            Using sr As New IO.StreamReader(fileName)
                fileText = sr.ReadToEnd
                sr.Close()
            End Using

            If version = 1 Then
                'Macro names withing the PLC will change when added to the *.sig file, we will need to update any old logic files
                Dim oldName As String
                Dim newName As String

                oldName = "27UNDRVLTTRIPSTATUS"
                newName = "27TRIP"
                ' Names are replaced only where they are wrapped in double quotes, so a name
                ' embedded in a longer token is left alone. VB Replace compares in binary
                ' (case-sensitive) mode by default. For example, "27UNDRVLTTRIPSTATUS" in quotes
                ' becomes "27TRIP".
                fileText = Replace(fileText, """" & oldName & """", """" & newName & """")

                oldName = "47PH_IMBTRIPSTATUS"
                newName = "47TRIP"
                fileText = Replace(fileText, """" & oldName & """", """" & newName & """")

                oldName = "50OCURRTRIPSTATUS"
                newName = "50TRIP"
                fileText = Replace(fileText, """" & oldName & """", """" & newName & """")

                oldName = "59OVOLTTRIPSTATUS"
                newName = "59TRIP"
                fileText = Replace(fileText, """" & oldName & """", """" & newName & """")

                oldName = "81OFRQTRIPSTATUS"
                newName = "81OTRIP"
                fileText = Replace(fileText, """" & oldName & """", """" & newName & """")

                oldName = "81UFRQTRIPSTATUS"
                newName = "81UTRIP"
                fileText = Replace(fileText, """" & oldName & """", """" & newName & """")

                oldName = "GENBREAKERSTATUS"
                newName = "GENBRKSTA"
                fileText = Replace(fileText, """" & oldName & """", """" & newName & """")

                oldName = "MAINSBREAKERSTATUS"
                newName = "MAINSBRKSTA"
                fileText = Replace(fileText, """" & oldName & """", """" & newName & """")

            End If

            ' The file is overwritten from the start with the updated text, using StreamWriter's
            ' default UTF-8 encoding without a byte order mark.
            Using sw As New IO.StreamWriter(fileName)
                sw.Write(fileText)
                sw.Flush()
                sw.Close()
            End Using

            log.Info("Logic pic file updated.")
            Return True
        Catch ex As Exception
            log.Error("UpdateLogicPicFile: An error was generated while updating the logic pic file.")
            log.Error(ex)
            Return False
        End Try

    End Function

#End Region


End Class
