' Filters BESTlogic by the unit's style number. UpdateLogicElements and UpdateLogicVariables each
' run the same three option checks in the same order: PSS (style index 1 must be "P"), external
' tracking (index 7 must be "2") and network load share (index 5 must be "2"). Each check reads
' its style character through App.GetSettingValue(Domain.STYLE_NUMBER_NAMES(index)) and compares
' it with the expected text. On a mismatch, it marks its fixed list of names
' DisabledByDeviceStyleNumber. UpdateLogicPicFile is separate: it rewrites a saved logic file
' whose version is 1 or lower before that file is used with the current firmware.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.LogicLibrary2.DeviceData
Imports Basler.IXSATRO.LogicLibrary2.LogicHelpers
Imports Basler.TracerX
Imports System.IO

''' <summary>
''' Hides BESTlogic elements and inputs for options the unit's style number does not include. Each
''' option is one character of the style number. When that character is not the option's value,
''' every name tied to the option is set DisabledByDeviceStyleNumber.
''' </summary>
Public Class DeviceLogicRules
    Inherits BaseDeviceLogicRules

    ''' <summary>
    ''' One named logger is shared by the file update and every input-filtering method to record
    ''' failures.
    ''' </summary>
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.DECS-150.DeviceLogicRules")
    Protected Overrides Sub UpdateLogicElements(logicElements As LogicElements)
        ' The element updates have no handler of their own. An exception in one of them skips the
        ' later updates and reaches the caller.
        UpdatePSSElements(logicElements)
        UpdateTrackingElements(logicElements)
        UpdateNLSElements(logicElements)
    End Sub

    Protected Overrides Sub UpdateLogicVariables(logicVariables As DeviceLogicVariables)
        UpdatePSSInputs(logicVariables)
        UpdateTrackingInputs(logicVariables)
        UpdateNLSInputs(logicVariables)
    End Sub

    ''' <summary>
    ''' Update the Logic PIC file for the current release of firmware.
    ''' </summary>
    ''' <param name="fileName">The full path name of the PIC file to update.</param>
    ''' <param name="xmlFileVersion">The firmware version of the PIC file.</param>
    ''' <returns>true if the update was successful otherwise false.</returns>
    Public Overrides Function UpdateLogicPicFile(fileName As String, xmlFileVersion As String) As Boolean
        Try
            ' Takes the text after the first "=" and converts it implicitly, so "Version=1" gives
            ' 1. With no "=", or with text that is not a number, an exception is raised, the catch
            ' below handles it, and the method returns False.
            Dim version As Integer = xmlFileVersion.Split("="c)(1)
            ' Versions above 1 leave the file untouched, but the method still logs success and
            ' returns True.
            If version <= 1 Then
                Dim contents As String
                ' The whole file is read into memory and the reader is closed before the writer
                ' opens the same path. The writer then truncates the file and writes the new
                ' contents back.
                Using stream As New StreamReader(fileName)
                    contents = stream.ReadToEnd()
                    stream.Close()
                End Using
                ' Only version 1 gets the renames. Version 0 or lower is rewritten with its
                ' contents unchanged.
                If version = 1 Then
                    ' Replace changes every match and is case-sensitive. For example,
                    ' "PROTECTION32PICKUP" becomes "PROTECTION32RPICKUP". The second call cannot
                    ' match text the first one produced, so the order of the two calls does not
                    ' matter.
                    contents = Replace(contents, "PROTECTION32PICKUP", "PROTECTION32RPICKUP")
                    contents = Replace(contents, "PROTECTION32TRIP", "PROTECTION32RTRIP")
                End If
                ' A StreamWriter built from a path overwrites the file and writes UTF-8, whatever
                ' encoding the file had before.
                Using stream As New StreamWriter(fileName)
                    stream.Write(contents)
                    stream.Flush()
                    stream.Close()
                End Using
            End If
            log.Info("Logic pic file updated.")
            Return True
        Catch ex As Exception
            log.Error("UpdateLogicPicFile: An error was generated while updating the logic pic file.")
            log.Error(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Update all visiblilities for the Syncroniizing functions
    ''' </summary>
    ''' <param name="logicElements"></param>
    ''' <remarks>
    ''' Update all visiblilities for the Syncroniizing functions vibile characters
    ''' </remarks>
    Private Sub UpdateSyncFunctions(logicElements As LogicElements)
        ' Style index 2 is the syncronizing option; only the value "A" keeps these elements.
        Dim index As Integer = 2
        Dim style As String = App.GetSettingValue(Domain.STYLE_NUMBER_NAMES(index))

        If style <> "A" Then
            Try
                ' Each name is looked up with instance 1. If the first call throws, the second is
                ' skipped, and the error is only logged.
                logicElements("GENBRK", 1).SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicElements("GOVR", 1).SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
            Catch ex As Exception
                log.Error(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Update all visiblilities for the Syncroniizing functions visible Characteristics
    ''' </summary>
    ''' <param name="logicVariables"></param>
    ''' <remarks>
    ''' Update all visiblilities for the Syncroniizing functions visible Characteristics
    ''' </remarks>
    Private Sub UpdateSyncInputs(logicVariables As DeviceLogicVariables)
        Dim index As Integer = 2
        ' The same index and character are used as in UpdateSyncFunctions, so elements and inputs
        ' are filtered together.
        Dim style As String = App.GetSettingValue(Domain.STYLE_NUMBER_NAMES(index))

        Try
            ' The two branches are opposites. Without "A", the syncronizing inputs are disabled.
            ' With "A", only PROTECTION25STATUS is disabled. Every style therefore hides one of
            ' the two sets.
            If style <> "A" Then
                'Sync Characteristics that needs to be removed from the Bestlogic 
                logicVariables("BUS_DEAD").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                ' All of these calls share one Try, so a missing name stops the rest of the list;
                ' the error is logged and not rethrown.
                logicVariables("BUS_FAILED").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("BUS_STABLE_COND").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("GEN_BREAKER_FAIL_TO_OPEN").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("GEN_BREAKER_FAIL_TO_CLOSE").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("GEN_BREAKER_SYNC_FAIL").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("GEN_DEAD").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("GEN_STABLE").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("GEN_FAILED").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("DEAD_BUS_CLOSE_REQUEST").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("SYNC_ACTIVE").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("DECS_AUTOSYNC_ENABLE").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("PLL_SYNC_SELECTED").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("ANTICIPATORY_SYNC_SELECT").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("CONTACT_TYPE_PROPORTIONAL").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
            Else
                ' Hidden only when the style is "A", while all the syncronizing inputs stay
                ' enabled.
                logicVariables("PROTECTION25STATUS").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
            End If
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Update BESTlogic element visibility for PSS / Version "P"
    ''' </summary>
    ''' <param name="logicElements"></param>
    ''' <remarks></remarks>
    Private Sub UpdatePSSElements(logicElements As LogicElements)
        Dim index As Integer = 1
        ' Any value other than exactly "P" counts as no PSS, including an empty setting.
        If App.GetSettingValue(Domain.STYLE_NUMBER_NAMES(index)) <> "P" Then
            ' These five element names all take instance 1 and are disabled as a group.
            logicElements("PSS_SELECT_GROUP_2", 1).SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
            logicElements("PSS_CNTRL_OUT_DISABLE", 1).SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
            logicElements("PSS_MOTOR", 1).SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
            logicElements("PSS_SEQ_CNTRL_ENABLED", 1).SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
            logicElements("PSS_SEQ_CNTRL_SELECTION", 1).SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
        End If
    End Sub

    ''' <summary>
    ''' Update BESTlogic element visibility for External Tracking / Version "2"
    ''' </summary>
    ''' <param name="logicElements"></param>
    ''' <remarks></remarks>
    Private Sub UpdateTrackingElements(logicElements As LogicElements)
        Dim index As Integer = 7
        ' Index 7 is compared with "2"; any other value hides the tracking elements.
        If App.GetSettingValue(Domain.STYLE_NUMBER_NAMES(index)) <> "2" Then
            ' The same index and value decide UpdateTrackingInputs, so the elements and their
            ' input are hidden together.
            logicElements("EXT_TRACKING_DISABLE", 1).SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
            logicElements("AUTOTRANSFER_ENABLE", 1).SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
        End If

    End Sub

    ''' <summary>
    ''' Update BESTlogic element visibility for Network Load Share CAN / Version "2"
    ''' </summary>
    ''' <param name="logicElements"></param>
    ''' <remarks></remarks>
    Private Sub UpdateNLSElements(logicElements As LogicElements)
        Dim index As Integer = 5
        ' Index 5 is compared with "2"; the same test decides UpdateNLSInputs.
        If App.GetSettingValue(Domain.STYLE_NUMBER_NAMES(index)) <> "2" Then
            ' All three load-share elements go together. Unlike the input lists, these calls have
            ' no Try.
            logicElements("NETWORK_LOAD_SHARE_DISABLE", 1).SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
            logicElements("LOAD_SHARE_DISABLE", 1).SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
            logicElements("NLS_BROADCAST", 1).SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
        End If

    End Sub

    ''' <summary>
    ''' Update BESTlogic input visibility for PSS / Version "P"
    ''' </summary>
    ''' <param name="logicVariables"></param>
    ''' <remarks></remarks>
    Private Sub UpdatePSSInputs(logicVariables As DeviceLogicVariables)
        Dim index As Integer = 1
        ' This matches the test in UpdatePSSElements, so PSS elements and inputs are always hidden
        ' together.
        If App.GetSettingValue(Domain.STYLE_NUMBER_NAMES(index)) <> "P" Then
            Try
                ' One Try covers all eight names. If a name is not found, the names after it stay
                ' enabled and the error is logged.
                logicVariables("PSSVOLTAGEUNBALANCED").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("PSSCURRENTUNBALANCED").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("PSSPOWERBELOWTHRESHOLD").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("PSSSPEEDFAILED").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("PSSVOLTAGELIMIT").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("PSS_ACTIVE").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("PSS_TEST_MODE").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("PSS_USING_SEC_SETTINGS").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
            Catch ex As Exception
                log.Error(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Update BESTlogic input visibility for External Tracking / Version "2"
    ''' </summary>
    ''' <param name="logicVariables"></param>
    ''' <remarks></remarks>
    Private Sub UpdateTrackingInputs(logicVariables As DeviceLogicVariables)
        Dim index As Integer = 7
        ' The same test as UpdateTrackingElements; only one input depends on it.
        If App.GetSettingValue(Domain.STYLE_NUMBER_NAMES(index)) <> "2" Then
            Try
                logicVariables("EXT_TRACKING_ACTIVE").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
            Catch ex As Exception
                log.Error(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Update BESTlogic input visibility for Network Load Share CAN / Version "2"
    ''' </summary>
    ''' <param name="logicVariables"></param>
    ''' <remarks></remarks>
    Private Sub UpdateNLSInputs(logicVariables As DeviceLogicVariables)
        Dim index As Integer = 5
        ' The same test as UpdateNLSElements, so load-share elements and inputs are hidden
        ' together.
        If App.GetSettingValue(Domain.STYLE_NUMBER_NAMES(index)) <> "2" Then
            Try
                ' One Try covers the whole list, so a failure partway through leaves the later
                ' names enabled. This list includes all sixteen RCC_RECEIVING_ID names and all
                ' four NLS_STATUS names.
                logicVariables("NLS_ACTIVE").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("NO_NETWORK_LOADSHARE_DATA").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("NLS_CONFIG_MISMATCH").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("NLS_ID_MISSING").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("UNKNOWN_LOAD_SHARE_VER").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("RCC_RECEIVING_ID_1").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("RCC_RECEIVING_ID_2").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("RCC_RECEIVING_ID_3").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("RCC_RECEIVING_ID_4").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("RCC_RECEIVING_ID_5").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("RCC_RECEIVING_ID_6").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("RCC_RECEIVING_ID_7").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("RCC_RECEIVING_ID_8").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("RCC_RECEIVING_ID_9").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("RCC_RECEIVING_ID_10").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("RCC_RECEIVING_ID_11").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("RCC_RECEIVING_ID_12").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("RCC_RECEIVING_ID_13").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("RCC_RECEIVING_ID_14").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("RCC_RECEIVING_ID_15").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("RCC_RECEIVING_ID_16").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("NLS_STATUS_1").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("NLS_STATUS_2").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("NLS_STATUS_3").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)
                logicVariables("NLS_STATUS_4").SetEnabledStatus(EnabledStatusEnum.DisabledByDeviceStyleNumber, False)

            Catch ex As Exception
                log.Error(ex)
            End Try
        End If
    End Sub
End Class
