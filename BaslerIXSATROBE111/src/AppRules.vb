' Applies device-specific rules to reading and writing settings, logic, security and firmware for
' one device family, plugging into the BaseRules access sequence through overrides. Before an
' access, the Pre*Rules methods check the control-code (CC) field, bring the device style number
' into a normalized 21-character form and compare it with or copy it into the settings, then walk
' the alarm, target, Modbus, DNP and time-curve data in a fixed order. The Post*Rules methods act
' after an access: they clean up saved text and refresh settings derived from other settings.
' Style-number normalization and trailing-flag stripping are shared by the check, update,
' firmware-upgrade and settings-file migration paths. Curve access goes through four curve-rule
' helpers built in Initialize, so Initialize must run before any access rule.
Imports System.Text.RegularExpressions
Imports System.Text
Imports Basler.TracerX
Imports Basler.Utilities
Imports Basler.DeviceLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.DeviceLibrary.BeSerial2.fmInterface
Imports Basler.IXSATRO.ShapeControls

''' <summary>
''' Device-specific override of BaseRules. The base access flow calls its public overrides, and it
''' owns the curve and version helpers created in Initialize.
''' </summary>
Public Class AppRules
   Inherits BaseRules
#Region "Constants"

   ''' <summary>
   ''' String defaults for pickup, offset, diameter, threshold and rated-current settings, kept as
   ''' text because setting values are handled as strings.
   ''' </summary>
   Public Const DEFAULT_50_PICKUP As String = "0"
   Public Const DEFAULT_50BF_PICKUP As String = "0"
   Public Const DEFAULT_51_PICKUP As String = "0"
   Public Const DEFAULT_40Z_OFFSET As String = "0.1"
   Public Const DEFAULT_40Z_DIAMETER As String = "0.1"
   Public Const DEFAULT_SG_THRESHOLD As String = "0"
   Public Const DEFAULT_IRATED_1A As String = "1"
   Public Const DEFAULT_IRATED_5A As String = "5"
   Private Const DeviceFirmware As String = "UploadFirmware"

#End Region

#Region " Member Variables "

   ''' <summary>
   ''' Logger for this class. Most catch blocks below write their exception here before returning
   ''' failure.
   ''' </summary>
   Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.BE1-11.AppRules")

   Private _be1P11 As IBE1_11
   ''' <summary>
   ''' Makes the CC-version change decisions for AppCCVerChangedRules and GetCompatibleLogicVersion.
   ''' </summary>
   Private _versionRules As AppVersionRules

   ''' <summary>
   ''' One _51CurveRules type serves overcurrent, overvoltage and undervoltage curves. The instances
   ''' differ only in the setting keys passed in Initialize and in the curve-type enum each wrapper
   ''' below supplies.
   ''' </summary>
   Private _51CurveRules As _51CurveRules
   ''' <summary>
   ''' Number of curve tables handed to the matching curve-rules instance when it is built.
   ''' </summary>
   Private Const NUM_51_CURVES As Integer = 4

   Private _OverVoltCurveRules As _51CurveRules
   Private Const NUM_OVERVOLT_CURVES As Integer = 4

   Private _UnderVoltCurveRules As _51CurveRules
   Private Const NUM_UNDERVOLT_CURVES As Integer = 4

   ''' <summary>
   ''' Thermal curves use their own helper type, and its calls take no curve-type enum.
   ''' </summary>
   Private _thermalCurveRules As ThermalCurveRules
   Private Const NUM_THERMAL_CURVES As Integer = 5

#End Region

#Region "Initialization"

   ''' <summary>
   ''' Initializes the specified application.
   ''' </summary>
   ''' <param name="app">The app.</param>
   ''' <remarks></remarks>
   Public Overrides Sub Initialize(ByVal app As IApplication)
      MyBase.Initialize(app)

      ' DirectCast throws InvalidCastException if the app does not implement IBE1_11, which ends
      ' Initialize before any helper is built.
      _be1P11 = DirectCast(app, IBE1_11)

#Region "51 Rules and Settings"
      ' Each helper gets six setting keys and its curve count. The keys are passed through
      ' unchanged, and how they are used lives in _51CurveRules.
      _51CurveRules = New _51CurveRules(app, "810004", "810005",
                                        "810002", "810000", "810003", "810001", NUM_51_CURVES)
#End Region

#Region "Over Voltage Rules and Settings"

      _OverVoltCurveRules = New _51CurveRules(app, "810204", "810205",
                                              "810202", "810200", "810203", "810201", NUM_OVERVOLT_CURVES)

#End Region

#Region "Under Voltage Rules and Settings"
      _UnderVoltCurveRules = New _51CurveRules(app, "810104", "810105",
                                               "810102", "810100", "810103", "810101", NUM_UNDERVOLT_CURVES)

#End Region

#Region " Thermal Rules and Settings"

      ' The thermal helper takes four keys instead of six, plus its own curve count.
      _thermalCurveRules = New ThermalCurveRules(app, "3400002", "3400003", "3400000", "3400001", NUM_THERMAL_CURVES)

#End Region

      _versionRules = New AppVersionRules(app)
   End Sub

#End Region


#Region " Properties "

   ''' <summary>
   ''' Gives the base class the name of the setting that holds the sequence-of-events logging mask.
   ''' </summary>
   Protected Overrides ReadOnly Property SOEMaskSettingName As String
      Get
         Return "SysData.SOEReadLoggingMask"
      End Get
   End Property

   Public Overrides ReadOnly Property SendAllValidFirmwareFiles As Boolean
      Get
         Return False
      End Get
   End Property

#End Region

#Region "Style Number check/changes"

   ''' <summary>
   ''' Purpose:    This function will update the style number in the database.
   '''             This function will read the style number from the device 
   '''             and will check to make sure that all of the numbers and alpha characters
   '''             are legal.  If the characters that are received do not agree with the database,
   '''             then update the database with the legal characters.
   ''' </summary>
   ''' <returns>Success Flag</returns>
   ''' <remarks></remarks>
   Protected Overrides Function CheckStyleNumber(ByVal status As WaitView, ByVal logicUploadOnlyChecks As Boolean) As Boolean
      ' Starts True. A failed style read, a part mismatch or any exception turns it False, and a
      ' device style equal to the stored one returns early with True.
      Dim success As Boolean = True

      Try
         Dim styleNumber As String = String.Empty
         If ReadStyleNumber(styleNumber) Then
            ' Strips one trailing Y or N first, so the length checks below measure the bare style
            ' code.
            styleNumber = CheckForInvalidStyleNumber(styleNumber)

            ' A 19-character code gets E inserted at index 17. The first 17 characters, then E,
            ' then the last two give 20 characters, and that result then also passes the next
            ' test.
            If styleNumber.Length = 19 Then
               styleNumber = String.Format("{0}E{1}", styleNumber.Substring(0, 17), styleNumber.Substring(17))
            End If
            ' A 20-character code gets 0 inserted at index 18, giving 21. A 19-character input
            ' therefore ends at 21 after both steps, and the saves below need at least 21
            ' characters because they read Substring(19, 2).
            If styleNumber.Length = 20 Then
               styleNumber = String.Format("{0}0{1}", styleNumber.Substring(0, 18), styleNumber.Substring(18))
            End If
            ' Matching codes need no dialog and no save.
            If styleNumber = App.StyleNumber(0) Then
               Return success
            End If

            ' create list of settings that don't agree
            Dim mismatchedSettings As New List(Of String)

            ' The application option is compared even for logic-only uploads. The CT and protocol
            ' options are compared only when logicUploadOnlyChecks is False.
            CheckStyleNumberPart(mismatchedSettings, styleNumber, IBE1_11.StyleNumberPart.FirstIndex, MLString.ml_string(4246, "Application Option"))

            If Not logicUploadOnlyChecks Then
               CheckStyleNumberPart(mismatchedSettings, styleNumber, IBE1_11.StyleNumberPart.PhaseCurrent, MLString.ml_string(4247, "Phase CT Option"))
               CheckStyleNumberPart(mismatchedSettings, styleNumber, IBE1_11.StyleNumberPart.GroundCurrent, MLString.ml_string(4248, "Ground CT Option"))
               CheckStyleNumberPart(mismatchedSettings, styleNumber, IBE1_11.StyleNumberPart.RS485, MLString.ml_string(4249, "RS-485 Port Protocol"))
               CheckStyleNumberPart(mismatchedSettings, styleNumber, IBE1_11.StyleNumberPart.Ethernet, MLString.ml_string(4250, "Ethernet Protocol"))
            End If

            ' show warning if there are any mismatches - otherwise update style number in database
            If mismatchedSettings.Count > 0 Then
               ' Any differing part aborts the upload, and the stored style number is left
               ' untouched.
               success = False

               ' build message
               Dim p1 As String = MLString.ml_string(4251, "Upload has been aborted.")
               Dim p2 As String = MLString.ml_string(4252, "The follow style code settings do not match those of the device:")
               Dim caption As String = MLString.ml_string(4253, "Style Number Error")

               Dim detailBody As New StringBuilder
               For Each mismatched As String In mismatchedSettings
                  detailBody.Append(mismatched & vbCrLf)
               Next

               ' The lone vbCrLf element, joined with vbCrLf, leaves a blank gap between the
               ' header text and the list of parts.
               Dim msg As String = String.Join(vbCrLf, {p1, p2, vbCrLf,
                                                        detailBody.ToString})

               ' show message and abort upload
               CustomMessageBoxController.ShowMessage(status, msg, String.Empty, caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, False, True)
            Else
               ' Every style-number setting except the last takes one character, starting at index
               ' 7, so setting i reads character 7 + i. The last setting takes the two characters
               ' at indexes 19 and 20.
               For i = 0 To Domain.STYLE_NUMBER_NAMES.Length - 2
                  App.SaveSetting(Domain.STYLE_NUMBER_NAMES(i), styleNumber.Substring(7 + i, 1))
               Next
               App.SaveSetting(Domain.STYLE_NUMBER_NAMES(Domain.STYLE_NUMBER_NAMES.Length - 1), styleNumber.Substring(19, 2))
               ' The whole active code is stored only after the per-part settings, so the two
               ' agree once this branch finishes.
               App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Active) = styleNumber

               Dim msg As String = MLString.ml_string(4254, "The style number was changed in the settings file to match the device.  Save the settings file again if you want a permanent record with this information included.")
               Dim caption As String = MLString.ml_string(4255, "Style Change")

               ' With warnings turned off, the notice is queued in SuppressedMessages instead of
               ' being shown.
               If App.ShowStyleNumberWarning Then
                  CustomMessageBoxController.ShowMessage(status, msg, String.Empty, caption, MessageBoxButtons.OK, MessageBoxIcon.Information, False, True)
               Else
                  App.SuppressedMessages.AppendLine(msg)
               End If
            End If
         Else : success = False
         End If
      Catch ex As Exception
         log.Error(ex)
         success = False
      End Try

      Return success
   End Function

   ''' <summary>
   ''' The enum value of part is used directly as a character index into both the device code and
   ''' the active stored code, so both strings must be longer than that index.
   ''' </summary>
   Private Sub CheckStyleNumberPart(ByVal list As List(Of String), ByVal deviceStyleNum As String, ByVal part As IBE1_11.StyleNumberPart, ByVal partDescription As String)
      If deviceStyleNum.Chars(part) <> App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Active).Chars(part) Then
         list.Add(partDescription)
      End If
   End Sub

   ''' <summary>
   ''' Purpose:    This function will update the style number in the database.
   '''             This function will read the style number from the device 
   '''             and will update the database for the following updates:
   ''' </summary>
   ''' <returns>Success Flag</returns>
   ''' <remarks></remarks>
   Protected Overrides Function UpdateStyleNumber(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.SettingsData) As Boolean
      Dim success As Boolean = True
      Try
         Dim styleNumber As String = String.Empty

         If ReadStyleNumber(styleNumber) Then
            styleNumber = CheckForInvalidStyleNumber(styleNumber)

            If styleNumber.Length = 19 Then
               styleNumber = String.Format("{0}E{1}", styleNumber.Substring(0, 17), styleNumber.Substring(17))
            End If
            If styleNumber.Length = 20 Then
               styleNumber = String.Format("{0}0{1}", styleNumber.Substring(0, 18), styleNumber.Substring(18))
            End If

            ' For Unchanged, only the baseline copy of the style number is set, and the per-part
            ' settings stay as they are. Any other dataType rewrites the per-part settings and
            ' both the Active and Unchanged copies.
            If dataType = Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Unchanged Then
               App.StyleNumber(Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Unchanged) = styleNumber
            Else
               For i = 0 To Domain.STYLE_NUMBER_NAMES.Length - 2
                  App.SaveSetting(Domain.STYLE_NUMBER_NAMES(i), styleNumber.Substring(7 + i, 1))
               Next
               App.SaveSetting(Domain.STYLE_NUMBER_NAMES(Domain.STYLE_NUMBER_NAMES.Length - 1), styleNumber.Substring(19, 2))
               App.StyleNumber(Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Active) = styleNumber
               App.StyleNumber(Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Unchanged) = styleNumber

            End If

         Else : success = False
         End If
      Catch ex As Exception
         log.Error(ex)
         success = False
      End Try

      Return success
   End Function

   ''' <summary>
   ''' Generate a style number that has the correct data/characters for the 
   ''' upgraded version but keeps the device characters where needed for a 
   ''' firmware upgrade.
   ''' </summary>
   ''' <param name="currentStyle">Style number currently in the device</param>
   ''' <param name="upgradeStyle">Style Number that comes with the firmware file</param>
   ''' <param name="deviceVersion">Current device version</param>
   ''' <param name="upgradeFileVersion">Version of firmware file</param>
   ''' <param name="newStyle">Style number that is generated in this method</param>
   ''' <returns>True - if success; False - if failure</returns>
   ''' <remarks></remarks>
   Public Overrides Function GenerateUpdatedStyleNumber(ByVal currentStyle As String, ByVal upgradeStyle As String, ByVal deviceVersion As VersionUtils.BaslerVersion, ByVal upgradeFileVersion As VersionUtils.BaslerVersion, ByRef newStyle As String) As Boolean
      Dim success As Boolean = True
      ' Only currentStyle is stripped of a trailing Y or N. upgradeStyle is used exactly as given.
      currentStyle = CheckForInvalidStyleNumber(currentStyle)

      ' Files with ProgramCC above 2 are refused, and newStyle is left as passed in.
      If upgradeFileVersion.ProgramCC > 2 Then
         success = False
      Else
         ' Codes shorter than 19 characters cannot be normalized, so they are refused.
         If (currentStyle.Length < 19) Then
            success = False
         Else
            ' A 20-character code from a ProgramCC 1 file gets * inserted at index 18. In the
            ' merge below, that position then keeps the device's character.
            If upgradeFileVersion.ProgramCC = 1 AndAlso upgradeStyle.Length = 20 Then
               upgradeStyle = String.Format("{0}*{1}", upgradeStyle.Substring(0, 18), upgradeStyle.Substring(18))
            End If

            If currentStyle.Length = 19 Then
               currentStyle = String.Format("{0}E{1}", currentStyle.Substring(0, 17), currentStyle.Substring(17))
            End If

            If currentStyle.Length = 20 Then
               currentStyle = String.Format("{0}0{1}", currentStyle.Substring(0, 18), currentStyle.Substring(18))
            End If

            ' Merges position by position. Equal characters, or a * in the upgrade code, keep the
            ' device character; otherwise the upgrade character wins, e.g. device A against
            ' upgrade B gives B. upgradeStyle must be at least as long as the normalized current
            ' code, and characters are appended to whatever newStyle held on entry.
            For i = 0 To currentStyle.Length - 1
               If String.Compare(CStr(currentStyle(i)), CStr(upgradeStyle(i))) = 0 Then
                  newStyle = newStyle + currentStyle(i)
               Else
                  If CStr(upgradeStyle(i)) = "*" Then
                     newStyle = newStyle + currentStyle(i)
                  Else
                     newStyle = newStyle + upgradeStyle(i)
                  End If
               End If
            Next

            ' The merged 21-character code is trimmed back to the device's own layout. ProgramCC 1
            ' drops indexes 17 and 18 (21 to 19 characters), ProgramCC 2 to 4 drops index 18 (21
            ' to 20), and any other value keeps all 21. For example, a ProgramCC 3 device gets the
            ' first 18 characters plus the last two.
            If deviceVersion.ProgramCC = 1 Then
               newStyle = String.Format("{0}{1}", newStyle.Substring(0, 17), newStyle.Substring(19))
            ElseIf (deviceVersion.ProgramCC >= 2 AndAlso deviceVersion.ProgramCC <= 4) Then
               newStyle = String.Format("{0}{1}", newStyle.Substring(0, 18), newStyle.Substring(19))
            End If
         End If
      End If

      Return success
   End Function

   ''' <summary>
   ''' Removes a single trailing Y or N. Anything else, including an empty string, is returned
   ''' unchanged, and a code ending in YN loses only the N.
   ''' </summary>
   Private Shared Function CheckForInvalidStyleNumber(ByVal currentStyle As String) As String
      Dim actualstyle As String

      If currentStyle.EndsWith("Y") OrElse currentStyle.EndsWith("N") Then
         actualstyle = currentStyle.Substring(0, currentStyle.Length - 1)
      Else
         actualstyle = currentStyle
      End If


      Return actualstyle
   End Function

   Public Overrides Function AppCCVerChangedRules(Optional ByVal displayUploadsMessage As Boolean = False) As System.Windows.Forms.DialogResult
      ' The version rules run first with the caller's flag. The base rules then run with False,
      ' and only the version rules' dialog result is returned.
      Dim result As DialogResult = _versionRules.DoCCChangedRules(displayUploadsMessage)
      MyBase.AppCCVerChangedRules(False)
      Return result
   End Function

   Public Overrides Function GetCompatibleLogicVersion(activeCCVersion As Integer) As Integer
      Return _versionRules.GetCompatibleLogicCCValue(activeCCVersion)
   End Function

#End Region

#Region " Upgrading Rules "

   Public Overrides Function PostSettingsFileUpdateRules(ByVal settingsFile As DataLibrary.DataFile) As Boolean
      Dim success As Boolean = True
      Dim settingsFileVersion As Integer

      Try
         ' DataVersion must hold a name=value pair. The integer after the first = selects which
         ' migration steps run below; a missing = or a non-numeric value throws and ends in a
         ' False result.
         settingsFileVersion = CInt(settingsFile.DataVersion.Split("="c)(1))
         Dim sfSettings As SettingsCollection = settingsFile.SettingsFileData.Settings

         ' Change the 16th character to E as E for 1,2 and 3 values on old settings
         Dim styleNo As String = sfSettings.GetSetting("StyleNumber.StyleNumber")
         styleNo = CheckForInvalidStyleNumber(styleNo)
         ' Version 1 files gain E at index 17 of the style code, and each group's packed monitor
         ' mode is split into three 0/1 settings.
         If settingsFileVersion = 1 Then
            Dim newStyle00 As String = String.Format("{0}E{1}", styleNo.Substring(0, 17), styleNo.Substring(17))
            sfSettings.SaveSetting("StyleNumber.StyleNumber", newStyle00)
            styleNo = newStyle00

            For i As Integer = 0 To 3
               Dim val As String = sfSettings.GetSetting(String.Format("_25.Voltage_Monitor_Mode.Group{0}", i.ToString))
               ' Bit 1 becomes DeadLine_DeadAux, bit 2 becomes DeadLine_LiveAux and bit 4 becomes
               ' LiveLine_DeadAux; e.g. a packed mode of 5 gives 1, 0 and 1.
               If (CInt(val) And 1) = 0 Then
                  sfSettings.SaveSetting(String.Format("_25.VMM_DeadLine_DeadAux.Group{0}", i.ToString), "0")
               Else
                  sfSettings.SaveSetting(String.Format("_25.VMM_DeadLine_DeadAux.Group{0}", i.ToString), "1")
               End If

               If (CInt(val) And 2) = 0 Then
                  sfSettings.SaveSetting(String.Format("_25.VMM_DeadLine_LiveAux.Group{0}", i.ToString), "0")
               Else
                  sfSettings.SaveSetting(String.Format("_25.VMM_DeadLine_LiveAux.Group{0}", i.ToString), "1")
               End If

               If (CInt(val) And 4) = 0 Then
                  sfSettings.SaveSetting(String.Format("_25.VMM_LiveLine_DeadAux.Group{0}", i.ToString), "0")
               Else
                  sfSettings.SaveSetting(String.Format("_25.VMM_LiveLine_DeadAux.Group{0}", i.ToString), "1")
               End If
            Next

            ' The packed settings are removed only after all four groups have been converted from
            ' them.
            sfSettings.Remove("_25.Voltage_Monitor_Mode.Group0")
            sfSettings.Remove("_25.Voltage_Monitor_Mode.Group1")
            sfSettings.Remove("_25.Voltage_Monitor_Mode.Group2")
            sfSettings.Remove("_25.Voltage_Monitor_Mode.Group3")
         End If

         ' Version 1 also passes this test, so its code gains E at 17 and then 0 at 18. The
         ' styleNo local carries the first change into the second, so a 19-character code ends at
         ' 21.
         If settingsFileVersion < 4 Then
            Dim NewStyle18 As String = String.Format("{0}0{1}", styleNo.Substring(0, 18), styleNo.Substring(18))
            sfSettings.SaveSetting("StyleNumber.StyleNumber", NewStyle18)
            styleNo = NewStyle18

            'S2-Style Number need to be moved to S1.  Then S2 cleared
            Dim style18Value As String = sfSettings.GetSetting("StyleNumber.Option2")
            sfSettings.SaveSetting("StyleNumber.NetworkConnection", style18Value)
            sfSettings.SaveSetting("StyleNumber.Option2", "0")

            ' The ContainsKey guards let files that never had these energy totals pass through
            ' unchanged.
            If sfSettings.ContainsKey("EnergyMeter1.NEG_VAR_HOUR_TOTAL_GG") Then
               sfSettings.Remove("EnergyMeter1.NEG_VAR_HOUR_TOTAL_GG")
            End If
            If sfSettings.ContainsKey("EnergyMeter1.NEG_WATT_HOUR_TOTAL_GG") Then
               sfSettings.Remove("EnergyMeter1.NEG_WATT_HOUR_TOTAL_GG")
            End If
            If sfSettings.ContainsKey("EnergyMeter1.POS_VAR_HOUR_TOTAL_GG") Then
               sfSettings.Remove("EnergyMeter1.POS_VAR_HOUR_TOTAL_GG")
            End If
            If sfSettings.ContainsKey("EnergyMeter1.POS_WATT_HOUR_TOTAL_GG") Then
               sfSettings.Remove("EnergyMeter1.POS_WATT_HOUR_TOTAL_GG")
            End If
         End If

         ' Runs for every file version: a firmware field containing Y or N is reset to 00.
         Dim Style20Value As String = sfSettings.GetSetting("StyleNumber.Firmware")
         If Style20Value.Contains("Y") = True Or Style20Value.Contains("N") = True Then
            Style20Value = "00"
            sfSettings.SaveSetting("StyleNumber.Firmware", Style20Value)
         End If

         ' Before version 10, each dynamic-alarm value gets a trailing ,0 field appended, e.g.
         ' data 12 becomes 12,0.
         If settingsFileVersion < 10 Then
            Dim dalSettings = From s As SettingsCollection.SettingItem In sfSettings.SettingItems
                               Where s.Name.Contains("DynamicAlarms.")
            For Each s In dalSettings
               Dim newData As String = String.Format("{0},0", s.Data)
               sfSettings.SaveSetting(s.Name, newData)
            Next
         End If

         ' Up to version 11, the clock priorities in the file are repaired, using the file's own
         ' AppVersionList value as the CC.
         If settingsFileVersion <= 11 Then
            VerifyTimePrioritySettings(settingsFile, Convert.ToInt32(sfSettings.GetSetting("AppVersionList")))
         End If

         ' Only the local reference is dropped; the collection still belongs to settingsFile.
         sfSettings = Nothing
      Catch ex As Exception
         ' This handler does not log, so the caller sees only False.
         success = False
      End Try

      Return success
   End Function

#End Region

#Region "Device access rules"

   ''' <summary>
   ''' This function will contain the rules that need to happen BEFORE settings(upload/download/compare) are accessed
   ''' </summary>
   ''' <param name="accessType">Indicates the type of access to gather specific rules</param>
   ''' <param name="success">returns success or failure</param>
   ''' <remarks></remarks>
   ''' 
   Public Overrides Sub PreAccessSettingsRules(ByVal status As WaitView, ByVal accessType As ISecurity.AccessType, ByRef success As Boolean,
                                               ByVal isSettingsCompare As Boolean, ByVal enableLogicAccess As Boolean,
                                               Optional ByVal settingsCollection As SettingsCollection = Nothing)
      success = True
      Try
         Dim styleNumber As String = String.Empty

         ' The CC check runs first for every access type. For uploads its result feeds
         ' UpdateToLatestVersion, and in any case it gates the PLC-code CC check.
         success = CheckCCField(accessType, status, False, False, isSettingsCompare, settingsCollection)

         Dim ccData As DeviceCCData
         If isSettingsCompare Then
            ' For a compare, the CC comes from the AppVersionList entry of the supplied collection
            ' instead of the active settings, so settingsCollection must be given in that case.
            ccData = New DeviceCCData(CInt(settingsCollection("AppVersionList").Data))
         Else
            If (accessType = ISecurity.AccessType.Upload) Then
               success = UpdateToLatestVersion(success, enableLogicAccess)
            End If

            success = success AndAlso CheckPLCCodeCCValues(accessType, status)

            ccData = App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Active)
         End If

         If success Then
            ' An upload validates the device style against the loaded settings with full checks,
            ' then reads and stores device info in the Active set.
            If (accessType = ISecurity.AccessType.Upload) Then
               success = CheckStyleNumber(status, False)
               success = success AndAlso App.ServiceManager.ReadDeviceInfo()
               success = success AndAlso SaveDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.Active)
               success = success AndAlso RequestExtraDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.Active)
               styleNumber = App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Active)
            ElseIf Not isSettingsCompare Then
               ' A download copies the device's style into the settings and records device info in
               ' both the Active and Unchanged sets.
               success = UpdateStyleNumber(SettingsCollection.SettingCollectionTypeEnum.Active)
               success = success AndAlso App.ServiceManager.ReadDeviceInfo
               success = success AndAlso SaveDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.Active)
               success = success AndAlso SaveDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.Unchanged)
               success = success AndAlso RequestExtraDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.Active)
               success = success AndAlso RequestExtraDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.Unchanged)
               styleNumber = App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Active)
            Else
               ' A compare only reads the style; it is added to the compare collection when the
               ' read succeeds, and the read result replaces success.
               success = ReadStyleNumber(styleNumber)
               If success Then
                  settingsCollection.Add("StyleNumber.StyleNumber", styleNumber)
               End If
            End If
         End If

         ' This block runs even if an earlier step failed. From CC 12 the build-config check is
         ' chained with AndAlso; below 12 the overlay flag is forced to 0 in the settings file
         ' data unless comparing.
         If ccData.CCValue >= 12 Then
            success = success AndAlso CheckDeviceBuildConfigKey(status, accessType, styleNumber, isSettingsCompare, settingsCollection)
         Else
            If Not isSettingsCompare Then
               App.Dac.SettingsFileData.Settings.SaveSetting("BuildConfig.MOverlayStyle", "0")
            End If
         End If

         If success Then
            Dim functionApp As IFunctionDisabledApp = DirectCast(App, IFunctionDisabledApp)

            ' Do tap calc via button so that warning will be displayed about magrel values if they are not optimal.
            ' Only do when upload settings.
            If (accessType = ISecurity.AccessType.Upload) Then
               ' Taps are recalculated only from CC 8, when the relay function is not disabled by
               ' style and the tap method setting is 1. The calculation result replaces success.
               If App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Active).CCValue >= 8 AndAlso Not functionApp.IsFunctionDisabledbyStyle(FunctionListEnum.Relay, "", SettingsCollection.SettingCollectionTypeEnum.Active) AndAlso App.GetSettingValueByKey(AppCommonKeys.TapCalcMethodKey) = "1" Then
                  Dim t As I87TapApp = CType(App, I87TapApp)
                  If t.CalculateTaps(status, Nothing) Then
                     success = True
                  Else
                     success = False
                  End If
               End If
            End If

            ' 61850 inputs
            If (accessType = ISecurity.AccessType.Upload AndAlso BE1_11StyleChartRules.Is61850Enabled(App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Active))) Then
               ' Runs only when the active style enables 61850. It may rewrite settings and ask
               ' the user whether to continue.
               success = success AndAlso Verify61850Settings(status)
            End If


            If accessType = ISecurity.AccessType.Upload Then
               ' On upload, the active clock priorities are repaired before the grids are read.
               VerifyTimePrioritySettings(App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Active).CCValue)
            End If

            Dim alarmListApp As IAlarmListApp = CType(App, IAlarmListApp)
            ' Alarm and target grids are set up for this style and CC before their settings are
            ' accessed. Because of AndAlso, each access is skipped once success is False.
            alarmListApp.InitializeAlarmRules(ccData)
            alarmListApp.AlarmRules.SetupGridCollection(styleNumber, ccData)
            success = success AndAlso alarmListApp.AlarmRules.AccessGridSettings(status, accessType, MLString.ml_string(4260, "Alarms"), settingsCollection)

            Dim targetListApp As ITargetListApp = CType(App, ITargetListApp)
            targetListApp.TargetRules.SetupGridCollection(styleNumber, ccData)
            success = success AndAlso targetListApp.TargetRules.AccessGridSettings(status, accessType, MLString.ml_string(4261, "Targets"), settingsCollection)

            Dim modbusMapApp As IModbusMappingApp = CType(App, IModbusMappingApp)
            ' Modbus and DNP mappings are touched only when the style number enables that
            ' protocol.
            If modbusMapApp.ModEnableByStyleNumber(styleNumber) Then
               success = success AndAlso modbusMapApp.ModbusRules.AccessMappings(status, accessType, MLString.ml_string(4259, "Modbus Mappings"), settingsCollection)
            End If

            Dim dnpApp As IDnpApp = CType(App, IDnpApp)
            If dnpApp.DnpEnableByStyleNumber(styleNumber) Then
               success = success AndAlso dnpApp.Rules.AccessMappings(status, accessType, MLString.ml_string(4257, "DNP Mappings"), settingsCollection)
               success = success AndAlso dnpApp.Rules.AccessScaleFactors(status, accessType, MLString.ml_string(4258, "DNP Scale Factors"), settingsCollection)
            End If

            success = success AndAlso AccessAll51TableCurves(status, accessType, settingsCollection)

            ' Over- and undervoltage curves exist only from CC 15; the 51 curves above are
            ' accessed at every CC.
            If ccData.CCValue >= 15 Then
               success = success AndAlso AccessAllOverVoltTableCurves(status, accessType, settingsCollection)
               success = success AndAlso AccessAllUnderVoltTableCurves(status, accessType, settingsCollection)
            End If

            ' Thermal curves need CC 5 and a thermal function not disabled by style. This test
            ' reads App.ActiveCCData rather than ccData, so in a compare it uses the active
            ' settings' CC.
            If App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Active).CCValue >= 5 AndAlso Not functionApp.IsFunctionDisabledbyStyle(FunctionListEnum.Thermal, "", SettingsCollection.SettingCollectionTypeEnum.Active) Then
               ' accessing thermal curves
               success = success AndAlso AccessAllThermalCurves(status, accessType, settingsCollection)
            End If

            If accessType = ISecurity.AccessType.Upload Then
               ' On upload, the SOE logging mask is updated in Logic mode, and its result joins
               ' the chain.
               success = success AndAlso CheckUpdateSOELogMask(App.Dac.SettingsFileData.Settings, ICustomAppRules.UpdateSOEMaskMode.Logic)
            End If
         End If

      Catch ex As Exception
         log.Error(ex)
         success = False
      End Try
   End Sub

   ''' <summary>
   ''' This function will contain the rules that need to happen BEFORE logic(upload/download) are accessed
   ''' </summary>
   ''' <param name="accessType">Indicates the type of access to gather specific rules</param>
   ''' <param name="success">returns success or failure</param>
   ''' <remarks></remarks>
   Public Overrides Sub PreAccessLogicRules(ByVal status As WaitView, ByVal accessType As ISecurity.AccessType, ByRef success As Boolean,
                                           ByVal isSettingsCompare As Boolean)
      ' When not comparing, the base call's value in success is replaced by the CC check below.
      MyBase.PreAccessLogicRules(status, accessType, success, isSettingsCompare)
      If Not isSettingsCompare Then
         ' Passes True in the fourth position, where the settings and security paths pass False.
         success = CheckCCField(accessType, status, False, True, False, Nothing)

         If (accessType = ISecurity.AccessType.Upload) Then
            success = UpdateToLatestVersion(success, True)
         End If

         success = success AndAlso CheckPLCCodeCCValues(accessType, status)

      End If

      If success AndAlso accessType = ISecurity.AccessType.Upload Then
         ' Logic-only checks compare just the application option of the style number.
         success = CheckStyleNumber(status, True)
      End If
   End Sub

   ''' <summary>
   ''' This function will contain the rules that need to happen BEFORE security(upload/download) are accessed
   ''' </summary>
   ''' <param name="accessType">Indicates the type of access to gather specific rules</param>
   ''' <param name="success">returns success or failure</param>
   ''' <remarks></remarks>
   Public Overrides Sub PreAccessSecurityRules(ByVal status As WaitView, ByVal accessType As ISecurity.AccessType, ByRef success As Boolean,
                                               ByVal isSettingsCompare As Boolean)
      MyBase.PreAccessSecurityRules(status, accessType, success, isSettingsCompare)

      ' Replaces whatever the base call left in success.
      success = CheckCCField(accessType, status, False, False, isSettingsCompare, Nothing)

      If Not isSettingsCompare AndAlso accessType = ISecurity.AccessType.Upload Then
         success = UpdateToLatestVersion(success, False)
      End If

      If accessType = ISecurity.AccessType.Upload Then
         If success Then
            Dim strActiveVal As String = String.Empty
            ReadCCField(strActiveVal)
            ' Below CC 12, user names and passwords are checked against the allowed character
            ' patterns. Any failure aborts the upload with an error dialog.
            If Convert.ToInt32(strActiveVal) < 12 Then
               If CheckSecuritySettings() Then
                  success = False

                  CustomMessageBoxController.ShowMessage(MLString.ml_string(12815, "The security settings you are trying to upload to the BE1-11 are not compatible with the firmware version.  The valid characters for user names and passwords are A-Z, 0-9."), String.Empty, MLString.ml_string(12816, "Security Settings Error"), MessageBoxButtons.OK, MessageBoxIcon.Error, False, True)
               End If
            End If

            If success Then
               ' After a successful check, the serial secured and unsecured values are set to
               ' match the USB ones in the active settings.
               App.SaveSettingByKey(AppCommonKeys.UnSecuredIxsatroViaSerial, App.GetSettingValueByKey(AppCommonKeys.UnSecuredIxsatroViaUSB), SettingsCollection.SettingCollectionTypeEnum.Active)
               App.SaveSettingByKey(AppCommonKeys.SecuredIxsatroViaSerial, App.GetSettingValueByKey(AppCommonKeys.SecuredIxsatroViaUSB), SettingsCollection.SettingCollectionTypeEnum.Active)
            End If
         End If
      End If
   End Sub

   Public Overrides Sub PostAccessSecurityRules(ByVal status As WaitView, ByVal accessType As ISecurity.AccessType,
                                                ByRef success As Boolean, ByVal isSettingsCompare As Boolean)
      MyBase.PostAccessSecurityRules(status, accessType, success, isSettingsCompare)

      ' clear out security for passwords for files being saved, so they can't be read from the file
      If accessType = ISecurity.AccessType.Download AndAlso Not isSettingsCompare Then
         Dim commaError As New List(Of String)
         ' ProcessSpecialOperations fills commaError with the settings it changed. Only a
         ' non-empty list produces a dialog.
         App.Dac.SettingsFileData.Settings.ProcessSpecialOperations(commaError, App.DatabaseFileNamenPath)
         If commaError.Count > 0 Then
            CustomMessageBoxController.ShowMessage(MLString.ml_string(12817, "The following settings had commas removed from them."), String.Join(vbCrLf, commaError.ToArray), MLString.ml_string(4238, "Settings Changed"), MessageBoxButtons.OK, MessageBoxIcon.Information, False, True)
         End If
      End If
   End Sub

   ''' <summary>
   ''' This function will contain the rules that need to happen BEFORE settings(upload/download/compare) are accessed
   ''' </summary>
   ''' <param name="accessType">Indicates the type of access to gather specific rules</param>
   ''' <param name="success">returns success or failure</param>
   ''' <remarks></remarks>
   Public Overrides Sub PostAccessSettingsRules(ByVal status As WaitView, ByVal accessType As ISecurity.AccessType,
                                                ByRef success As Boolean, ByVal isSettingsCompare As Boolean)

      MyBase.PostAccessSettingsRules(status, accessType, success, isSettingsCompare)
      If success Then
         If accessType = ISecurity.AccessType.Download Then
            ' Maps the response-port setting onto UdpPortForResponse: 0 stays 0, and any other
            ' value, including an empty one, becomes 1.
            If App.GetSettingValue("dst port other resp") = "0" Then
               App.SaveSetting("UdpPortForResponse", "0")
            Else
               App.SaveSetting("UdpPortForResponse", "1")
            End If

            ' After a download, the clock priorities just received are repaired against the active
            ' CC.
            VerifyTimePrioritySettings(App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Active).CCValue)
         End If

         ' clear out security for passwords for files being saved, so they can't be read from the file
         If accessType = ISecurity.AccessType.Download AndAlso Not isSettingsCompare Then
            Dim commaError As New List(Of String)
            App.Dac.SettingsFileData.Settings.ProcessSpecialOperations(commaError, App.DatabaseFileNamenPath)
            If commaError.Count > 0 Then
               CustomMessageBoxController.ShowMessage(MLString.ml_string(12817, "The following settings had commas removed from them."), String.Join(vbCrLf, commaError.ToArray), MLString.ml_string(4238, "Settings Changed"), MessageBoxButtons.OK, MessageBoxIcon.Information, False, True)
            End If
         End If

         ' Runs for every access type once the access has succeeded. Its Boolean result is not
         ' used here.
         CheckUpdateSOELogMask(App.Dac.SettingsFileData.Settings, ICustomAppRules.UpdateSOEMaskMode.Settings)

         If accessType = ISecurity.AccessType.Download Then
            ' Tree views are refreshed only after a download, once the settings fixes above are
            ' done.
            App.UpdateTreeViews()
         End If

      End If
   End Sub

   Public Overrides Function PreConnectionOnlyRules(ByVal owner As ContainerControl) As Boolean
      ' Each step runs only if the one before returned True, and device info goes to the Unchanged
      ' set.
      Return MyBase.PreConnectionOnlyRules(owner) AndAlso
             App.ServiceManager.ReadDeviceInfo() AndAlso
             App.CustomAppRules.SaveDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.Unchanged) AndAlso
             App.CustomAppRules.RequestExtraDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.Unchanged)
   End Function

   ''' <summary>
   ''' Do any new rules for the connected PC.
   ''' </summary>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Public Overrides Function PreFirmwareUploadRules(ByVal fmArgs As IFirmwareManagerEventArgs2, ByVal owner As ContainerControl) As Boolean
      Dim success As Boolean = True

      Try
         If fmArgs.File.FileType = BasePackageController2.PackageFileTypes.Firmware OrElse fmArgs.File.FileType = BasePackageController2.PackageFileTypes.TccFile Then
            ' Only firmware or TCC files with ProgramCC 3 or more get the model check; older files
            ' pass through with True.
            If fmArgs.MetaData.Version.ProgramCC >= 3 Then
               Dim style As String = String.Empty
               ' If the style number cannot be read, no check is made and success stays True.
               If ReadStyleNumber(style) Then
                  ' The device model is the program's device name followed by style character 7,
                  ' e.g. a name N and character M give NM. It must equal the first
                  ' whitespace-separated word of the file's text.
                  Dim devModelNum As String = String.Concat(App.ProgramData.DeviceName, style(7))
                  Dim fileModelNum As String = fmArgs.File.Text.Split()(0)

                  If Not fileModelNum = devModelNum Then
                     Dim msg As String = String.Format(MLString.ml_string(4256, "The selected '{0}' firmware can not be uploaded to a '{1}'.  Please select firmware for a '{1}' to upload to this device."), fileModelNum, devModelNum)
                     CustomMessageBoxController.ShowMessage(owner, msg, String.Empty, MLString.ml_string(4262, "Device Model Error"), MessageBoxButtons.OK, MessageBoxIcon.Error, False, True)
                     success = False
                  End If
               End If
            End If
         End If
      Catch ex As Exception
         log.Error(ex)
         success = False
      End Try

      Return success
   End Function

   Public Overrides Function VerifyFirmwareFileCompatibility(ByVal firmwareFile As DeviceLibrary.BasePackageController2.PackageFile, ByVal deviceAppVer As Utilities.VersionUtils.BaslerVersion) As Boolean
      Dim compatible As Boolean

      ' A major-1 device accepts major 1 or 2 files; any other device needs the same major, e.g. a
      ' major-2 device with a major-3 file is incompatible.
      If deviceAppVer.Major = 1 Then
         compatible = (firmwareFile.Version.Major = 1 OrElse firmwareFile.Version.Major = 2)
      Else
         compatible = (deviceAppVer.Major = firmwareFile.Version.Major)
      End If

      Return compatible
   End Function

   Public Overrides Function ApplicationOptionCheck(applicationStyle As String, applicationField As String) As Boolean
      Dim success As Boolean = True
      Dim appFieldUpper As String = applicationField.ToUpper

      ' The * test uses the original text, while the cases test the upper-cased copy. Fields
      ' without * go straight to the base check.
      If applicationField.Contains("*") Then
         ' Select Case True takes the first true case, so longer tags come first: *CT267M before
         ' *CT2, and the two *CASEJ_ variants before *CASEJ.
         Select Case True
            Case appFieldUpper.Contains("*40Z") AndAlso applicationStyle = "I"
               ' This case and the FOPA and TOPB cases read StyleNumber(0) rather than the Active
               ' style, and apply only for the matching application letter.
               Return App.StyleNumber(0).Chars(18) = "A"
            Case appFieldUpper.Contains("*CT267M")
               ' For application M, the *CT267M tag falls back to the base check; otherwise it
               ' requires multiple CT sets.
               If applicationStyle = "M" Then Return MyBase.ApplicationOptionCheck(applicationStyle, applicationField)
               Return BE1_11StyleChartRules.HasMultipleSetsOfCTs(App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Active).CCValue, App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Active))
            Case appFieldUpper.Contains("*CT2")
               Return BE1_11StyleChartRules.HasMultipleSetsOfCTs(App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Active).CCValue, App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Active))
            Case appFieldUpper.Contains("*CASEJ_10IN")
               ' Every *CASEJ variant needs J at character 13. The 10IN and 7IN variants further
               ' split on whether the style has extra inputs.
               Return App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Active).Chars(13) = "J"c AndAlso BE1_11StyleChartRules.HasExtraInputs(App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Active).CCValue, App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Active))
            Case appFieldUpper.Contains("*CASEJ_7IN")
               Return App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Active).Chars(13) = "J"c AndAlso Not BE1_11StyleChartRules.HasExtraInputs(App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Active).CCValue, App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Active))
            Case appFieldUpper.Contains("*CASEJ")
               Return App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Active).Chars(13) = "J"c
            Case appFieldUpper.Contains("*DIFF")
               ' Character 15 must be P or T.
               Return App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Active).Chars(15) = "P"c Or App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Active).Chars(15) = "T"c
            Case appFieldUpper.Contains("*61850")
               Return BE1_11StyleChartRules.Is61850Enabled(App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Active))
            Case appFieldUpper.Contains("*FOPA") AndAlso applicationStyle = "F"
               Return App.StyleNumber(0).Chars(15) = "A"
            Case appFieldUpper.Contains("*TOPB") AndAlso applicationStyle = "T"
               Return App.StyleNumber(0).Chars(15) = "B"
            Case Else
               Return MyBase.ApplicationOptionCheck(applicationStyle, applicationField)
         End Select
      Else
         Return MyBase.ApplicationOptionCheck(applicationStyle, applicationField)
      End If


      Return success
   End Function 'ApplicationOptionCheck

   Public Overrides Function ReadUnitDefaultedSetting() As Boolean
      Dim success As Boolean = True
      Try
         Dim activeCCField As String = "0"

         ' activeCCField keeps 0 if the read fails, but then success is False and nothing else in
         ' the block runs.
         success = ReadCCField(activeCCField)

         If success Then
            ' From CC 10, the flag is read from the device and loaded into DeviceInfo; a Nothing
            ' reply or a failed Initialize gives False. Below 10, the unit is simply marked as not
            ' having defaults loaded.
            If CInt(activeCCField) >= 10 Then
               Dim readList As New ArrayList
               readList.Add(App.CommonKeys.UnitDefaultedSetting)
               Dim data() = App.ReadDataFromDevice(readList, "Unit Defaulted Setting")
               If data IsNot Nothing Then
                  If Not App.ServiceManager.Comm.DeviceInfo.Initialize(data, App.CommonKeys) Then
                     success = False
                  End If
               Else
                  success = False
               End If
            Else
               App.ServiceManager.Comm.DeviceInfo.UnitHasDefaultsLoaded = False
            End If
         End If
      Catch ex As Exception
         log.Error(ex)
         success = False
      End Try

      If success Then
         ' The factory-default change is signalled only on success, including the below-CC-10
         ' path.
         App.TriggerFactoryDefaultChange()
      End If

      Return success
   End Function

   ''' <summary>
   ''' Toggles the Factory Default setting.
   ''' </summary>
   ''' <returns>If any errors occurred</returns>
   Public Overrides Function WriteUnitDefaultedSetting() As Boolean
      Dim success As Boolean = True
      Try
         Dim activeCCField As String = "0"

         success = ReadCCField(activeCCField)

         If success Then
            ' Below CC 10 nothing is written, and the result is just that of the CC read.
            If CInt(activeCCField) >= 10 Then
               Dim setting As String = App.CommonKeys.UnitDefaultedSetting
               Dim isUnitDefaulted As Boolean = App.ServiceManager.Comm.DeviceInfo.DefaultSettingsState

               Dim liveModeSetting = App.IsLiveMode
               Try
                  App.IsLiveMode = False
                  ' Writes the opposite of the current state (0 when defaulted, 1 otherwise) while
                  ' live mode is switched off.
                  App.SaveAndSendDataToDevice(If(isUnitDefaulted, "0", "1"), setting, Nothing, MLString.ml_string(4263, "Unit Defaulted Setting"), False, True, False, True, False, False)
               Finally
                  ' Finally restores the caller's live mode even if the send throws.
                  App.IsLiveMode = liveModeSetting
               End Try
               ' Re-reading refreshes DeviceInfo and fires the default-change notification. Its
               ' result becomes this method's result.
               success = ReadUnitDefaultedSetting()
            End If
         End If
      Catch ex As Exception
         log.Error(ex)
         success = False
      End Try

      Return success
   End Function

#Region "51 Curve Rules"

   ''' <summary>
   '''   Gets values for all 17 points of all active 51 curves
   ''' </summary>
   Private Function AccessAll51TableCurves(ByVal status As Utilities.WaitView, ByVal accessType As DeviceLibrary.ISecurity.AccessType, ByVal settings As DataLibrary.SettingsCollection) As Boolean

      ' Passes the overcurrent curve type so the shared helper knows which curve kind it handles.
      ' The two wrappers below do the same for send-and-save and loading.
      Return _51CurveRules.AccessAll51TableCurves(status, accessType, settings, ICustomCurveApp.TimeCurveTypeEnum.OverCurrent)
   End Function

   ''' <summary>
   '''   Send 51 Curve Points to the device, and save them to the current memory settings
   ''' </summary>
   ''' <param name="tableNum"></param>
   ''' <param name="isResetCurve">Is this a reset curve</param>
   ''' <param name="points"></param>
   ''' <param name="sendAndSaveDel"></param>
   ''' <returns></returns>
   Public Function SendAndSave51Curve(ByVal tableNum As Integer, ByVal isResetCurve As Boolean, ByVal points As ZedGraph.PointPairList,
                             ByVal sendAndSaveDel As BaseDomain.SendAndSaveDelegate, ByVal totalPoints As Integer, ByVal invalidValue As String) As Boolean

      Return _51CurveRules.SendAndSave51Curve(tableNum, isResetCurve, points, sendAndSaveDel, totalPoints, invalidValue, ICustomCurveApp.TimeCurveTypeEnum.OverCurrent)
   End Function

   ''' <summary>
   '''   Loads a 51 curve from the current memory settings.  Returns nothing if an error
   '''   occurs or the curve is disabled.
   ''' </summary>
   Public Function Load51CurveFromMemory(ByVal tableCurveNum As Integer, ByVal isResetCurve As Boolean, ByVal tagInfo As String) As ZedGraph.PointPairList

      Return _51CurveRules.Load51CurveFromMemory(tableCurveNum, isResetCurve, tagInfo, ICustomCurveApp.TimeCurveTypeEnum.OverCurrent)

   End Function

#End Region

#Region " Over Voltage Curve Rules "

   ''' <summary>
   '''   Gets values for all 17 points of all active 51 curves
   ''' </summary>
   Private Function AccessAllOverVoltTableCurves(ByVal status As Utilities.WaitView, ByVal accessType As DeviceLibrary.ISecurity.AccessType, ByVal settings As DataLibrary.SettingsCollection) As Boolean

      ' Same helper type as the 51 curves, built with the overvoltage keys and given the
      ' overvoltage curve type.
      Return _OverVoltCurveRules.AccessAll51TableCurves(status, accessType, settings, ICustomCurveApp.TimeCurveTypeEnum.OverVoltage)
   End Function

   ''' <summary>
   '''   Send 51 Curve Points to the device, and save them to the current memory settings
   ''' </summary>
   ''' <param name="tableNum"></param>
   ''' <param name="isResetCurve">Is this a reset curve</param>
   ''' <param name="points"></param>
   ''' <param name="sendAndSaveDel"></param>
   ''' <returns></returns>
   Public Function SendAndSaveOverVoltCurve(ByVal tableNum As Integer, ByVal isResetCurve As Boolean, ByVal points As ZedGraph.PointPairList,
                             ByVal sendAndSaveDel As BaseDomain.SendAndSaveDelegate, ByVal totalPoints As Integer, ByVal invalidValue As String) As Boolean

      Return _OverVoltCurveRules.SendAndSave51Curve(tableNum, isResetCurve, points, sendAndSaveDel, totalPoints, invalidValue, ICustomCurveApp.TimeCurveTypeEnum.OverVoltage)
   End Function

   ''' <summary>
   '''   Loads a 51 curve from the current memory settings.  Returns nothing if an error
   '''   occurs or the curve is disabled.
   ''' </summary>
   Public Function LoadOverVoltCurveFromMemory(ByVal tableCurveNum As Integer, ByVal isResetCurve As Boolean, ByVal tagInfo As String) As ZedGraph.PointPairList

      Return _OverVoltCurveRules.Load51CurveFromMemory(tableCurveNum, isResetCurve, tagInfo, ICustomCurveApp.TimeCurveTypeEnum.OverVoltage)

   End Function


#End Region

#Region " Under Voltage Curve Rules "

   ''' <summary>
   '''   Gets values for all 17 points of all active 51 curves
   ''' </summary>
   Private Function AccessAllUnderVoltTableCurves(ByVal status As Utilities.WaitView, ByVal accessType As DeviceLibrary.ISecurity.AccessType, ByVal settings As DataLibrary.SettingsCollection) As Boolean

      ' Same helper type again, built with the undervoltage keys and given the undervoltage curve
      ' type.
      Return _UnderVoltCurveRules.AccessAll51TableCurves(status, accessType, settings, ICustomCurveApp.TimeCurveTypeEnum.UnderVoltage)
   End Function

   ''' <summary>
   '''   Send 51 Curve Points to the device, and save them to the current memory settings
   ''' </summary>
   ''' <param name="tableNum"></param>
   ''' <param name="isResetCurve">Is this a reset curve</param>
   ''' <param name="points"></param>
   ''' <param name="sendAndSaveDel"></param>
   ''' <returns></returns>
   Public Function SendAndSaveUnderVoltCurve(ByVal tableNum As Integer, ByVal isResetCurve As Boolean, ByVal points As ZedGraph.PointPairList,
                             ByVal sendAndSaveDel As BaseDomain.SendAndSaveDelegate, ByVal totalPoints As Integer, ByVal invalidValue As String) As Boolean

      Return _UnderVoltCurveRules.SendAndSave51Curve(tableNum, isResetCurve, points, sendAndSaveDel, totalPoints, invalidValue, ICustomCurveApp.TimeCurveTypeEnum.UnderVoltage)
   End Function

   ''' <summary>
   '''   Loads a 51 curve from the current memory settings.  Returns nothing if an error
   '''   occurs or the curve is disabled.
   ''' </summary>
   Public Function LoadUnderVoltCurveFromMemory(ByVal tableCurveNum As Integer, ByVal isResetCurve As Boolean, ByVal tagInfo As String) As ZedGraph.PointPairList

      Return _UnderVoltCurveRules.Load51CurveFromMemory(tableCurveNum, isResetCurve, tagInfo, ICustomCurveApp.TimeCurveTypeEnum.UnderVoltage)

   End Function

#End Region

#Region " Thermal Curve Rules "

   ''' <summary>
   '''   Gets points from the device for all thermal curves
   ''' </summary>
   Private Function AccessAllThermalCurves(ByVal status As Utilities.WaitView, ByVal accessType As DeviceLibrary.ISecurity.AccessType, ByVal settings As DataLibrary.SettingsCollection) As Boolean

      ' The thermal helper receives no curve-type enum because it handles only one curve kind.
      Return _thermalCurveRules.AccessAllThermalCurves(status, accessType, settings)

   End Function

   ''' <summary>
   '''   Send thermal curve points to device & save to settings
   ''' </summary>
   ''' <param name="tableNum"></param>
   ''' <param name="points"></param>
   ''' <param name="sendAndSaveDel"></param>
   ''' <returns></returns>
   Public Function SendAndSaveThermalCurve( _
         ByVal tableNum As Integer, _
         ByVal points As ZedGraph.PointPairList, _
         ByVal sendAndSaveDel As BaseDomain.SendAndSaveDelegate, _
         ByVal totalPoints As Integer, _
         ByVal invalidValue As String) As Boolean

      Return _thermalCurveRules.SendAndSaveThermalCurve(tableNum, points, sendAndSaveDel, totalPoints, invalidValue)

   End Function

   ''' <summary>
   '''   Loads thermal curve values from memory
   ''' </summary>
   ''' <param name="tableCurveNum">thermal table number</param>
   ''' <returns>PointPairList of values, or nothing</returns>
   Public Function LoadThermalCurveFromMemory(ByVal tableCurveNum As Integer, ByVal tagInfo As String) As ZedGraph.PointPairList

      Return _thermalCurveRules.LoadThermalCurveFromMemory(tableCurveNum, tagInfo)

   End Function

#End Region

#Region " Thermal Upgrade Rules "

   Public Sub RunPTConnection32ModeRule()
      'Display Message of Power setting(s) change due to PT Connection setting change

      Dim change32PowerSetting As Boolean
      Dim newPTConnection As String
      Dim ptSettingsList() As String
      Dim value32List() As String

      newPTConnection = App.GetSettingValueByKey(AppCommonKeys.PTConnection)
      ' Both 32 mode key lists are joined so one read covers them. The ijk index walks the same
      ' order, so GetSettingValuesByKey must return values in key order.
      ptSettingsList = System.Linq.Enumerable.ToArray(AppCommonKeys._32Mode1.Concat(AppCommonKeys._32Mode2))
      value32List = App.GetSettingValuesByKey(ptSettingsList)
      Dim ijk As Integer = 0

      For Each pt As String In value32List
         ' Only a PT connection of 7 triggers the rule: any mode other than 0 or 4 is set to 0,
         ' and other connections leave every mode unchanged.
         If (newPTConnection = "7") Then
            If Not (pt = "0" Or pt = "4") Then
               App.SaveSettingByKey(ptSettingsList(ijk), "0")
               change32PowerSetting = True
            End If
         End If

         ijk += 1
      Next

      ' A single message covers every mode that changed.
      If (change32PowerSetting = True) Then
         MsgBox(MLString.ml_string(4264, "Note: Power (32-1) and/or Power (32-2) Mode setting(s) have been changed to disabled"), MsgBoxStyle.Information)
      End If


   End Sub 'RunPTConnection32ModeRule

#End Region

#End Region

#Region "61850 Rules"
   Private Function Verify61850Settings(ByVal owner As ContainerControl) As Boolean
      Dim success As Boolean = True
      Dim sbSettings As StringBuilder
      ' SetupSettingsFor61850 has already rewritten any invalid settings by the time it returns;
      ' the text only lists what changed.
      sbSettings = DirectCast(App.CustomAppRules, AppRules).SetupSettingsFor61850()

      If Not sbSettings.Length = 0 Then
         Dim msg As String = MLString.ml_string(4265, "The following settings had to be changed for IEC61850.  Do you want to continue with the upload?")
         Dim caption As String = MLString.ml_string(4238, "Settings Changed")

         ' Only an explicit No fails the check. The changed settings stay changed either way.
         If Not CustomMessageBoxController.ShowMessage(owner, msg, sbSettings.ToString, caption, MessageBoxButtons.YesNo, MessageBoxIcon.Information, False, True) = DialogResult.No Then
         Else : success = False
         End If
      End If

      Return success
   End Function

   ''' <summary>
   ''' Setup the Settings for 61850
   ''' </summary>
   Public Function SetupSettingsFor61850() As StringBuilder
      Dim returnVal As New StringBuilder
      Dim validPolaritys As New List(Of String)
      ' Which elements are checked, and which values they may hold, depend on whether the
      ' application style is motor, transformer or neither.
      Dim styleNumber As String = App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Active)
      ' Motor styles check only 32-1, allowing 1. Styles that are neither motor nor transformer
      ' check 32-1 for 0 and 32-2 for 1. Transformer styles skip the 32 elements.
      If StyleParser.IsAnyStyleSelected(styleNumber, {BE1_11Style.Application_M_Motor}) Then
         validPolaritys.Add("1")
         returnVal.Append(CheckForValidSettings("0500005", "32-1", "Over Under Power", validPolaritys))
         validPolaritys.Clear()
      ElseIf Not StyleParser.IsAnyStyleSelected(styleNumber, {BE1_11Style.Application_T_Transformer}) Then
         validPolaritys.Add("0")
         returnVal.Append(CheckForValidSettings("0500005", "32-1", "Over Under Power", validPolaritys))
         validPolaritys.Clear()
         validPolaritys.Add("1")
         returnVal.Append(CheckForValidSettings("0500105", "32-2", "Over Under Power", validPolaritys))
         validPolaritys.Clear()
      End If
      'Don't check 51-6 when in motor mode. It is not turned on.
      validPolaritys.Add("0")
      ' 51-1 to 51-5 must be 0 for every style, and transformer styles also hold 51-6 to 51-9 to
      ' 0.
      returnVal.Append(CheckForValidSettings("0800013", "51-1", "Voltage Control", validPolaritys))
      returnVal.Append(CheckForValidSettings("0800113", "51-2", "Voltage Control", validPolaritys))
      returnVal.Append(CheckForValidSettings("0800213", "51-3", "Voltage Control", validPolaritys))
      returnVal.Append(CheckForValidSettings("0800313", "51-4", "Voltage Control", validPolaritys))
      returnVal.Append(CheckForValidSettings("0800413", "51-5", "Voltage Control", validPolaritys))
      If StyleParser.IsAnyStyleSelected(styleNumber, {BE1_11Style.Application_T_Transformer}) Then
         returnVal.Append(CheckForValidSettings("0800513", "51-6", "Voltage Control", validPolaritys))
         returnVal.Append(CheckForValidSettings("0800613", "51-7", "Voltage Control", validPolaritys))
         returnVal.Append(CheckForValidSettings("0800713", "51-8", "Voltage Control", validPolaritys))
         returnVal.Append(CheckForValidSettings("0800813", "51-9", "Voltage Control", validPolaritys))
      End If
      validPolaritys.Clear()
      ' Styles that are neither motor nor transformer require 51-6 and 51-7 to be 1.
      If Not (StyleParser.IsAnyStyleSelected(styleNumber, {BE1_11Style.Application_M_Motor, BE1_11Style.Application_T_Transformer})) Then
         validPolaritys.Add("1")
         returnVal.Append(CheckForValidSettings("0800513", "51-6", "Voltage Control", validPolaritys))
         returnVal.Append(CheckForValidSettings("0800613", "51-7", "Voltage Control", validPolaritys))
         validPolaritys.Clear()
      End If
      ' Motor styles check only 81-1 to 81-4. Other styles check 81-1 to 81-8, with a third
      ' allowed set for 81-7 and 81-8.
      If StyleParser.IsAnyStyleSelected(styleNumber, {BE1_11Style.Application_M_Motor}) Then
         'Frequency 81-1, 2 - Mode should be either disabled or >
         validPolaritys.Add("0")
         validPolaritys.Add("2")
         returnVal.Append(CheckForValidSettings("1100000", "81-1", "Mode", validPolaritys))
         returnVal.Append(CheckForValidSettings("1100100", "81-2", "Mode", validPolaritys))
         validPolaritys.Clear()
         'Frequency 81-3, 4 Mode should be disabled or <
         validPolaritys.Add("0")
         validPolaritys.Add("1")
         returnVal.Append(CheckForValidSettings("1100200", "81-3", "Mode", validPolaritys))
         returnVal.Append(CheckForValidSettings("1100300", "81-4", "Mode", validPolaritys))
         validPolaritys.Clear()
      Else
         'Frequency 81-1, 2 and 3, 4 Mode should be disabled or >
         validPolaritys.Add("0")
         validPolaritys.Add("2")
         returnVal.Append(CheckForValidSettings("1100000", "81-1", "Mode", validPolaritys))
         returnVal.Append(CheckForValidSettings("1100100", "81-2", "Mode", validPolaritys))
         returnVal.Append(CheckForValidSettings("1100200", "81-3", "Mode", validPolaritys))
         returnVal.Append(CheckForValidSettings("1100300", "81-4", "Mode", validPolaritys))
         validPolaritys.Clear()
         'Frequency 81-5, 6 Mode should be disabled or <
         validPolaritys.Add("0")
         validPolaritys.Add("1")
         returnVal.Append(CheckForValidSettings("1100400", "81-5", "Mode", validPolaritys))
         returnVal.Append(CheckForValidSettings("1100500", "81-6", "Mode", validPolaritys))
         validPolaritys.Clear()
         'Frequency 81-7, 8 Mode should be disabled or tripping LEs
         validPolaritys.Add("0")
         validPolaritys.Add("3")
         validPolaritys.Add("4")
         validPolaritys.Add("5")
         returnVal.Append(CheckForValidSettings("1100600", "81-7", "Mode", validPolaritys))
         returnVal.Append(CheckForValidSettings("1100700", "81-8", "Mode", validPolaritys))
         validPolaritys.Clear()
      End If


      Return returnVal
   End Function


   Public Function CheckForValidSettings(ByVal baseKey As String, ByVal elementName As String, ByVal settingName As String, ByVal allowedValues As List(Of String),
                                         Optional ByVal addToAffectedSettings As Boolean = True) As String
      Dim returnVal As New StringBuilder
      Dim ijk As Integer
      ' Each of groups 1 to 4 has its own key, formed by putting the group digit in front of
      ' baseKey, e.g. baseKey 0500005 in group 2 gives 20500005.
      For ijk = 1 To 4
         Dim curValue As String = App.GetSettingValueByKey(String.Format("{0}{1}", ijk, baseKey))
         If Not allowedValues.Contains(curValue) Then
            ' A disallowed value is replaced by the first allowed value, so allowedValues must not
            ' be empty, and its first entry is the fallback.
            App.SaveSettingByKey(String.Format("{0}{1}", ijk, baseKey), allowedValues(0))
            If addToAffectedSettings Then
               ' Report lines count groups from 0, e.g. a change under key group 2 of 32-1 reads
               ' 32-1 Over Under Power Group 1.
               returnVal.AppendLine(String.Format("{0} {2} Group {1}", elementName, (ijk - 1).ToString, settingName))
            End If
         End If
      Next
      Return returnVal.ToString
   End Function

   ''' <summary>
   ''' Forces the 67N zero sequence mode in all four groups to 2 unless it is already 2 or 3, and
   ''' returns the report of what changed.
   ''' </summary>
   Public Function SetupZeroSequenceModes() As StringBuilder
      Dim validPolaritys As New List(Of String)
      Dim returnVal As New StringBuilder
      validPolaritys.Add("2")
      validPolaritys.Add("3")
      returnVal.Append(CheckForValidSettings("2100002", "67N", "Zero Sequence Mode", validPolaritys))
      Return returnVal
   End Function

   ''' <summary>
   '''   Checks the clock priority for 5=Lowest and repairs it if necessary.
   '''   If you add any settings to this method, place them in the right place.
   '''   The right place is defined in the releases folder.
   ''' </summary>
   ''' <param name="ccValue">Control Code to compare with.</param>
   ''' <remarks>CCT 775</remarks>
   Private Sub VerifyTimePrioritySettings(ByVal ccValue As Integer)
      ' Convert.ToInt32 throws on non-numeric text, so all four priority settings must hold
      ' integers.
      Dim rtcPriority As Integer = Convert.ToInt32(App.GetSettingValueByKey(App.CommonKeys.ClockRtcPriority))
      Dim dnpPriority As Integer = Convert.ToInt32(App.GetSettingValueByKey(App.CommonKeys.ClockDnpPriority))
      Dim irigBPriority As Integer = Convert.ToInt32(App.GetSettingValueByKey(App.CommonKeys.ClockIrigBPriority))
      Dim ntpPriority As Integer = Convert.ToInt32(App.GetSettingValueByKey(App.CommonKeys.ClockNtpPriority))

      ' An RTC priority of 0 is repaired. If the other three are all below 4, RTC simply becomes
      ' 4; otherwise the others are renumbered 1 to 3 by rank and RTC becomes 4.
      If rtcPriority = 0 Then
         If dnpPriority < 4 AndAlso irigBPriority < 4 AndAlso ntpPriority < 4 Then
            App.SaveSettingByKey(App.CommonKeys.ClockRtcPriority, "4")
         Else
            AdjustTimePrioritySettings(rtcPriority, dnpPriority, irigBPriority, ntpPriority)
            App.SaveSettingByKey(App.CommonKeys.ClockRtcPriority, rtcPriority.ToString)
            App.SaveSettingByKey(App.CommonKeys.ClockDnpPriority, dnpPriority.ToString)
            App.SaveSettingByKey(App.CommonKeys.ClockIrigBPriority, irigBPriority.ToString)
            App.SaveSettingByKey(App.CommonKeys.ClockNtpPriority, ntpPriority.ToString)
         End If
      End If

      ' Below CC 11, an RTC priority of 5 is also brought down to 4, with the others renumbered.
      ' In the simple repair path the local rtcPriority stays 0, so this block cannot run on the
      ' same call.
      If rtcPriority = 5 AndAlso ccValue < 11 Then
         AdjustTimePrioritySettings(rtcPriority, dnpPriority, irigBPriority, ntpPriority)
         App.SaveSettingByKey(App.CommonKeys.ClockRtcPriority, rtcPriority.ToString)
         App.SaveSettingByKey(App.CommonKeys.ClockDnpPriority, dnpPriority.ToString)
         App.SaveSettingByKey(App.CommonKeys.ClockIrigBPriority, irigBPriority.ToString)
         App.SaveSettingByKey(App.CommonKeys.ClockNtpPriority, ntpPriority.ToString)
      End If
   End Sub

   ''' <summary>
   ''' This is used for settings upgrades when old settings are being read from files and uploaded to the device.
   ''' </summary>
   ''' <param name="settingsFile"></param>
   ''' <param name="ccValue"></param>
   ''' <remarks></remarks>
   Private Sub VerifyTimePrioritySettings(ByVal settingsFile As DataLibrary.DataFile, ByVal ccValue As Integer)
      ' Same repair as above, but it reads and writes the settings file's collection through each
      ' key's setting name.
      Dim sfSettings As SettingsCollection = settingsFile.SettingsFileData.Settings
      Dim rtcPriority As Integer = Convert.ToInt32(sfSettings.GetSetting(App.GetSettingName(App.CommonKeys.ClockRtcPriority)))
      Dim dnpPriority As Integer = Convert.ToInt32(sfSettings.GetSetting(App.GetSettingName(App.CommonKeys.ClockDnpPriority)))
      Dim irigBPriority As Integer = Convert.ToInt32(sfSettings.GetSetting(App.GetSettingName(App.CommonKeys.ClockIrigBPriority)))
      Dim ntpPriority As Integer = Convert.ToInt32(sfSettings.GetSetting(App.GetSettingName(App.CommonKeys.ClockNtpPriority)))

      If rtcPriority = 0 Then
         If dnpPriority < 4 AndAlso irigBPriority < 4 AndAlso ntpPriority < 4 Then
            sfSettings.SaveSetting(App.GetSettingName(App.CommonKeys.ClockRtcPriority), "4")
         Else
            AdjustTimePrioritySettings(rtcPriority, dnpPriority, irigBPriority, ntpPriority)
            sfSettings.SaveSetting(App.GetSettingName(App.CommonKeys.ClockRtcPriority), rtcPriority.ToString)
            sfSettings.SaveSetting(App.GetSettingName(App.CommonKeys.ClockDnpPriority), dnpPriority.ToString)
            sfSettings.SaveSetting(App.GetSettingName(App.CommonKeys.ClockIrigBPriority), irigBPriority.ToString)
            sfSettings.SaveSetting(App.GetSettingName(App.CommonKeys.ClockNtpPriority), ntpPriority.ToString)
         End If
      End If

      If rtcPriority = 5 AndAlso ccValue < 11 Then
         AdjustTimePrioritySettings(rtcPriority, dnpPriority, irigBPriority, ntpPriority)
         sfSettings.SaveSetting(App.GetSettingName(App.CommonKeys.ClockRtcPriority), rtcPriority.ToString)
         sfSettings.SaveSetting(App.GetSettingName(App.CommonKeys.ClockDnpPriority), dnpPriority.ToString)
         sfSettings.SaveSetting(App.GetSettingName(App.CommonKeys.ClockIrigBPriority), irigBPriority.ToString)
         sfSettings.SaveSetting(App.GetSettingName(App.CommonKeys.ClockNtpPriority), ntpPriority.ToString)
      End If
      sfSettings = Nothing
   End Sub

   Private Sub AdjustTimePrioritySettings(ByRef rtcPriority As Integer, ByRef dnpPriority As Integer, ByRef irigBPriority As Integer, ByRef ntpPriority As Integer)
      Dim count As Integer = 1
      ' SortedList orders the three sources by their current priority. Its Add throws
      ' ArgumentException if two sources share a value.
      Dim sorter As New SortedList(Of Integer, String)
      sorter.Add(dnpPriority, "DNP")
      sorter.Add(irigBPriority, "IRIGB")
      sorter.Add(ntpPriority, "NTP")

      ' Sources are renumbered 1, 2, 3 in ascending order of their old priority, e.g. DNP 5,
      ' IRIG-B 2, NTP 3 become IRIG-B 1, NTP 2, DNP 3, and RTC is then set to 4.
      For Each val As String In sorter.Values
         If val = "DNP" Then
            dnpPriority = count
         ElseIf val = "IRIGB" Then
            irigBPriority = count
         ElseIf val = "NTP" Then
            ntpPriority = count
         End If
         count += 1
      Next
      rtcPriority = 4
   End Sub

#End Region

#Region " Secutiry Rules "

   Private Function CheckSecuritySettings() As Boolean
      ' True means at least one user name or password is not the empty marker and fails its
      ' allowed-character pattern. Scanning stops at the first failure, and passwords are checked
      ' only if every user name passed.
      Dim result As Boolean = False
      Dim sec As ISecurity = App.Security

      For Each settingName In AppCommonKeys.UserNames
         Dim value As String = App.GetSettingValue(App.GetSettingName(settingName))

         ' Regex.IsMatch succeeds on a match anywhere in the value, so how strict this test is
         ' depends on the pattern from GetAllowedChars; passwords use GetAllowedCharsPW.
         If Not String.Compare(value, sec.EmptyUserInfo) = 0 AndAlso Not Regex.IsMatch(value, sec.GetAllowedChars) Then
            result = True
            Exit For
         End If
      Next

      If Not result Then
         For Each settingName In AppCommonKeys.Passwords
            Dim value As String = App.GetSettingValue(App.GetSettingName(settingName))

            If Not String.Compare(value, sec.EmptyUserInfo) = 0 AndAlso Not Regex.IsMatch(value, sec.GetAllowedCharsPW) Then
               result = True
               Exit For
            End If
         Next
      End If

      sec = Nothing
      Return result
   End Function

#End Region

#Region "Other Rules"

   Private Function CheckDeviceBuildConfigKey(ByVal status As WaitView, ByVal accessType As DeviceLibrary.ISecurity.AccessType,
                                              ByVal styleNumber As String, ByVal isSettingCompare As Boolean,
                                              ByVal settingsCollection As DataLibrary.SettingsCollection) As Boolean
      Dim success As Boolean = True

      Dim strBuildConfig As String = String.Empty
      ' The read's Boolean result is not checked, and the string is converted directly. A
      ' non-numeric value throws to the caller's handler.
      ReadSettingKey("600230011", DeviceDataType.Unknown, "Build Configuration", strBuildConfig)
      Dim buildConfigCode As Integer = Convert.ToInt32(strBuildConfig)

      ' On upload with application M, bit 0 of the build configuration must equal the
      ' MOverlayStyle setting, or the upload is aborted. Uploads for other applications pass
      ' without a check.
      If accessType = DeviceLibrary.ISecurity.AccessType.Upload Then
         If styleNumber.Substring(7, 1) = "M" Then
            Dim result As Integer = buildConfigCode And 1
            Dim curMemoryM As Integer = CInt(App.Dac.SettingsFileData.Settings.GetSetting("BuildConfig.MOverlayStyle"))

            If Not result = curMemoryM Then
               CustomMessageBoxController.ShowMessage(status, MLString.ml_string(749, "Upload has been aborted.") & vbCrLf & "The overlay style of the device does not match the overlay style of the settings file.",
                                                      String.Empty, "BE1-11 Overlay Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, False, True)
               success = False
            End If

         End If

      ElseIf (buildConfigCode And 1) = 1 Then
         ' For download and compare, bit 0 is copied into MOverlayStyle: into the supplied
         ' collection for a compare, and into the settings file data otherwise. For example, a
         ' code of 3 gives 1 and a code of 2 gives 0.
         If isSettingCompare Then
            settingsCollection.Add("BuildConfig.MOverlayStyle", "1")
         Else
            App.Dac.SettingsFileData.Settings.SaveSetting("BuildConfig.MOverlayStyle", "1")
         End If
      Else
         If isSettingCompare Then
            settingsCollection.Add("BuildConfig.MOverlayStyle", "0")
         Else
            App.Dac.SettingsFileData.Settings.SaveSetting("BuildConfig.MOverlayStyle", "0")
         End If
      End If

      Return success
   End Function

#End Region

End Class
