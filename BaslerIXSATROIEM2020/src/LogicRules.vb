' Applies the IEM 2020 device rules to the logic library editor. It hides or turns off logic
' elements and variables that the current modes and settings make unavailable, picks the logic
' library file through a language-aware open dialog, and scales timer settings.
' UpdateLogicElements and UpdateLogicVariables each run a fixed pair of private helpers. Each
' helper reads a mode from App, or a setting from App.Dac.SettingsFileData, then calls
' SetEnabledStatus on entries looked up by name. Most helpers catch failures and report them to
' the event queue instead of throwing, so a failed lookup leaves the rest of that block untouched.
Option Strict On

Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.LogicLibrary
Imports System.IO
Imports Basler.IXSATRO.DataLibrary
Imports Basler.Utilities
Imports Basler.DeviceLibrary.CTS_Interface

Public Class LogicRules
    Inherits Basler.IXSATRO.MainLibrary.BaseLogicRules

#Region " Create XML Pic File Overridden BaseLogicRules Methods "

    ''' <summary>
    ''' Always reports success without touching the file, whatever version is passed.
    ''' </summary>
    Protected Overrides Function UpdateXMLPicFile(ByVal currentVersion As String, _
        ByVal fileName As String) As Boolean
        ' Nothing to do at present
        Return True
    End Function

#End Region

#Region " Common Overridden BaseLogicRules Methods "

    ''' <summary>
    ''' Returns the chosen file path, or String.Empty if the user cancels or no language folder
    ''' exists. The caller cannot tell those two empty cases apart from the return value.
    ''' </summary>
    Protected Overrides Function GetLogicLibraryFileName() As String

        Dim TmpFileName As String = String.Empty

        Dim UserDirectoryId2, AppDirectoryFilter, UserDirectoryFilter2 As String
        Dim NewPath As Boolean = False
        ' The library root gets a trailing backslash and then the device name, so that a language
        ' code can be appended directly. For example, "C:\Lib" becomes "C:\Lib\<DeviceName>\" and
        ' then "C:\Lib\<DeviceName>\de".
        Dim LibPath As String = BaseLogicRules.GetLogicLibraryFilePath
        ' The current UI language is tried first, and the English code from the en-US culture
        ' ("en") is the fallback.
        UserDirectoryId2 = Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName
        AppDirectoryFilter = Globalization.CultureInfo.GetCultureInfo("en-US").TwoLetterISOLanguageName
        UserDirectoryFilter2 = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        If (Right(LibPath, 1) <> "\") Then
            LibPath = String.Format("{0}\", LibPath)
        End If

        LibPath = String.Format("{0}{1}\", LibPath, Me.App.ProgramData.DeviceName)

        Using fileDlg As New OpenFileDialog
            With fileDlg
                .Filter = DataFile.LOGICLIBRARY_FILE_OPENFILTER
                .FilterIndex = 1
                .Title = String.Format(MLString.ml_string(4698, "Open {0} Logic Library File..."), "IXSATROPlus")
                .CheckFileExists = True

                ' The most recently used path is only a starting value. Both branches that show
                ' the dialog overwrite it with the language folder.
                .InitialDirectory = Me.GetLastMRUPath()

                ' The language folder wins over the English folder, and the English folder is
                ' checked only when the UI-language folder is absent.
                If Directory.Exists(String.Concat(LibPath, UserDirectoryId2)) Then
                    LibPath = String.Concat(LibPath, UserDirectoryId2)
                    .InitialDirectory = LibPath
                    NewPath = True
                ElseIf Directory.Exists(String.Concat(LibPath, AppDirectoryFilter)) Then
                    LibPath = String.Concat(LibPath, AppDirectoryFilter)
                    .InitialDirectory = LibPath
                    NewPath = True
                Else
                    Dim msg As String = MLString.ml_string(4699, "The device's logic library was not found.")
                    Dim caption As String = MLString.ml_string(4700, "Logic Library Not Found")
                    MessageBox.Show(msg, caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    NewPath = False
                End If
                If NewPath = True Then
                    ' CheckFileExists makes the dialog accept only an existing file, so a
                    ' non-empty result names a file that existed when it was picked.
                    If (.ShowDialog = Windows.Forms.DialogResult.Cancel) Then
                        ' User cancelled
                        Return String.Empty
                    Else
                        TmpFileName = .FileName
                    End If
                End If
            End With
        End Using

        Return TmpFileName

    End Function

    ''' <summary>
    ''' The name test ignores case, so "Timer1_seconds" and "TIMER1_SECONDS" both match. Such
    ''' settings take their scale from the device. All other settings fall through to the base rule.
    ''' </summary>
    Protected Overrides Function LogicTimerSecondsScaleFactor(ByVal settingName As String) As Integer

        If settingName.ToUpper().Contains("_SECONDS") Then

            ' If it contains "_seconds", then we need to get the correct device scaling factor

            Dim PUPTC1ObjectId As String = Me.App.Dac.SettingNames(settingName).ObjectId
            ' Screen objects are keyed by object id and by the active CC data.
            Dim soi As ScreenObjectCollection.ScreenObjectItem = Me.App.Dac.ScreenObjects(PUPTC1ObjectId, Me.App.ActiveCCData)

            ' The factor comes from the first numeric attribute of the screen object. That object
            ' is found by the setting's object id together with the active CC data.
            Return soi.NumericAttribute(0).DeviceScalingFactor

        Else
            Return MyBase.LogicTimerSecondsScaleFactor(settingName)
        End If

    End Function

    ''' <summary>
    ''' Modem rules run first, then the start, pre-start and run output rules. Each changes only its
    ''' own named elements.
    ''' </summary>
    Protected Overrides Sub UpdateLogicElements(ByVal logicElements As LogicElementList)
        ' IEM 2020 elements should be disabled here
        UpdateModemDialoutFunction(logicElements)
        UpdateStartPreStartRunFunctions(logicElements)

    End Sub

    ''' <summary>
    ''' The physical output rule depends on the relay output mode, and the remote I/O rule depends
    ''' on the CEM settings read from the settings file.
    ''' </summary>
    Protected Overrides Sub UpdateLogicVariables(ByVal logicVariables As DeviceLogicVariableList)
        UpdatePhysicalOutputVariables(logicVariables)
        UpdateRemoteInputsOutputs(logicVariables)
    End Sub

#End Region

#Region " Common Overridden BaseLogicRules Methods "

    Private Sub UpdateModemDialoutFunction(ByVal logicElements As LogicElementList)
        ' Only modem mode N turns off instance 1 of the MODEM element. In every other mode it is
        ' left as it is.
        If CType(Me.App, ScreenLibrary.IModem).Modem = ScreenLibrary.IModem.ModemModes.N Then
            Try
                logicElements("MODEM", 1).SetEnabledStatus(LogicHelpers.LogicElementEnabledStatusEnum.Off, False)
            Catch ex As Exception
                Me.App.AddExceptionToEventQueue(ex, True)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Disable any changes to Output 5-12 parameters based on relay selectible output mode for IEM 2020
    ''' </summary>
    ''' <param name="logicVariables"></param>
    ''' <remarks></remarks>
    Private Sub UpdatePhysicalOutputVariables(ByVal logicVariables As DeviceLogicVariableList)
        ' In relay output mode A, OUT5 through OUT12 (eight variables) are set Off, not Invisible,
        ' so they still show but cannot be changed. If any name is missing, the exception stops
        ' the variables after it and goes to the event queue.
        If CType(Me.App, IIEM2020).RelayOutputs = IIEM2020.RelayOutputsModes.A Then
            Try
                Dim toDisable As LogicHelpers.LogicElementEnabledStatusEnum = LogicHelpers.LogicElementEnabledStatusEnum.Off

                logicVariables("OUT5").SetEnabledStatus(toDisable, False)
                logicVariables("OUT6").SetEnabledStatus(toDisable, False)
                logicVariables("OUT7").SetEnabledStatus(toDisable, False)
                logicVariables("OUT8").SetEnabledStatus(toDisable, False)
                logicVariables("OUT9").SetEnabledStatus(toDisable, False)
                logicVariables("OUT10").SetEnabledStatus(toDisable, False)
                logicVariables("OUT11").SetEnabledStatus(toDisable, False)
                logicVariables("OUT12").SetEnabledStatus(toDisable, False)


            Catch ex As Exception
                Me.App.AddExceptionToEventQueue(ex, True)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Disable remote Inputs/Outputs for CEM1 and CEM2
    ''' </summary>
    ''' <param name="logicVariables"></param>
    ''' <remarks></remarks>
    Private Sub UpdateRemoteInputsOutputs(ByVal logicVariables As DeviceLogicVariableList)
        ' Both settings are read before anything changes. If either read throws, an event is
        ' logged and the method leaves with every variable untouched.
        Dim mCEMEnabled As String
        Dim mCEMOutputs As String

        Try
            mCEMEnabled = Me.App.Dac.SettingsFileData.Settings.GetSetting("CEMEnabled")
            mCEMOutputs = Me.App.Dac.SettingsFileData.Settings.GetSetting("communicationConfigGroup.cem1OutputsData")

        Catch ex As Exception
            Me.App.AddEventToEventQueue("Unabled to read CEMEnabled setting.")

            Exit Sub
        End Try

        ' Only "0" and "1" are acted on. Any other text, such as "2" or an empty string, is logged
        ' and ignored.
        If (mCEMEnabled <> "0") AndAlso (mCEMEnabled <> "1") Then
            Me.App.AddEventToEventQueue("The data returned for CEMEnabled is unknown.")
            Return
        End If

        'if CEM is disabled disable remote I/O
        If mCEMEnabled = "0" Then
            Try
                ' With CEM disabled, IN17 through IN26 (10 inputs) and OUT13 through OUT36 (24
                ' outputs) are hidden outright, not just turned off. The order matters only on
                ' failure, since the first missing name skips the rest.
                Dim toDisable As LogicHelpers.LogicElementEnabledStatusEnum = LogicHelpers.LogicElementEnabledStatusEnum.Invisible

                logicVariables("IN17").SetEnabledStatus(toDisable, False)
                logicVariables("IN18").SetEnabledStatus(toDisable, False)
                logicVariables("IN19").SetEnabledStatus(toDisable, False)
                logicVariables("IN20").SetEnabledStatus(toDisable, False)
                logicVariables("IN21").SetEnabledStatus(toDisable, False)
                logicVariables("IN22").SetEnabledStatus(toDisable, False)
                logicVariables("IN23").SetEnabledStatus(toDisable, False)
                logicVariables("IN24").SetEnabledStatus(toDisable, False)
                logicVariables("IN25").SetEnabledStatus(toDisable, False)
                logicVariables("IN26").SetEnabledStatus(toDisable, False)
                logicVariables("OUT13").SetEnabledStatus(toDisable, False)
                logicVariables("OUT14").SetEnabledStatus(toDisable, False)
                logicVariables("OUT15").SetEnabledStatus(toDisable, False)
                logicVariables("OUT16").SetEnabledStatus(toDisable, False)
                logicVariables("OUT17").SetEnabledStatus(toDisable, False)
                logicVariables("OUT18").SetEnabledStatus(toDisable, False)
                logicVariables("OUT19").SetEnabledStatus(toDisable, False)
                logicVariables("OUT20").SetEnabledStatus(toDisable, False)
                logicVariables("OUT21").SetEnabledStatus(toDisable, False)
                logicVariables("OUT22").SetEnabledStatus(toDisable, False)
                logicVariables("OUT23").SetEnabledStatus(toDisable, False)
                logicVariables("OUT24").SetEnabledStatus(toDisable, False)
                logicVariables("OUT25").SetEnabledStatus(toDisable, False)
                logicVariables("OUT26").SetEnabledStatus(toDisable, False)
                logicVariables("OUT27").SetEnabledStatus(toDisable, False)
                logicVariables("OUT28").SetEnabledStatus(toDisable, False)
                logicVariables("OUT29").SetEnabledStatus(toDisable, False)
                logicVariables("OUT30").SetEnabledStatus(toDisable, False)
                logicVariables("OUT31").SetEnabledStatus(toDisable, False)
                logicVariables("OUT32").SetEnabledStatus(toDisable, False)
                logicVariables("OUT33").SetEnabledStatus(toDisable, False)
                logicVariables("OUT34").SetEnabledStatus(toDisable, False)
                logicVariables("OUT35").SetEnabledStatus(toDisable, False)
                logicVariables("OUT36").SetEnabledStatus(toDisable, False)


            Catch ex As Exception
                Me.App.AddExceptionToEventQueue(ex, True)
            End Try

        End If

        ' With CEM enabled, the remote I/O stays visible. Only a cem1OutputsData value of exactly
        ' "0" hides the top six outputs, OUT31 through OUT36, and any other value leaves them as
        ' they are.
        If mCEMEnabled = "1" Then

            ' This section will set the visibility of outputs 31-36 of the Remote I/O based on the Discrete Inputs/Outputs mode relay seletible (CEM1) setting.
            If mCEMOutputs = "0" Then
                Dim toDisable As LogicHelpers.LogicElementEnabledStatusEnum = LogicHelpers.LogicElementEnabledStatusEnum.Invisible

                Try

                    logicVariables("OUT31").SetEnabledStatus(toDisable, False)
                    logicVariables("OUT32").SetEnabledStatus(toDisable, False)
                    logicVariables("OUT33").SetEnabledStatus(toDisable, False)
                    logicVariables("OUT34").SetEnabledStatus(toDisable, False)
                    logicVariables("OUT35").SetEnabledStatus(toDisable, False)
                    logicVariables("OUT36").SetEnabledStatus(toDisable, False)

                Catch ex As Exception
                    Me.App.AddExceptionToEventQueue(ex, True)
                End Try

            End If

        End If

    End Sub

    ''' <summary>
    ''' Each relay control setting decides whether its output element is visible. A value of 0 hides
    ''' the element and any other integer leaves it alone.
    ''' </summary>
    Private Sub UpdateStartPreStartRunFunctions(ByVal logicElements As LogicElementList)
        ' Enable/Disable the Start, PreStart, and Run Output function
        ' based on the Start/Pre-Start/Run relay control.

        ' Get the setting value for Start/Pre-Start/Run relay control
        Dim PreStartRelayControlSettingValue As Integer = 0
        Dim StartRelayControlSettingValue As Integer = 0
        Dim RunRelayControlSettingValue As Integer = 0

        ' A read or CInt failure on any of the three settings, such as non-numeric text, resets
        ' all three to 0. That hides all three outputs, even ones that were read successfully.
        Try
            Dim settings As SettingsCollection = Me.App.Dac.SettingsFileData.Settings
            PreStartRelayControlSettingValue = CInt(settings.GetSetting("systemConfigGroup.prestartRelayControlData"))
            StartRelayControlSettingValue = CInt(settings.GetSetting("systemConfigGroup.startRelayControlData"))
            RunRelayControlSettingValue = CInt(settings.GetSetting("systemConfigGroup.runRelayControlData"))
            settings = Nothing
        Catch ex As Exception
            PreStartRelayControlSettingValue = 0
            StartRelayControlSettingValue = 0
            RunRelayControlSettingValue = 0
        End Try

        ' These calls are outside any Try, so a missing element name throws to the caller instead
        ' of reaching the event queue.
        If PreStartRelayControlSettingValue = 0 Then
            logicElements("PRESTARTOUT", 1).SetEnabledStatus(LogicHelpers.LogicElementEnabledStatusEnum.Invisible, False)
        End If
        If StartRelayControlSettingValue = 0 Then
            logicElements("STARTOUTPUT", 1).SetEnabledStatus(LogicHelpers.LogicElementEnabledStatusEnum.Invisible, False)
        End If
        If RunRelayControlSettingValue = 0 Then
            logicElements("RUNOUTPUT", 1).SetEnabledStatus(LogicHelpers.LogicElementEnabledStatusEnum.Invisible, False)
        End If

    End Sub

#End Region

End Class
