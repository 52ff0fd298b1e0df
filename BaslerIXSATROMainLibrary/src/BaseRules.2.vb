Imports System.Text
Imports Basler.IXSATRO.LogicLibrary
Imports Basler.Communications
Imports Basler.DeviceLibrary
Imports Basler.DeviceLibrary.BasePackageController
Imports Basler.DeviceDataLibrary.IDeviceData
Imports Basler.Utilities.VersionUtils
Imports System.Windows.Forms
Imports System.Xml.XPath
Imports Basler.Utilities

''' <summary>This base class defines the interface to customized application business rules (e.g. APP).  Applications specific to a particular device (e.g. a specific version of APP) inherit from this base class.  Common functions, such as checking the CC field or access levels, which are written based on a common protocol and set of features are implemented by the base class usually.</summary>
Public MustInherit Class BaseRules : Implements ICustomAppRules

#Region " Member variables "

	Private Const GREATER_THAN_SYMBOL As Char = "+"c
	Private Const RANGE_SYMBOL As Char = "-"c
	Private _app As IApplication
	Protected _proto As BEProtocol

#End Region
#Region " Abstract methods "

	''' <summary>This function verifies that the correct style number for the device is loaded and will stop the user before transmitting settings to a device which does not match the style of those settings.</summary>
	''' <param name="status">User interface status window.</param>
	''' <param name="logicUploadOnlyChecks">Indicates whether or not the function was called from a logic only upload</param>
	''' <returns>Returns true if CheckStyleNumber was successful, false otherwise.</returns>
	''' <remarks></remarks>
	Protected MustOverride Function CheckStyleNumber(ByVal status As Utilities.WaitView, ByVal logicUploadOnlyChecks As Boolean) As Boolean
	
	Protected MustOverride Function UpdateStyleNumber(Optional ByVal dataType As IApplication.SettingCollectionEnum = IApplication.SettingCollectionEnum.SettingsData) As Boolean

	''' <summary>This function will determine the compatible logic version for the supplied CCValue</summary>
	''' <param name="activeCCVersion">The CCValue to find the compatible logic version for.</param>
	''' <returns>The CCValue for the compatible logic version.</returns>
	''' <remarks></remarks>
	Public MustOverride Function GetCompatibleLogicVersion(ByVal activeCCVersion As Integer) As Integer

#End Region
#Region " Properties "

	Public Property App() As IApplication
		Get
			Return Me._app
		End Get
		Set(ByVal Value As IApplication)
			Me._app = Value
		End Set
	End Property

	Public Property Protocol() As BaseBEProtocol Implements ICustomAppRules.Protocol
		Get
			Return Me._proto
		End Get
		Set(ByVal Value As BaseBEProtocol)
			' CType on a reference type throws InvalidCastException if the value is a
			' BaseBEProtocol that is not a BEProtocol.
			Me._proto = CType(Value, BEProtocol)
		End Set
	End Property

#End Region
#Region " Constructor "

	Protected Sub New()
		MyBase.new()
	End Sub

	''' <summary>
	''' Must be called before any member that uses App or _proto. The protocol is taken from the
	''' service manager at this point.
	''' </summary>
	Public Overridable Sub Initialize(ByVal app As IApplication)
		_app = app
		_proto = _app.ServiceManager.Protocol
	End Sub

#End Region
#Region " CC Field Comparison "

	''' <summary>This function is used to determine if a CCValue is within the allowable set of CCValues 
	''' defined in the CCExpression. Handles expressions with the following formats:
	''' n				CCExpression specifically named in the ccExpression
	''' m-n		Range of CCExpressions from m through n inclusive
	''' +n			All CCExpressions equal to or greater than n
	''' n, m-p, +q	Combination of these CCExpressions</summary>
	''' <param name="ccExpression">Allowable range of CC Values for the application</param>
	''' <param name="ccValue">Current CC Value to check</param>
	''' <returns>True if CCValue is defined as part of the CC Field (CCExpression)</returns>
	Public Shared Function CCIsIncludedInCCField(ByVal ccExpression As String, ByVal ccValue As String) As Boolean
		Dim ccParts As String(), CCPart As String
		Dim tempCCPart As Integer
		Dim rangeLimits As String()
		Dim rangeLower As Integer, rangeUpper As Integer
		Dim singleCCPart As Integer
		Dim found As Boolean = False

		ccParts = ccExpression.Split(","c)

		' The loop does not stop at the first match, so a malformed part anywhere in the
		' expression still throws. An empty expression, or an empty part such as "3,,5",
		' reaches Case Else and throws.
		For Each CCPart In ccParts
			Select Case True
				Case CCPart.IndexOf(GREATER_THAN_SYMBOL) > -1
					tempCCPart = CInt(CCPart.TrimEnd(GREATER_THAN_SYMBOL))
					' Detection uses IndexOf, so the "+" may sit anywhere in the part. Only a
					' trailing "+" is trimmed, and CInt also accepts a leading sign. Example:
					' "3, 5-7, +9" with value 6 matches through "5-7"; with value 10 it
					' matches through "+9".
					If CInt(ccValue) >= tempCCPart Then found = True
				Case CCPart.IndexOf(RANGE_SYMBOL) > -1
					' Only the first two pieces are used, so "5-7" gives 5 through 7
					' inclusive. A part with no digit before the "-" leaves an empty lower
					' limit, which CInt cannot convert.
					rangeLimits = CCPart.Split(RANGE_SYMBOL)
					rangeLower = CInt(rangeLimits(0))
					rangeUpper = CInt(rangeLimits(1))
					If CInt(ccValue) >= rangeLower AndAlso CInt(ccValue) <= rangeUpper Then found = True
				Case CCPart <> ""
					singleCCPart = CInt(CCPart)
					If CInt(ccValue) = singleCCPart Then found = True
				Case Else
					Throw New Exception("BaseRules: CCIsIncludeInCCField: Undefined CCPart")
			End Select
		Next CCPart

		Return found

	End Function

#End Region
#Region " Language File Functions "

	Public Shared Function GetLangFileCompVersionFromCommonDevice(ByVal file As PackageFile, _
  ByVal simpleConnMethods As ISimpleConnectMethods, ByVal langCompVerKey As String, _
  ByRef status As IStatusView.StatusMessages, _
  ByRef uploadMethod As LanguageUploadMethods, _
  ByRef deviceLangCompVersion As BaslerVersion) As Boolean

		Dim tempValue As String = String.Empty
		uploadMethod = Nothing
		Dim retVal As Boolean = True

		' If the key was successfully displayed on the screen (validated), then request the data for the daphne version key.
		If VersionUtils.IsValidVersion(file.Version.ToStringWithCC, True) Then
			' Request the displayed key.
			If Not simpleConnMethods.RequestReadKey(langCompVerKey, tempValue, DeviceDataType.STRING, 5000) Then
				status = IStatusView.StatusMessages.LanguageCompVerFail
				retVal = False
			Else
				deviceLangCompVersion = New VersionUtils.BaslerVersion(tempValue)
			End If
		Else
			status = IStatusView.StatusMessages.LanguageCCFail
			retVal = False
		End If

		Return retVal

	End Function

	''' <summary>Checks if a language file is compatible with the current application version.</summary>
	''' <returns>
	''' <b>True</b> if the file is compatible, <b>False</b> if not.
	''' </returns>
	''' <remarks>
	''' To be compatible, a language file must:
	''' <list type="number">
	'''		<item>Have the same Major version number</item>
	'''		<item>Have the same CC value</item>
	''' </list>
	''' </remarks>
	Public Overridable Function VerifyLangFileCompatibility(ByVal langFile As PackageFile, ByVal deviceLangCompVer As VersionUtils.BaslerVersion, Optional ByVal deviceAppVer As VersionUtils.BaslerVersion = Nothing) As Boolean Implements ICustomAppRules.VerifyLangFileCompatibility

		Dim isCompatible As Boolean = False

		' A Nothing device version is always incompatible. Major and ProgramCC must both be
		' equal before the finer fields are looked at.
		If Not deviceLangCompVer Is Nothing AndAlso _
		deviceLangCompVer.Major = langFile.Version.Major AndAlso _
		deviceLangCompVer.ProgramCC = langFile.Version.ProgramCC Then

			isCompatible = True
			'Check that there is not a newer version available
			If deviceLangCompVer.CompareTo(langFile.Version) > 0 Then
				_app.AddEventToEventQueue(String.Format("WARNING: Newer Language File Available (ver: {0})", langFile.Version.ToStringWithCC))
			End If
		End If

		Return isCompatible

	End Function

#End Region

#Region " ReadDeviceInfo Functions "

	''' <summary>Reads the Application Version Number</summary>
	''' <param name="value">The version number of the application firmware programmed in the relay.</param>
	''' <returns><b>True</b> if successful, <b>False</b> if not.</returns>
	''' <remarks></remarks>
	Public Function ReadAppVerNum(ByRef value As String) As Boolean
		Dim success As Boolean = True
		Try
			Dim trans As New Transaction(False)
			Dim dataToSend As New Communications.SendDataEventArgs.DeviceData(String.Empty, App.CommonKeys.AppVersionInfo, DeviceDataType.STRING)
			Dim params As New DeviceLibrary.RequestParameters("Reading Application Version Number", dataToSend, 10000, True, True, False)

			' Set up the event arguments.
			Dim requestArgs As DeviceLibrary.RequestEventArgs = App.ServiceManager.GetNewRequestArgs(trans, params, True)

			' Send the request and check the result.
			If success = _proto.RequestReadKey(requestArgs, False, True) Then
				value = requestArgs.Request.KVPairs(0).Value

			Else
				success = False
			End If
		Catch ex As Exception
			AddExceptionToEventLog(ex, True)
			success = False
		End Try

		Return success

	End Function

	''' <summary>Reads the Application Version and Compatibility Configuration from the device.</summary>
	''' <param name="ccField">The CC Field Value of the application version programmed in the relay.</param>
	''' <returns><b>True</b> if successful, <b>False</b> if not.</returns>
	''' <remarks>
	''' The CC Field Value will be empty if the device that was read has pre-CC Field firmware in it.
	''' </remarks>
	Public Function ReadCCField(ByRef ccField As String) As Boolean
		Dim success As Boolean = True
		Try
			Dim value As String = String.Empty

			If (Me.ReadAppVerNum(value)) Then
				' For pre-CC firmware the parsed CC is empty. ccField is still set to that
				' empty string, but the result is False.
				ccField = Basler.Utilities.VersionUtils.ParseCCFromVersion(value)
				If ccField = String.Empty Then
					success = False
				End If
			Else
				success = False
			End If
		Catch ex As Exception
			AddExceptionToEventLog(ex, True)
			success = False
		End Try

		Return success

	End Function

#End Region

	''' <summary>PreAccessSettingsRules determines the application version and compatibility configuration if the access type is Upload (Send)
	'''          or sets it if the access type is Download (Request).  It checks the CC field of the device (if uploading) and checks 
	'''          the Logic CC field as well. It then checks the style number of the device.  Finally, if necessary, it updates the 
	'''          style and downloads a new version (if newer, for request device information). These checks performed by this function
	'''          prevent settings from being uploaded to the device that will not work in it.</summary>
	Public Overridable Sub PreAccessSettingsRules(ByVal status As Utilities.WaitView, ByVal accessType As DeviceLibrary.ISecurity.AccessType, ByRef success As Boolean, ByVal isSettingsCompare As Boolean, Optional ByVal settingsCollection As Basler.IXSATRO.DataLibrary.SettingsCollection = Nothing) Implements ICustomAppRules.PreAccessSettingsRules

		success = True

		Try
			If isSettingsCompare Then
				' We only have to add the application version # to the settings collection (we need the 
				' device version number so that we can get the device CC value).
				Dim appVersionNumber As String = String.Empty
				' The result of the read is ignored. The value stored under AppVersionList is
				' the CC part only, or empty if the read failed. settingsCollection must not
				' be Nothing on this path.
				ReadCCField(appVersionNumber)
				settingsCollection.Add("AppVersionList", appVersionNumber)
			Else
				' CheckCCField runs first because on success it copies the device CC into
				' ActiveCCNumber, which UpdateToLatestVersion and CheckPLCCodeCCValues then
				' read. Its result is passed on as ccMatch, so a mismatch on Send leads to the
				' offer to switch versions.
				success = Me.CheckCCField(accessType, status)
				If accessType = ISecurity.AccessType.Send Then success = Me.UpdateToLatestVersion(success)
				If success Then success = Me.CheckPLCCodeCCValues(accessType, status)
			End If
				
			If success Then
				' Send checks the existing style, while Request rewrites it. Both paths then
				' read device info before saving it, because SaveDeviceInfo copies from
				' DeviceInfo. A settings compare skips both.
				If accessType = ISecurity.AccessType.Send Then
					'This call is necessary so we can update the configuration files as necessary.
					success = CheckStyleNumber(status, False)
					If success Then success = App.ServiceManager.ReadDeviceInfo()
					If success Then success = Me.SaveDeviceInfo()
				ElseIf Not isSettingsCompare Then
					success = Me.UpdateStyleNumber()
					If success Then success = App.ServiceManager.ReadDeviceInfo()
					If success Then success = Me.SaveDeviceInfo()
				End If
			End If
		Catch ex As Exception
			Utilities.EventUtils.AddExceptionToEventLog(ex, True)
			success = False
		End Try

	End Sub

       ''' <summary>PreAccessLogicRules performs any actions that are necessary before the logic is downloaded to or uploaded from the device.</summary>
	Public Overridable Sub PreAccessLogicRules(ByVal status As Utilities.WaitView, ByVal accessType As DeviceLibrary.ISecurity.AccessType, ByRef success As Boolean, ByVal isSettingsCompare As Boolean) Implements ICustomAppRules.PreAccessLogicRules

		success = True

	End Sub

       ''' <summary>PostAccessSettingsRules performs any actions that are necessary after the settings have been uploaded or downloaded from the device.</summary>
	Public Overridable Sub PostAccessSettingsRules(ByVal status As Utilities.WaitView, ByVal accessType As DeviceLibrary.ISecurity.AccessType, ByRef success As Boolean, ByVal isSettingsCompare As Boolean) Implements ICustomAppRules.PostAccessSettingsRules

		success = True

	End Sub

	Public Overridable Function PostSettingsFileUpdateRules(ByVal settingsFile As Basler.IXSATRO.DataLibrary.DataFile) As Boolean Implements ICustomAppRules.PostSettingsFileUpdateRules

		Return True

	End Function

#Region " ReadDeviceInfo Functions "

	''' <summary>Reads the Style Number</summary>
	''' <param name="value">The style number of the device.</param>
	''' <returns><b>True</b> if successful, <b>False</b> if not.</returns>
	''' <remarks></remarks>
	Public Function ReadStyleNumber(ByRef value As String) As Boolean Implements ICustomAppRules.ReadStyleNumber

		Dim success As Boolean = True
		Try
			Dim trans As New Transaction(False)
			Dim dataToSend As New Communications.SendDataEventArgs.DeviceData(String.Empty, App.CommonKeys.StyleNum, DeviceDataType.STRING)
			Dim params As New DeviceLibrary.RequestParameters("Reading Style Number", dataToSend, 10000, True, True, False)

			' Set up the event arguments.
			Dim requestArgs As DeviceLibrary.RequestEventArgs = App.ServiceManager.GetNewRequestArgs(trans, params, True)

			' Send the request and check the result.
			If success = _proto.RequestReadKey(requestArgs, False, True) Then
				value = requestArgs.Request.KVPairs(0).Value

			Else
				success = False
			End If
		Catch ex As Exception
			AddExceptionToEventLog(ex, True)
			success = False
		End Try

		Return success

	End Function

#End Region
#Region " Application Rules "

	Public Overridable Function AppCCVerChangedRules(Optional ByVal displayUploadsMessage As Boolean = False) As System.Windows.Forms.DialogResult Implements ICustomAppRules.AppCCVerChangedRules

		' The CC version was changed by the minimum CC version value, so update the RealTime CC version.
		If Not App.IsConnected Then App.ActiveCCNumber(Basler.IXSATRO.IApplication.SettingCollectionEnum.RealTimeData) = App.ActiveCCNumber(Basler.IXSATRO.IApplication.SettingCollectionEnum.SettingsData)

		' Update PLC since the variables have changed underneath it.
		App.MainView.UpdateTreeViews()

		Return DialogResult.OK
	End Function

	Public Overridable Function GetLangFileUploadMethod(ByVal deviceAppVer As BaslerVersion) As LanguageUploadMethods Implements ICustomAppRules.GetLangFileUploadMethod

		Return Nothing

	End Function

#End Region

	Public Overridable Function RequestExtraDeviceInfo() As Boolean Implements ICustomAppRules.RequestExtraDeviceInfo

		RequestExtraDeviceInfo = True

		Try
			Dim keysToRequest As New ArrayList
			With App.CommonKeys
				keysToRequest.Add(.LanguageModuleVersion)
				keysToRequest.Add(.LanguageModulePartNum)
			End With

			Dim values() As Communications.SendDataEventArgs.DeviceData = App.ReadDataFromDevice(keysToRequest, "RequestDeviceInfo")

			'Initialize the device info with the information returned from the unit.
			If Not values Is Nothing Then
				If Not App.ServiceManager.Comm.DeviceInfo.Initialize(values, App.CommonKeys) Then
					RequestExtraDeviceInfo = False
				End If
			Else
				RequestExtraDeviceInfo = False
			End If

			'set Version Information
			With App.ServiceManager.Comm.DeviceInfo
				App.SaveSettingByKey(App.CommonKeys.LanguageModuleVersion, .LangModuleFullVersionStr)
				App.SaveSettingByKey(App.CommonKeys.LanguageModulePartNum, .LangModulePartNum)
			End With
		Catch ex As Exception
			RequestExtraDeviceInfo = False
			AddExceptionToEventLog(ex, True)
		End Try

	End Function

	''' <summary>Saves device information to IXSATRO database</summary>
	Public Overridable Function SaveDeviceInfo() As Boolean

		SaveDeviceInfo = True

		Try

			' Values come from DeviceInfo as filled by the last ReadDeviceInfo, so this must
			' run after that call.
			With App.ServiceManager.Comm.DeviceInfo

				App.SaveSettingByKey(App.CommonKeys.AppBuildInfo, .AppBuildInfo)
				App.SaveSettingByKey(App.CommonKeys.AppPartNum, .AppPartNum)
				App.SaveSettingByKey(App.CommonKeys.AppVersionInfo, .AppProgFullVersionStr)
				App.SaveSettingByKey(App.CommonKeys.BootVersionInfo, .BootProgFullVersionStr)
				App.SaveSettingByKey(App.CommonKeys.ModelNum, .Model)
				App.SaveSettingByKey(App.CommonKeys.SerialNum, .SerialNum)

			End With

		Catch ex As Exception
			AddExceptionToEventLog(ex, True)
			SaveDeviceInfo = False
		End Try

	End Function

	Public Function UpdateToLatestVersion(ByVal ccMatch As Boolean) As Boolean

		Dim retValue As Boolean = False
		Dim doUpdate As Boolean = False

		If ccMatch Then
			' With logic disabled there is nothing to align, and the result is True without
			' any update. When the file's logic CC already matches, the existing logic is
			' still validated.
			If App.ProgramData.LogicIsEnabled Then
				Dim compLogicVersion As Integer = GetCompatibleLogicVersion(App.ActiveCCNumber(IApplication.SettingCollectionEnum.SettingsData))
				Dim swfPLCCodeVersion As Integer = App.Dac.SettingsFileData.LogicData(0).LogicPLCCodeCCValue
				If swfPLCCodeVersion <> compLogicVersion Then
					doUpdate = True
					retValue = True
				Else
					' go ahead and check and update the logic if it is invalid. This will still work when connected on line because when connected online
					' the logic treeview version and file version will always be the same because there is only one version of logic on the device
					' since it uses .SET files..  This handles the case where the user changes a device and then tries to recover.  In this case,
					' the user has IXSATROPlus open on another device and then changes the device, he should not have to disconnect and reconnect to
					' trigger the logic rules for the new device.
					retValue = App.LogicRules.UpdateLogic(False)
					If Not retValue Then
						CustomMessageBoxController.ShowMessage(MLString.ml_string(4692, "Logic is invalid.  Please manually fix logic in BESTLogicPlus Programmable Logic."), "", _
					 MLString.ml_string(4659, "Logic Update Failed"), MessageBoxButtons.OK, MessageBoxIcon.Error, False)
					End If
				End If
			Else
				doUpdate = False
				retValue = True
			End If
		Else
			Dim devCCField As String = String.Empty
			If ReadCCField(devCCField) Then
				Dim result As DialogResult
				Dim devversion As String = String.Empty
				ReadAppVerNum(devversion)
				Dim deviceVer As Utilities.VersionUtils.BaslerVersion = New Utilities.VersionUtils.BaslerVersion(devversion)
				devversion = deviceVer.ToString()
				Dim setFileVersion As String = "N/A"
				Dim ccNumbers() As String = App.Dac.ScreenObjects(App.GetSettingObjectID("AppVersionList"), App.ActiveCCNumber(IApplication.SettingCollectionEnum.SettingsData).ToString).ComboDeviceData.Split(","c)
				Dim versions() As String = App.Dac.ScreenObjects(App.GetSettingObjectID("AppVersionList"), App.ActiveCCNumber(IApplication.SettingCollectionEnum.SettingsData).ToString).ComboProgramData.Split(","c)
				Dim verCount As Integer
				' ComboDeviceData and ComboProgramData are read as parallel lists, so the CC
				' at index i pairs with the version text at index i. If the active CC is not
				' listed, the prompt shows "N/A".
				For verCount = 0 To ccNumbers.Length - 1
					If ccNumbers(verCount) = App.ActiveCCNumber(IApplication.SettingCollectionEnum.SettingsData).ToString Then
						setFileVersion = versions(verCount)
						Exit For
					End If
				Next
				' Only the first entry of the AppVersionList combo is compared with the device
				' CC. If it is below the device CC, the method returns False without
				' prompting. An empty or non-numeric entry throws here, and nothing in this
				' method catches it.
				If Convert.ToInt32(ccNumbers(0)) < Convert.ToInt32(devCCField) Then
					Return False
				End If
				result = CustomMessageBoxController.ShowMessage(String.Format(MLString.ml_string(4656, "Settings file uses version ({0}), while the device uses version {1}.  Do you want to upload your settings and logic to the device, and change to the version on the device?"), setFileVersion, devversion), "", _
										MLString.ml_string(4657, "Versions Do Not Match"), MessageBoxButtons.YesNo, MessageBoxIcon.Warning, False)
				If result = DialogResult.Yes Then
					retValue = True
				Else
					retValue = False
				End If
				If retValue Then
					' The settings CC is switched to the device CC before AppCCVerChangedRules
					' runs, so that the rules and tree views see the new version.
					App.ActiveCCNumber(IApplication.SettingCollectionEnum.SettingsData) = Convert.ToInt32(devCCField)
					result = AppCCVerChangedRules(True)
					' The base rules, which ask nothing, return OK; an override that asks about
					' the changed settings returns Yes or No. No reports the switch as declined.
					If result = DialogResult.Yes Or result = DialogResult.OK Then
						doUpdate = True
					Else
						retValue = False
					End If
				End If
			Else
				retValue = False    'CC read is only false if the connection is dropped which is fatal
			End If
		End If
		' The update runs only on a matched CC whose logic CC differed, or on an accepted
		' version switch. With logic disabled retValue stays True, and no failure message is
		' shown.
		If doUpdate And retValue Then
			If App.ProgramData.LogicIsEnabled Then
				retValue = App.LogicRules.UpdateLogic(True)
			End If
			If Not retValue Then
				CustomMessageBoxController.ShowMessage(MLString.ml_string(4658, "Failed to update logic to latest version.  Please manually fix logic in BESTLogicPlus Programmable Logic."), "", _
				MLString.ml_string(4659, "Logic Update Failed"), MessageBoxButtons.OK, MessageBoxIcon.Error, False)
			End If
		End If

		Return retValue

	End Function

	Protected Function CheckCCField(ByVal accessType As DeviceLibrary.ISecurity.AccessType, ByVal owner As Form, Optional ByVal connectionOnly As Boolean = False, Optional ByVal displayMessage As Boolean = True) As Boolean

		' This function is overridden in applications where different firmware versions use different and/or overlapping CC Fields (i.e. setting multiple CCValues).

		Dim deviceCCvalue As String = String.Empty, returnValue As Boolean = True
		Try
			If ReadCCField(deviceCCvalue) Then
				' The software can accommodate the version's CC configuration.

				If CInt(deviceCCvalue) > App.ProgramData.ProgramCC Then
					returnValue = False
					CustomMessageBoxController.ShowMessage(owner, String.Format(MLString.ml_string(746, "The device indicates there is a new version of {0} available."), "IXSATROPlus") & vbCrLf & _
						MLString.ml_string(747, "In order to get all the settings from this device you need to get the new version."), "", _
						String.Format(MLString.ml_string(748, "New {0} Available"), "IXSATROPlus"), MessageBoxButtons.OK, MessageBoxIcon.Information, False)
				End If

				' Also verify that the Application Version (CC Value) is the same in the FileData and the device.
				' Since BE-AX devices can be downgraded to BE-Basic compatible application firmware, we need
				' to verify which version of Application firmware we are dealing with before processing the settings.
				If accessType = ISecurity.AccessType.Send Then
					If returnValue AndAlso CInt(deviceCCvalue) <> Me.App.ActiveCCNumber(Basler.IXSATRO.IApplication.SettingCollectionEnum.SettingsData) Then
						returnValue = False
						If displayMessage Then CustomMessageBoxController.ShowMessage(owner, _
							MLString.ml_string(749, "Upload has been aborted.") & vbCrLf & _
							MLString.ml_string(750, "The application version number does not match that of the device."), "", _
							MLString.ml_string(751, "Application Version Error"), _
							MessageBoxButtons.OK, MessageBoxIcon.Exclamation, False)

					End If
				End If

				' If there are no problems so far, transfer the CC settings to the Application.
				If returnValue Then
					' In connection-only mode only the real-time CC is replaced. The settings
					' CC and the previous CC keep describing the open settings file.
					If connectionOnly Then
						' Use this variance to ONLY set the RTD CC Number.
						App.ActiveCCNumber(Basler.IXSATRO.IApplication.SettingCollectionEnum.RealTimeData) = CInt(deviceCCvalue)
					Else
						App.ActiveCCNumber(Basler.IXSATRO.IApplication.SettingCollectionEnum.SettingsData) = CInt(deviceCCvalue)
						App.ActiveCCNumber(Basler.IXSATRO.IApplication.SettingCollectionEnum.RealTimeData) = CInt(deviceCCvalue)
						App.PreviousCCNumber(IApplication.SettingCollectionEnum.SettingsData) = CInt(deviceCCvalue)
					End If
				End If
			Else
				' ReadCCField also fails when the device reports an empty CC, so that case
				' ends here as False with no message.
				returnValue = False
			End If
		Catch ex As Exception
			AddExceptionToEventLog(ex, True)
			returnValue = False
		End Try

		Return returnValue

	End Function

	Protected Function CheckPLCCodeCCValues(ByVal accessType As DeviceLibrary.ISecurity.AccessType, ByVal status As Utilities.WaitView) As Boolean

		Dim success As Boolean = True

		Try
			Dim compLogicVersion As Integer = GetCompatibleLogicVersion(App.ActiveCCNumber(IApplication.SettingCollectionEnum.SettingsData))
			If accessType = ISecurity.AccessType.Send Then
				' Only the first LogicData entry is checked. On Send, a file whose logic CC
				' differs from the one compatible with the active settings CC aborts the
				' upload.
				Dim swfPLCCodeVersion As Integer = App.Dac.SettingsFileData.LogicData(0).LogicPLCCodeCCValue
				If swfPLCCodeVersion <> compLogicVersion Then
					success = False
					CustomMessageBoxController.ShowMessage(status, _
					   MLString.ml_string(749, "Upload has been aborted.") & vbCrLf & _
					   MLString.ml_string(752, "The logic version number does not match that of the device."), "", _
					   MLString.ml_string(753, "Logic Version Error"), _
					   MessageBoxButtons.OK, MessageBoxIcon.Exclamation, False)
				End If
			Else
				'Set Logic CC Value on a Device Request
				App.Dac.SettingsFileData.LogicData(0).LogicPLCCodeCCValue = compLogicVersion
			End If

		Catch ex As Exception
			AddExceptionToEventLog(ex, True)
			success = False
		End Try

		Return success

	End Function

	''' <summary>
	''' Shared members cannot implement interface members, so this instance wrapper carries the
	''' Implements clause.
	''' </summary>
	Public Function CCIsIncludedInCCField1(ByVal ccExpression As String, ByVal ccValue As String) As Boolean Implements ICustomAppRules.CCIsIncludedInCCField
		Return CCIsIncludedInCCField(ccExpression, ccValue)
	End Function

	Public Overridable Function InitializePackageFile(ByVal packageVersion As BaslerVersion, ByRef file As PackageFile, Optional ByRef coldFireGenIFirmwareType As IDeviceData.ColdFireGenIFirmwareTypes = IDeviceData.ColdFireGenIFirmwareTypes.Unknown) As Boolean Implements ICustomAppRules.InitializePackageFile

		Return True

	End Function

	Public Overridable Function PreFirmwareUploadRules(ByVal fmArgs As DeviceLibrary.IFirmwareManagerEventArgs, ByVal owner As System.Windows.Forms.Form) As Boolean Implements ICustomAppRules.PreFirmwareUploadRules

		Return True

	End Function

	Public Overridable Function FirmwareUploadRules(ByVal fmArgs As DeviceLibrary.IFirmwareManagerEventArgs, ByVal owner As System.Windows.Forms.Form) As Boolean Implements ICustomAppRules.FirmwareUploadRules

		Return True

	End Function

	Public Overridable Function PreConnectionOnlyRules(ByVal owner As System.Windows.Forms.Form) As Boolean Implements ICustomAppRules.PreConnectionOnlyRules

		Dim success As Boolean = True

		' The Request access type skips the settings CC match. Connection-only mode updates
		' only the real-time CC, so the style update also targets RealTimeData.
		success = Me.CheckCCField(ISecurity.AccessType.Request, owner, True, True)

		If success Then success = Me.UpdateStyleNumber(Basler.IXSATRO.IApplication.SettingCollectionEnum.RealTimeData)

		If success Then App.MainView.UpdateTreeViews()

		Return success

	End Function

	Public Overridable Function GenerateUpdatedStyleNumber(ByVal currentStyle As String, ByVal upgradeStyle As String, ByVal deviceVersion As VersionUtils.BaslerVersion, ByVal upgradeFileVersion As VersionUtils.BaslerVersion, ByRef newStyle As String) As Boolean Implements ICustomAppRules.GenerateUpdatedStyleNumber

		Return False

	End Function

	Public Overridable Function ApplicationOptionCheck(ByVal applicationStyle As String, ByVal applicationField As String) As Boolean Implements ICustomAppRules.ApplicationOptionCheck

		' Optional Application Check which gets run when ever Updating UI
		' Returns Option Applicability, the key is disabled if it returns false
		If applicationStyle <> "*" AndAlso applicationField.ToUpper.Contains(String.Format("-{0}", applicationStyle.ToUpper)) Then
			Return False
		Else
			Return True
		End If

	End Function

	Protected Function AccessCustomData(ByVal status As Utilities.WaitView, ByVal accessType As DeviceLibrary.ISecurity.AccessType) As Boolean
		Dim success As Boolean = True
		Dim customDataRules As New CustomDataRules(App, _proto)
		If accessType <> ISecurity.AccessType.Request Then
			Dim customData As List(Of CustomDataRules.CustomDataItem) = GetCustomData()
			If Not customData Is Nothing Then
				Dim sb As New StringBuilder
				' Items are joined as "name;data|name;data", converted to ASCII and compressed
				' before writing. If GetCustomData returns Nothing, as the base does, nothing
				' is written and the result is True.
				For Each item As CustomDataRules.CustomDataItem In customData
					If sb.Length > 0 Then
						sb.Append("|")
					End If
					sb.Append(item.SettingName)
					sb.Append(";")
					sb.Append(item.Data)
				Next
				Dim datastr As String = sb.ToString
				Dim byteArray As Byte() = BinaryUtils.AsciiToByteArray(datastr)
				byteArray = ZipTools.CompressByteArray(byteArray)
				If Not customDataRules.WriteCustomData(status, byteArray) Then
					success = False
				End If
			End If
		Else
			Dim customData As New List(Of CustomDataRules.CustomDataItem)()
			' On Request, the items read back are handed to ProcessCustomData, which does
			' nothing in the base class.
			If customDataRules.ReadCustomData(status, customData) Then
				ProcessCustomData(customData)
			Else
				success = False
			End If
		End If

		Return success
	End Function

	Protected Overridable Function GetCustomData() As List(Of CustomDataRules.CustomDataItem)
		Return Nothing
	End Function

	Protected Overridable Sub ProcessCustomData(ByVal customData As List(Of CustomDataRules.CustomDataItem))

	End Sub

End Class
