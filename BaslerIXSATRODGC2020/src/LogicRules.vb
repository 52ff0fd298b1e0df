' Tailors the device's programmable logic to the current configuration through overrides of
' BaseLogicRules. It picks the logic compiler from the logic code level and supplies a timer scale
' factor for each setting. It also disables the logic elements and logic variables that the active
' style values or settings rule out, and rewrites saved logic files from older revisions.
' UpdateLogicElements runs the element helpers in a fixed sequence, and UpdateLogicVariables runs
' the variable helpers; every helper only switches items off. When a setting cannot be read or has
' an unknown value, most helpers queue an event and leave items enabled, but the start/run helper
' then disables all three of its outputs.
Imports System.IO
Imports Basler.IXSATRO.LogicLibrary
Imports Basler.IXSATRO.LogicLibrary.LogicHelpers
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class LogicRules
    Inherits BaseLogicRules

    ''' <summary>
    ''' Looks up the object ID bound to the setting name, finds that screen object under the active
    ''' style data, and returns the device scaling factor of its first numeric attribute; nothing
    ''' here catches errors, so any lookup failure reaches the caller.
    ''' </summary>
    Protected Overrides Function LogicTimerSecondsScaleFactor( _
        ByVal settingName As String) As Integer
        Dim objectID As String = App.Dac.SettingNames(settingName).ObjectId
        Dim screenObj As ScreenObjectCollection.ScreenObjectItem

        screenObj = App.Dac.ScreenObjects(objectID, App.ActiveCCData)

        Return screenObj.NumericAttribute(0).DeviceScalingFactor
    End Function

    Protected Overrides Function GetLogicLibraryFileName() As String
        Return String.Empty
    End Function


    ''' <summary>
    ''' Each helper checks its own condition and only disables elements, looked up by name with
    ''' second index 1, so a helper whose condition is not met leaves the list unchanged.
    ''' </summary>
    Protected Overrides Sub UpdateLogicElements(ByVal logicElements As LogicElementList)
        UpdateModemDialoutFunction(logicElements)
        UpdateSyncFunctions(logicElements)

        UpdateMainsBrkFunction(logicElements)

        UpdateProtectionFunctions(logicElements)

        UpdateStartPreStartRunFunctions(logicElements)

    End Sub


    ''' <summary>
    ''' A logic code level below 6 selects V2, and 6 or above selects V3; for example, 5 gives V2
    ''' and 6 gives V3. UpdateStartPreStartRunFunctions uses the same threshold of 6.
    ''' </summary>
    Public Overrides Function GetCompilerVersion() As ILogicCompiler.CompilerVersion
        If App.LogicPLCCodeCCValue < 6 Then
            Return ILogicCompiler.CompilerVersion.V2

        Else
            Return ILogicCompiler.CompilerVersion.V3

        End If
    End Function

    ''' <summary>
    ''' Physical relay outputs are handled first, then the remote CEM inputs and outputs.
    ''' </summary>
    Protected Overrides Sub UpdateLogicVariables(ByVal logicVariables As DeviceLogicVariableList)
        UpdatePhysicalOutputVariables(logicVariables)

        UpdateRemoteInputsOutputs(logicVariables)

    End Sub

    ''' <summary>
    ''' Upgrades a saved logic file in place by text substitution. The part of currentVersion after
    ''' the first '=' is read as an integer, so "x=3" gives 3. Files at revision 6 or above are left
    ''' untouched and still return True. A missing '=', a non-numeric revision or any file error is
    ''' caught and returns False.
    ''' </summary>
    Protected Overrides Function UpdateXMLPicFile(ByVal currentVersion As String, ByVal fileName As String) As Boolean
        'enter the new versions here for each rev change
        Try
            Dim ver As Integer = CInt(currentVersion.Split(New Char() {"="c})(1))
            Dim s As String
            'check after each rev change, order matters
            If ver <= 5 Then
                ' The whole file is read into one string so that all substitutions run in memory
                ' and the result is written back once.
                Using sr As New StreamReader(fileName)
                    s = sr.ReadToEnd
                    sr.Close()
                End Using
                If ver = 1 Then
                    'Rev = 2 retired obsolete logic 51TRIP, 27TRIP, 59TRIP and ENGKWOVRLDPALM
                    s = Replace(s, Chr(34) + "51TRIP" + Chr(34), Chr(34) + "51-1TRIP" + Chr(34))
                    s = Replace(s, "O-51TRIP", "O-51-1TRIP")
                    s = Replace(s, Chr(34) + "27TRIP" + Chr(34), Chr(34) + "27-1TRIP" + Chr(34))
                    s = Replace(s, "O-27TRIP", "O-27-1TRIP")
                    s = Replace(s, Chr(34) + "59TRIP" + Chr(34), Chr(34) + "59-1TRIP" + Chr(34))
                    s = Replace(s, "O-59TRIP", "O-59-1TRIP")
                    s = Replace(s, Chr(34) + "ENGKWOVRLDPALM" + Chr(34), Chr(34) + "ENGKWOVRLD1PALM" + Chr(34))
                End If
                If ver <= 4 Then
                    'device renamed 32TRIP to 32RTRIP
                    s = Replace(s, "O-32TRIP", "O-32RTRIP")
                    ' Both the output form and the quoted form are renamed, so references in
                    ' either shape point at 32RTRIP.
                    s = Replace(s, Chr(34) + "32TRIP" + Chr(34), Chr(34) + "32RTRIP" + Chr(34))
                End If
                If ver <= 5 Then
                    'key variable PARTOMAINSPAR renamed to PARTOMAINS
                    s = Replace(s, "PARTOMAINSPAR", "PARTOMAINS")
                End If

                ' Opening the StreamWriter on the same path overwrites the file with the converted
                ' text.
                Using sw As New StreamWriter(fileName)
                    sw.Write(s)
                    sw.Flush()
                    sw.Close()
                End Using

            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' When the protection style is S, disables six trip elements at the AppLayer level. All six
    ''' lookups share one Try, so an exception on one name skips the names after it and is queued as
    ''' an event.
    ''' </summary>
    Private Sub UpdateProtectionFunctions(ByVal logicElements As LogicElementList)
        If CType(App, IDGC2020).GenProtection = IDGC2020.GenProtectionModes.S Then
            Try
                'disable delty functions for standard
                logicElements("51-1TRIP", 1).SetEnabledStatus(LogicElementEnabledStatusEnum.AppLayer, False)
                logicElements("51-2TRIP", 1).SetEnabledStatus(LogicElementEnabledStatusEnum.AppLayer, False)
                logicElements("51-3TRIP", 1).SetEnabledStatus(LogicElementEnabledStatusEnum.AppLayer, False)
                logicElements("47TRIP", 1).SetEnabledStatus(LogicElementEnabledStatusEnum.AppLayer, False)
                logicElements("78TRIP", 1).SetEnabledStatus(LogicElementEnabledStatusEnum.AppLayer, False)
                logicElements("81ROCOFTRIP", 1).SetEnabledStatus(LogicElementEnabledStatusEnum.AppLayer, False)

            Catch ex As Exception
                App.AddExceptionToEventQueue(ex, True)

            End Try
        End If
    End Sub

    ''' <summary>
    ''' The MODEM element is disabled only when the modem style is N; any lookup error is queued
    ''' rather than thrown.
    ''' </summary>
    Private Sub UpdateModemDialoutFunction(ByVal logicElements As LogicElementList)
        'disable modem dialout output if modem not enabled

        If CType(App, IModem).Modem = IModem.ModemModes.N Then
            Try
                logicElements("MODEM", 1).SetEnabledStatus(LogicElementEnabledStatusEnum.AppLayer, False)
            Catch ex As Exception
                App.AddExceptionToEventQueue(ex, True)

            End Try
        End If
    End Sub

    ''' <summary>
    ''' When the auto-sync style is N, the AVR and GOVR elements are disabled at the AppLayer level.
    ''' </summary>
    Private Sub UpdateSyncFunctions(ByVal logicElements As LogicElementList)
        If CType(App, IDGC2020).AutoSync = IDGC2020.AutoSyncModes.N Then
            Try
                ' Disable synchronizing functions: 
                logicElements("AVR", 1).SetEnabledStatus(LogicElementEnabledStatusEnum.AppLayer, False)
                logicElements("GOVR", 1).SetEnabledStatus(LogicElementEnabledStatusEnum.AppLayer, False)

            Catch ex As Exception
                App.AddExceptionToEventQueue(ex, True)

            End Try
        End If
    End Sub
    ''' <summary>
    ''' Applies only at logic code level 6 and above. It reads the prestart, start and run
    ''' relay-control settings, then disables the matching output element at Bus level for each
    ''' value that is 0.
    ''' </summary>
    Private Sub UpdateStartPreStartRunFunctions(ByVal logicElements As LogicElementList)
        ' The flags are Integers initialised from False, which converts to 0.
        Dim preStartEnabled As Integer = False
        Dim startEnabled As Integer = False
        Dim runEnabled As Integer = False
        If App.LogicPLCCodeCCValue >= 6 Then
            Try
                Dim settings As SettingsCollection
                settings = App.Dac.SettingsFileData.Settings
                ' Only a value of exactly 0 disables an output; any other number, such as 2,
                ' leaves it enabled.
                preStartEnabled = CInt(settings.GetSetting("systemConfigGroup.prestartRelayControlData"))
                startEnabled = CInt(settings.GetSetting("systemConfigGroup.startRelayControlData"))
                runEnabled = CInt(settings.GetSetting("systemConfigGroup.runRelayControlData"))
                settings = Nothing


            Catch ex As Exception
                ' Any failure reading or converting one of the three settings resets all three to
                ' 0. For example, a non-numeric start value also turns off PRESTARTOUT and
                ' RUNOUTPUT.
                preStartEnabled = 0
                startEnabled = 0
                runEnabled = 0
            End Try
            If preStartEnabled = 0 Then
                logicElements("PRESTARTOUT", 1).SetEnabledStatus(LogicElementEnabledStatusEnum.Bus, False)
            End If
            If startEnabled = 0 Then
                logicElements("STARTOUTPUT", 1).SetEnabledStatus(LogicElementEnabledStatusEnum.Bus, False)
            End If

            If runEnabled = 0 Then
                logicElements("RUNOUTPUT", 1).SetEnabledStatus(LogicElementEnabledStatusEnum.Bus, False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reads whether the mains breaker is configured. "0" disables the MAINSBRK element at Bus
    ''' level and "1" leaves it enabled. A read failure or any other value only queues an event and
    ''' changes nothing.
    ''' </summary>
    Private Sub UpdateMainsBrkFunction(ByVal logicElements As LogicElementList)
        Dim mainsBrkConfigd As String

        Try
            mainsBrkConfigd = App.Dac.SettingsFileData.Settings.GetSetting("brkrMgmtGroup.mainsBrkrConfiguredData")

        Catch ex As Exception
            App.AddEventToEventQueue("Unabled to read brkrMgmtGroup.mainsBrkrConfiguredData setting.")
            Exit Sub
        End Try

        'main brk diagram anabled if not explicitely 0 or 1 from the thouchstone setting
        If mainsBrkConfigd <> "0" AndAlso mainsBrkConfigd <> "1" Then
            App.AddEventToEventQueue("The data returned for " + _
            "brkrMgmtGroup.mainsBrkrConfiguredData is unknown.")
            Exit Sub
        End If

        'if main brk not configured disable main brk logic element
        If mainsBrkConfigd = "0" Then
            Try
                logicElements("MAINSBRK", 1).SetEnabledStatus(LogicElementEnabledStatusEnum.Bus, False)
            Catch ex As Exception
                App.AddExceptionToEventQueue(ex, True)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' When the relay outputs style is A, disables the eight physical outputs OUT5 to OUT12 at the
    ''' AppLayer level inside one Try.
    ''' </summary>
    Private Sub UpdatePhysicalOutputVariables(ByVal logicVariables As DeviceLogicVariableList)
        'disable the physical input/outputs for non-extender NFC relays
        If CType(App, IDGC2020).RelayOutputs = IDGC2020.RelayOutputsModes.A Then
            Try
                Dim status As LogicElementEnabledStatusEnum = LogicElementEnabledStatusEnum.AppLayer
                logicVariables("OUT5").SetEnabledStatus(status, False)
                logicVariables("OUT6").SetEnabledStatus(status, False)
                logicVariables("OUT7").SetEnabledStatus(status, False)
                logicVariables("OUT8").SetEnabledStatus(status, False)
                logicVariables("OUT9").SetEnabledStatus(status, False)
                logicVariables("OUT10").SetEnabledStatus(status, False)
                logicVariables("OUT11").SetEnabledStatus(status, False)
                logicVariables("OUT12").SetEnabledStatus(status, False)
            Catch ex As Exception
                App.AddExceptionToEventQueue(ex, True)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Applies at logic code level 4 and above. Both CEMEnabled and the CEM1 outputs setting are
    ''' read in one Try, so a failure on either queues the CEMEnabled message and leaves everything
    ''' enabled.
    ''' </summary>
    Private Sub UpdateRemoteInputsOutputs(ByVal logicVariables As DeviceLogicVariableList)
        Dim cem1Outputs As String
        Dim CEMEnabled As String

        If App.LogicPLCCodeCCValue >= 4 Then
            Try
                'read setting to check if CEM has been enabled, CEMEnabled=1 enabled, CEMEnabled=0 disabled
                CEMEnabled = App.Dac.SettingsFileData.Settings.GetSetting("CEMEnabled")

                'CEM1Outputs=1 enabled, CEM1Outputs=0 disabled
                cem1Outputs = App.Dac.SettingsFileData.Settings.GetSetting("communicationConfigGroup.cem1OutputsData")

            Catch ex As Exception
                App.AddEventToEventQueue("Unabled to read CEMEnabled setting.")
                Exit Sub
            End Try

            'if CEMEnabled setting is explicitely set to 1 from the thouchstone setting
            If CEMEnabled <> "0" AndAlso CEMEnabled <> "1" Then
                ' Only "0" or "1" go further; any other CEMEnabled value is reported and nothing
                ' is disabled.
                App.AddEventToEventQueue("The data returned for " + _
                "CEMEnabled is unknown.")
                Exit Sub
            End If

            'if CEM disabled disable in logic circuit
            If CEMEnabled = "0" Then
                ' With CEM off, disables the 10 remote inputs IN17 to IN26 and the 24 outputs
                ' OUT13 to OUT36 at Bus level.
                Try
                    Dim status As LogicElementEnabledStatusEnum = LogicElementEnabledStatusEnum.Bus
                    logicVariables("IN17").SetEnabledStatus(status, False)
                    logicVariables("IN18").SetEnabledStatus(status, False)
                    logicVariables("IN19").SetEnabledStatus(status, False)
                    logicVariables("IN20").SetEnabledStatus(status, False)
                    logicVariables("IN21").SetEnabledStatus(status, False)
                    logicVariables("IN22").SetEnabledStatus(status, False)
                    logicVariables("IN23").SetEnabledStatus(status, False)
                    logicVariables("IN24").SetEnabledStatus(status, False)
                    logicVariables("IN25").SetEnabledStatus(status, False)
                    logicVariables("IN26").SetEnabledStatus(status, False)
                    logicVariables("OUT13").SetEnabledStatus(status, False)
                    logicVariables("OUT14").SetEnabledStatus(status, False)
                    logicVariables("OUT15").SetEnabledStatus(status, False)
                    logicVariables("OUT16").SetEnabledStatus(status, False)
                    logicVariables("OUT17").SetEnabledStatus(status, False)
                    logicVariables("OUT18").SetEnabledStatus(status, False)
                    logicVariables("OUT19").SetEnabledStatus(status, False)
                    logicVariables("OUT20").SetEnabledStatus(status, False)
                    logicVariables("OUT21").SetEnabledStatus(status, False)
                    logicVariables("OUT22").SetEnabledStatus(status, False)
                    logicVariables("OUT23").SetEnabledStatus(status, False)
                    logicVariables("OUT24").SetEnabledStatus(status, False)
                    logicVariables("OUT25").SetEnabledStatus(status, False)
                    logicVariables("OUT26").SetEnabledStatus(status, False)
                    logicVariables("OUT27").SetEnabledStatus(status, False)
                    logicVariables("OUT28").SetEnabledStatus(status, False)
                    logicVariables("OUT29").SetEnabledStatus(status, False)
                    logicVariables("OUT30").SetEnabledStatus(status, False)
                    logicVariables("OUT31").SetEnabledStatus(status, False)
                    logicVariables("OUT32").SetEnabledStatus(status, False)
                    logicVariables("OUT33").SetEnabledStatus(status, False)
                    logicVariables("OUT34").SetEnabledStatus(status, False)
                    logicVariables("OUT35").SetEnabledStatus(status, False)
                    logicVariables("OUT36").SetEnabledStatus(status, False)
                Catch ex As Exception
                    App.AddExceptionToEventQueue(ex, True)
                End Try
            End If

            'CEM is enabled and CEM1 output disabled
            If CEMEnabled = "1" AndAlso cem1Outputs = "0" And App.ActiveCCData.CCValue > 8 Then
                ' Reached only when CEMEnabled is "1", the CEM1 outputs setting is "0" and the
                ' active CC value exceeds 8; for example, 9 qualifies but 8 does not. Only the top
                ' six outputs, OUT31 to OUT36, are then disabled.
                Try
                    Dim status As LogicElementEnabledStatusEnum = LogicElementEnabledStatusEnum.Bus
                    logicVariables("OUT31").SetEnabledStatus(status, False)
                    logicVariables("OUT32").SetEnabledStatus(status, False)
                    logicVariables("OUT33").SetEnabledStatus(status, False)
                    logicVariables("OUT34").SetEnabledStatus(status, False)
                    logicVariables("OUT35").SetEnabledStatus(status, False)
                    logicVariables("OUT36").SetEnabledStatus(status, False)
                Catch ex As Exception
                    App.AddExceptionToEventQueue(ex, True)
                End Try
            End If
        End If

    End Sub
End Class
