' Adapts the logic editor to one device family: LogicController adds nothing to its screen-library
' base, and LogicRules overrides hooks of MainLibrary.BaseLogicRules. When a saved .vbn file
' reports version 1, UpdateXMLPicFile rewrites its GGIO_CTL and GGIO_IND variable names to the
' CTLGGIO and INDGGIO names that Update61850Inputs and Update61850Outputs later look up.
' UpdateLogicElements and UpdateLogicVariables each fan out to private helpers that mark elements
' or variables DisabledByDeviceStyleNumber. Those helpers decide from
' FDApp.IsFunctionDisabledbyStyle, from the application option, or from single characters of the
' style number read from App.StyleNumber. UpdateCustomChangableDescription turns an analog input
' protection setting into the text of the selected input's label.
Option Strict Off
Option Explicit On

Imports System.IO

''' <summary>
''' Declares no members, so all of its behavior comes from ScreenLibrary.LogicControllerBase.
''' </summary>
Public Class LogicController
    Inherits ScreenLibrary.LogicControllerBase

End Class

''' <summary>
''' Every member is either an override or a private helper reached from UpdateLogicElements or
''' UpdateLogicVariables. The class keeps no fields, so each call reads the current settings again
''' through App and FDApp.
''' </summary>
Public Class LogicRules
    Inherits MainLibrary.BaseLogicRules

    ''' <summary>
    ''' Updates names of GGIO_CTL and GGIO_IND entries to CTLGGIO and INDGGIO respectively in the .vbn file for this device.
    ''' </summary>
    ''' <param name="currentVersion">Version stored in the .vbn file.</param>
    ''' <param name="fileName">Name and path of .vbn file to be updated.</param>
    ''' <returns>A boolean indicating success (True) or failure (False) of file updates.</returns>
    ''' <remarks></remarks>
    Protected Overrides Function UpdateXMLPicFile(ByVal currentVersion As String, ByVal fileName As String) As Boolean
        ' Any failure inside this block is caught and reported only as False, and the exception
        ' itself is discarded. That covers a malformed version string, a failed conversion and a
        ' file error.
        Try
            ' Takes the text after the first '=' and converts it, so a value such as "X=1" gives
            ' 1. A string without '=' makes the index 1 lookup throw, and non-numeric text makes
            ' CInt throw; both cases end in False.
            Dim versionNumber As Integer = CInt(currentVersion.Split("="c)(1))

            ' Only version 1 files are rewritten. Any other version leaves the file untouched and
            ' still returns True.
            If versionNumber = 1 Then
                'Reading all of the text from the .vbn file
                Dim xmlContents As String
                ' The whole file is read into one string so every rename works in memory before
                ' the same path is opened again for writing. The reader is closed before the
                ' StreamWriter below reopens that path.
                Using contentReader As New StreamReader(fileName)
                    xmlContents = contentReader.ReadToEnd()
                    contentReader.Close()
                End Using

                'Changing all of the GGIO_CTL entries to CTLGGIO
                For rowCount As Integer = 1 To 4
                    For colCount As Integer = 1 To 16
                        ' The {1:00} format pads the column to two digits. For example, row 2 and
                        ' column 7 give GGIO_CTL2_OPER07, which is renamed to CTLGGIO2_OPER07; the
                        ' loops cover rows 1 to 4 and columns 01 to 16, 64 names in all.
                        Dim oldName As String = String.Format("GGIO_CTL{0}_OPER{1:00}", rowCount, colCount)
                        Dim newName As String = String.Format("CTLGGIO{0}_OPER{1:00}", rowCount, colCount)
                        ' Both names are wrapped in double quotes, so only a complete quoted value
                        ' is replaced. Text such as "GGIO_CTL1_OPER010" does not contain the
                        ' quoted old name, so it is left alone. A name that is absent from the
                        ' file leaves the text unchanged.
                        xmlContents = Replace(xmlContents, """" & oldName & """", """" & newName & """")
                    Next
                Next

                'Changing all of the GGIO_IND entries to INDGGIO
                For rowCount As Integer = 1 To 4
                    For colCount As Integer = 1 To 16
                        ' Uses the same 4 by 16 pattern as the loop above, so GGIO_IND3_IND12
                        ' becomes INDGGIO3_IND12. The new names match the variables that
                        ' Update61850Outputs disables.
                        Dim oldName As String = String.Format("GGIO_IND{0}_IND{1:00}", rowCount, colCount)
                        Dim newName As String = String.Format("INDGGIO{0}_IND{1:00}", rowCount, colCount)
                        xmlContents = Replace(xmlContents, """" & oldName & """", """" & newName & """")
                    Next
                Next

                'Writing the new .vbn file
                Using contentWriter As New StreamWriter(fileName)
                    ' StreamWriter(fileName) truncates and overwrites the file, so the rewritten
                    ' text fully replaces the old contents.
                    contentWriter.Write(xmlContents)
                    contentWriter.Flush()
                    contentWriter.Close()
                End Using
            End If

            Return True
        Catch ex As Exception
            ' Callers get only False here; nothing is logged or rethrown.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns string specifying a Logic Library zip file to add to every logic file.
    ''' </summary>
    ''' <returns>Name of library zip file.</returns>
    ''' <remarks></remarks>
    Protected Overrides Function GetLogicLibraryFileName() As String
        Return String.Empty
    End Function

    ''' <summary>
    ''' Drops the first character of settingName before testing it. An empty or null settingName
    ''' therefore throws at the Substring call instead of returning the error text.
    ''' </summary>
    Protected Overrides Function UpdateCustomChangableDescription(ByVal settingName As String) As String
        ' This text is returned unchanged for any setting whose name does not contain
        ' AnalogInputProtection.
        Dim customString As String = "**CUSTOM ERROR**"
        Dim settingNameBase As String = settingName.Substring(1)

        If settingNameBase.Contains("AnalogInputProtection") Then


            ' The protection setting's value selects one of eight analog inputs, and that input's
            ' label setting is read afterwards.
            Dim settingValue As String = App.GetSettingValue(settingNameBase)
            Dim variableInLine As String = String.Empty

            ' Value n maps to Label(n \ 4 + 1)-(n Mod 4 + 1). For example, "6" gives 6 \ 4 = 1,
            ' plus 1 is 2, and 6 Mod 4 = 2, plus 1 is 3, so AnalogInputLabels.Label2-3. Values
            ' outside "0" to "7" match no case and leave variableInLine as String.Empty.
            Select Case settingValue
                Case "0"
                    variableInLine = "AnalogInputLabels.Label1-1"
                Case "1"
                    variableInLine = "AnalogInputLabels.Label1-2"
                Case "2"
                    variableInLine = "AnalogInputLabels.Label1-3"
                Case "3"
                    variableInLine = "AnalogInputLabels.Label1-4"
                Case "4"
                    variableInLine = "AnalogInputLabels.Label2-1"
                Case "5"
                    variableInLine = "AnalogInputLabels.Label2-2"
                Case "6"
                    variableInLine = "AnalogInputLabels.Label2-3"
                Case "7"
                    variableInLine = "AnalogInputLabels.Label2-4"
            End Select

            ' The description becomes the value stored in the label setting, not the label
            ' setting's name. For a value that matched no case, the lookup is made with
            ' String.Empty.
            customString = App.GetSettingValue(variableInLine)
        End If

        Return customString

    End Function

    ''' <summary>
    ''' Disable Logic Elements based on the settings of the device.
    ''' </summary>
    ''' <param name="logicElements">All of the available logic elements.</param>
    ''' <remarks></remarks>
    Protected Overrides Sub UpdateLogicElements(ByVal logicElements As LogicLibrary.LogicElementList)
        ' Each helper checks and marks its own element names, and no two helpers name the same
        ' element. Elements that no helper names are not touched by this class.
        Update24FunctionBlock(logicElements)
        Update25FunctionBlock(logicElements)
        Update27FunctionBlock(logicElements)
        Update27XFunctionBlock(logicElements)
        Update32FunctionBlock(logicElements)
        Update37FunctionBlock(logicElements)
        Update40QFunctionBlock(logicElements)
        Update40ZFunctionBlock(logicElements)
        Update48FunctionBlock(logicElements)
        Update49RTDFunctionBlock(logicElements)
        Update49TCFunctionBlock(logicElements)
        Update50BFFunctionBlock(logicElements)
        Update50FunctionBlock(logicElements)
        Update51FunctionBlock(logicElements)
        Update51TFFunctionBlock(logicElements)
        Update59FunctionBlock(logicElements)
        Update59XFunctionBlock(logicElements)
        Update79FunctionBlock(logicElements)
        Update81FunctionBlock(logicElements)
        Update87FunctionBlock(logicElements)
        Update87NDFunctionBlock(logicElements)
        UpdateAnalogBlockFunctionBlock(logicElements)
        UpdateRestartInhibitFunctionBlock(logicElements)
        ' Unlike the helpers above it, this one depends on a style-number character rather than on
        ' FDApp.IsFunctionDisabledbyStyle.
        Update61850PTRCFunctionBlock(logicElements)
    End Sub

    ''' <summary>
    ''' Disable Logic Variables based on the settings of the device.
    ''' </summary>
    ''' <param name="logicVariables">All of the available logic variables.</param>
    ''' <remarks></remarks>
    Protected Overrides Sub UpdateLogicVariables(ByVal logicVariables As LogicLibrary.DeviceLogicVariableList)
        ' Inputs and outputs depend on the fourteenth style character, and the motor keys depend
        ' on the MotorStartStop function check. The 61850 control and indication variables depend
        ' on the thirteenth style character.
        UpdateInputs(logicVariables)
        UpdateOutputs(logicVariables)
        UpdateMotorStartStopKeys(logicVariables)
        Update61850Inputs(logicVariables)
        Update61850Outputs(logicVariables)
    End Sub

    Private Sub Update24FunctionBlock(ByVal logicElements As LogicLibrary.LogicElementList)
        ' An empty element name asks about the V24 function as a whole. Later helpers pass a
        ' specific element name when only some instances depend on the style. The element lookup
        ' uses 1 as its second argument in every helper here.
        If FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.V24, "", SettingsCollection.SettingCollectionTypeEnum.Settings) Then
            logicElements("24", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        End If
    End Sub

    Private Sub Update25FunctionBlock(ByVal logicElements As LogicLibrary.LogicElementList)
        If FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.V25, "", SettingsCollection.SettingCollectionTypeEnum.Settings) Then
            logicElements("25", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        End If
    End Sub

    Private Sub Update27FunctionBlock(ByVal logicElements As LogicLibrary.LogicElementList)
        ' Only instance 27P-5 is checked against the style; no other 27P element is touched by
        ' this class.
        If FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.V27P, "27P-5", SettingsCollection.SettingCollectionTypeEnum.Settings) Then
            logicElements("27P-5", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        End If
    End Sub

    Private Sub Update27XFunctionBlock(ByVal logicElements As LogicLibrary.LogicElementList)
        ' One function-level check disables all four 27X elements together.
        If FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.V27X, "", SettingsCollection.SettingCollectionTypeEnum.Settings) Then
            'Disable 27X-1 if the function is disabled by the style number 
            logicElements("27X-1", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
            'Disable 27X-2 if the function is disabled by the style number 
            logicElements("27X-2", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
            'Disable 27X-3 if the function is disabled by the style number 
            logicElements("27X-3", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
            'Disable 27X-4 if the function is disabled by the style number 
            logicElements("27X-4", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        End If
    End Sub

    Private Sub Update32FunctionBlock(ByVal logicElements As LogicLibrary.LogicElementList)
        'Disable 32-1 if the function is disabled by the style number, unless the application option is "F".
        If FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.V32, "32-1", SettingsCollection.SettingCollectionTypeEnum.Settings) Then
            ' With application option F the flag is written as False rather than True. That keeps
            ' 32-1 available even though the style check reports the function as disabled.
            If (App.ApplicationOption(SettingsCollection.SettingCollectionTypeEnum.Settings) = "F") Then
                logicElements("32-1", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, False)
            Else
                logicElements("32-1", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
            End If
        End If

        'Disable 32-2 if the function is disabled by the style number, unless the application option is "F".
        If FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.V32, "32-2", SettingsCollection.SettingCollectionTypeEnum.Settings) Then
            ' 32-2 is checked separately from 32-1, so the style can disable either one alone.
            ' Option F keeps each of them available in the same way.
            If (App.ApplicationOption(SettingsCollection.SettingCollectionTypeEnum.Settings) = "F") Then
                logicElements("32-2", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, False)
            Else
                logicElements("32-2", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
            End If
        End If
    End Sub

    Private Sub Update37FunctionBlock(ByVal logicElements As LogicLibrary.LogicElementList)
        If FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.V37, "", SettingsCollection.SettingCollectionTypeEnum.Settings) Then
            logicElements("37", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        End If
    End Sub

    Private Sub Update40QFunctionBlock(ByVal logicElements As LogicLibrary.LogicElementList)
        If FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.V40Q, "", SettingsCollection.SettingCollectionTypeEnum.Settings) Then
            logicElements("40Q", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        End If
    End Sub

    Private Sub Update40ZFunctionBlock(ByVal logicElements As LogicLibrary.LogicElementList)
        If FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.V40Z, "", SettingsCollection.SettingCollectionTypeEnum.Settings) Then
            logicElements("40Z", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        End If
    End Sub

    Private Sub Update48FunctionBlock(ByVal logicElements As LogicLibrary.LogicElementList)
        If FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.V48, "", SettingsCollection.SettingCollectionTypeEnum.Settings) Then
            logicElements("48", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        End If
    End Sub

    Private Sub Update49RTDFunctionBlock(ByVal logicElements As LogicLibrary.LogicElementList)
        If FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.V49RTD, "", SettingsCollection.SettingCollectionTypeEnum.Settings) Then
            ' All six 49RTD elements follow the single V49RTD check.
            logicElements("49RTD-1", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
            logicElements("49RTD-2", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
            logicElements("49RTD-3", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
            logicElements("49RTD-4", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
            logicElements("49RTD-5", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
            logicElements("49RTD-6", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        End If
    End Sub

    Private Sub Update49TCFunctionBlock(ByVal logicElements As LogicLibrary.LogicElementList)
        If FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.V49TC, "", SettingsCollection.SettingCollectionTypeEnum.Settings) Then
            logicElements("49TC", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        End If
    End Sub

    Private Sub Update50BFFunctionBlock(ByVal logicElements As LogicLibrary.LogicElementList)
        If FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.V50BF, "", SettingsCollection.SettingCollectionTypeEnum.Settings) Then
            logicElements("50BF", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        End If
    End Sub

    Private Sub Update50FunctionBlock(ByVal logicElements As LogicLibrary.LogicElementList)
        ' Only 50-6 is checked, so other 50 elements are not touched here.
        If FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.V50, "50-6", SettingsCollection.SettingCollectionTypeEnum.Settings) Then
            logicElements("50-6", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        End If
    End Sub

    Private Sub Update51FunctionBlock(ByVal logicElements As LogicLibrary.LogicElementList)
        ' 51-6 and 51-7 are checked one at a time, so the style can disable either one alone.
        If FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.V51, "51-6", SettingsCollection.SettingCollectionTypeEnum.Settings) Then
            logicElements("51-6", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        End If

        If FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.V51, "51-7", SettingsCollection.SettingCollectionTypeEnum.Settings) Then
            logicElements("51-7", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        End If
    End Sub

    Private Sub Update51TFFunctionBlock(ByVal logicElements As LogicLibrary.LogicElementList)
        If FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.V51TF, "", SettingsCollection.SettingCollectionTypeEnum.Settings) Then
            logicElements("51TF", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        End If
    End Sub

    Private Sub Update59FunctionBlock(ByVal logicElements As LogicLibrary.LogicElementList)
        ' 59P-3 and 59P-4 each get their own check, so either can be disabled without the other.
        If FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.V59P, "59P-3", SettingsCollection.SettingCollectionTypeEnum.Settings) Then
            logicElements("59P-3", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        End If

        If FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.V59P, "59P-4", SettingsCollection.SettingCollectionTypeEnum.Settings) Then
            logicElements("59P-4", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        End If
    End Sub

    Private Sub Update59XFunctionBlock(ByVal logicElements As LogicLibrary.LogicElementList)
        ' Like the 59P helper, 59X-3 and 59X-4 are checked one at a time.
        If FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.V59X, "59X-3", SettingsCollection.SettingCollectionTypeEnum.Settings) Then
            logicElements("59X-3", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        End If

        If FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.V59X, "59X-4", SettingsCollection.SettingCollectionTypeEnum.Settings) Then
            logicElements("59X-4", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        End If
    End Sub

    Private Sub Update79FunctionBlock(ByVal logicElements As LogicLibrary.LogicElementList)
        If FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.V79, "", SettingsCollection.SettingCollectionTypeEnum.Settings) Then
            logicElements("79", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        End If
    End Sub

    Private Sub Update81FunctionBlock(ByVal logicElements As LogicLibrary.LogicElementList)
        ' Elements 81-5 through 81-8 each get their own check. No lower-numbered 81 element is
        ' touched here.
        If FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.V81, "81-5", SettingsCollection.SettingCollectionTypeEnum.Settings) Then
            logicElements("81-5", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        End If
        If FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.V81, "81-6", SettingsCollection.SettingCollectionTypeEnum.Settings) Then
            logicElements("81-6", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        End If
        If FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.V81, "81-7", SettingsCollection.SettingCollectionTypeEnum.Settings) Then
            logicElements("81-7", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        End If
        If FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.V81, "81-8", SettingsCollection.SettingCollectionTypeEnum.Settings) Then
            logicElements("81-8", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        End If
    End Sub

    Private Sub Update87FunctionBlock(ByVal logicElements As LogicLibrary.LogicElementList)
        'Disable 87 if the function is disabled by the style number, unless the application option is "M".
        If FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.V87, "", SettingsCollection.SettingCollectionTypeEnum.Settings) Then
            ' This follows the same pattern as the 32 helper. With option M the flag is written as
            ' False, so 87 stays enabled although the style check reports it as disabled.
            If (App.ApplicationOption(SettingsCollection.SettingCollectionTypeEnum.Settings) = "M") Then
                logicElements("87", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, False)
            Else
                logicElements("87", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
            End If
        End If
    End Sub

    Private Sub Update87NDFunctionBlock(ByVal logicElements As LogicLibrary.LogicElementList)
        ' The V87N function controls the element named 87N.
        If FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.V87N, "", SettingsCollection.SettingCollectionTypeEnum.Settings) Then
            logicElements("87N", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        End If
    End Sub

    Private Sub UpdateAnalogBlockFunctionBlock(ByVal logicElements As LogicLibrary.LogicElementList)
        ' One Analog check disables all eight ANALOG elements at once.
        If FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.Analog, "", SettingsCollection.SettingCollectionTypeEnum.Settings) Then
            logicElements("ANALOG-1", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
            logicElements("ANALOG-2", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
            logicElements("ANALOG-3", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
            logicElements("ANALOG-4", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
            logicElements("ANALOG-5", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
            logicElements("ANALOG-6", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
            logicElements("ANALOG-7", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
            logicElements("ANALOG-8", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        End If
    End Sub

    Private Sub UpdateInputs(ByVal logicVariables As LogicLibrary.DeviceLogicVariableList)
        ' The style number is read again on each call. Index 13 is the fourteenth character, and a
        ' style shorter than 14 characters throws here without being caught.
        Dim style As String = App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Settings)

        ' With Option Strict Off the Char is compared to the one-letter String "J". A J keeps IN5
        ' to IN7 enabled; any other character disables them.
        Select Case style(13)
            Case "J"
                'Do nothing
            Case Else
                logicVariables("IN5").SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
                logicVariables("IN6").SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
                logicVariables("IN7").SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        End Select

        ' IN8 to IN10 are disabled for every style, whatever the fourteenth character holds.
        logicVariables("IN8").SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        logicVariables("IN9").SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        logicVariables("IN10").SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
    End Sub

    Private Sub UpdateMotorStartStopKeys(ByVal logicVariables As LogicLibrary.DeviceLogicVariableList)
        ' Both motor keys follow the same MotorStartStop check, so they are enabled or disabled
        ' together.
        If FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.MotorStartStop, "", SettingsCollection.SettingCollectionTypeEnum.Settings) Then
            logicVariables("MOTORSTARTKEY").SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
            logicVariables("MOTORSTOPKEY").SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        End If
    End Sub

    Private Sub UpdateOutputs(ByVal logicVariables As LogicLibrary.DeviceLogicVariableList)
        Dim style As String = App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Settings)

        ' Uses the same character and the same rule as UpdateInputs, so a J keeps OUT6 to OUT8
        ' enabled.
        Select Case style(13)
            Case "J"
                'Do nothing
            Case Else
                logicVariables("OUT6").SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
                logicVariables("OUT7").SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
                logicVariables("OUT8").SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        End Select

        ' OUT9 to OUT11 are disabled for every style.
        logicVariables("OUT9").SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        logicVariables("OUT10").SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        logicVariables("OUT11").SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
    End Sub

    Private Sub UpdateRestartInhibitFunctionBlock(ByVal logicElements As LogicLibrary.LogicElementList)
        ' The RestartInhibit function controls the element named MOTORSTATUS, not an element named
        ' after the function.
        If FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.RestartInhibit, "", SettingsCollection.SettingCollectionTypeEnum.Settings) Then
            logicElements("MOTORSTATUS", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        End If
    End Sub

    Private Sub Update61850Inputs(ByVal logicVariables As LogicLibrary.DeviceLogicVariableList)

        Dim style As String = App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Settings)
        ' Chars(12) is the thirteenth character, a different position from the one UpdateInputs
        ' and UpdateOutputs read. A '5' keeps the 61850 control variables enabled; anything else
        ' disables them.
        Select Case style.Chars(12)
            Case "5"
                'Do Nothing
            Case Else
                For rowCount As Integer = 1 To 4
                    For colCount As Integer = 1 To 16
                        ' Builds the same 64 CTLGGIO names that UpdateXMLPicFile writes into
                        ' upgraded files. For example, row 4 and column 16 give CTLGGIO4_OPER16.
                        logicVariables(String.Format("CTLGGIO{0}_OPER{1:00}", rowCount, colCount)).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
                    Next
                Next
        End Select
    End Sub

    Private Sub Update61850Outputs(ByVal logicVariables As LogicLibrary.DeviceLogicVariableList)

        Dim style As String = App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Settings)
        ' Tests the same character and value as Update61850Inputs, so control and indication
        ' variables are kept or disabled together.
        Select Case style.Chars(12)
            Case "5"
                'Do Nothing
            Case Else
                For rowCount As Integer = 1 To 4
                    For colCount As Integer = 1 To 16
                        ' For example, row 1 and column 3 give INDGGIO1_IND03, one of the 64 names
                        ' produced by the indication rename in UpdateXMLPicFile.
                        logicVariables(String.Format("INDGGIO{0}_IND{1:00}", rowCount, colCount)).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
                    Next
                Next
        End Select
    End Sub

    Private Sub Update61850PTRCFunctionBlock(ByVal logicElements As LogicLibrary.LogicElementList)
        Dim style As String = App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Settings)
        ' Uses the same '5' test as the two 61850 variable helpers. IEC61850PTRC is therefore
        ' disabled exactly when those 128 variables are.
        Select Case style.Chars(12)
            Case "5"
                'Do Nothing
            Case Else
                logicElements("IEC61850PTRC", 1).SetEnabledStatus(LogicLibrary.LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber, True)
        End Select
    End Sub

End Class
