Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.IO
Imports System.Xml

Imports Basler.IXSATRO.LogicLibrary.LogicDescriptionList
Imports Basler.Utilities
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.LogicLibrary
Imports Basler.IXSATRO.LogicLibrary.XMLLogicFileRoutines
Imports Basler.DeviceDataLibrary
Imports System.Windows.Forms

''' <summary>
''' Base for device-specific logic rules. Subclasses override the Overridable members to supply the
''' compiler, custom descriptions, timer scaling and library settings.
''' </summary>
Public MustInherit Class BaseLogicRules : Inherits BaseSettingsController : Implements LogicLibrary.IlogicRoutines

#Region " Fields "

	Private _logicSetup As LogicSetup

	Private WithEvents _logicLibraryProxy As LogicLibraryProxy

	Private _tempFileNames As List(Of String)

#End Region ' Fields

#Region " Properties "

	''' <summary>
	''' Gets/Sets the Compiler to be used.
	''' </summary>
	''' <param name="forceCompilerChange">Flag to indicate if value should be forced into LogicSetup.  Tool should call this flag as True on DeviceChange.</param>
	''' <value>Compiler to be used to build logic code.</value>
	''' <returns>Current Compiler being used.</returns>
	Public Property CompilerVersion(Optional ByVal forceCompilerChange As Boolean = False) As LogicLibrary.ILogicCompiler.CompilerVersion
		Get
			Return _logicSetup.CompilerVersion(forceCompilerChange)
		End Get
		Set(ByVal value As LogicLibrary.ILogicCompiler.CompilerVersion)
			_logicSetup.CompilerVersion(forceCompilerChange) = value
		End Set
	End Property


	''' <summary>
	''' Gets the LogicSetup object.
	''' </summary>
	''' <value></value>
	''' <returns>LogicSetup object.</returns>
	Public Property LogicSetup() As LogicSetup
		Get
			Return _logicSetup
		End Get
		Set(ByVal Value As LogicSetup)
			_logicSetup = Value
		End Set
	End Property

	''' <summary>
	''' Gets the LogicLibraryProxy object.
	''' </summary>
	''' <value></value>
	''' <returns>LogicLibraryProxy object.</returns>
	Public ReadOnly Property LogicLibraryProxy() As LogicLibraryProxy
		Get
			Return _logicLibraryProxy
		End Get
	End Property

#End Region ' Properties

#Region " Member Functions "

	''' <summary>
	''' Initializes a logic rules object.
	''' </summary>
	''' <param name="currentApp">Reference to the calling application.</param>
	Public Overridable Sub Initialize(ByVal currentApp As IApplication)
		Me.App = currentApp
		Me.FDApp = currentApp

		' The LogicSetup must exist before LoadLogicDataIntoLogicSetup, which writes device data
		' into it and initializes it with the temp file names.
		Me._logicSetup = New LogicSetup(currentApp.DatabaseStrings, currentApp.DatabaseFileNamenPath, Me)
		Me.LoadLogicDataIntoLogicSetup()

		' Sets up the logic data with the CC value of the first PLC code entry loaded above.
		Me._logicSetup.LogicSetupData.SetupLogicSetupData(Me._logicSetup.PLCCode(0).LogicPLCCodeCCValue)

		' _logicLibraryProxy is declared WithEvents, so this assignment connects SaveLogicData to
		' the proxy's event.
		Me._logicLibraryProxy = New LogicLibraryProxy(Me._logicSetup)

		' Close removes this handler, so the two must stay paired.
		AddHandler Me._logicSetup.UpdateXMLPicFile, AddressOf Me.UpdateXMLPicFile
	End Sub

	''' <summary>
	''' Reset Logic Setup
	''' </summary>
	Public Overridable Sub ReInitialize()
		Dim plcCodeList As List(Of LogicPLCCodeDataItem)

		' Temp files must be deleted before LoadLogicDataFromSettingsFile replaces _tempFileNames.
		' In the other order, the files just listed would be the ones deleted.
		Me.DeleteTempFiles()
		plcCodeList = Me.LoadLogicDataFromSettingsFile()
		Me.UpdateLogicFileNames(plcCodeList)
	End Sub

	''' <summary>
	''' Saves the logic library settings into the settings collection.
	''' </summary>
	''' <param name="settings">Settings collection object.</param>
	Public Sub SaveLogicLibrarySettings(ByVal settings As SettingsCollection) Implements IlogicRoutines.SaveLogicLibrarySettings
		Dim item As SettingsCollection.SettingItem
		' Each item is written under its own name. Descriptions are refreshed afterwards so they
		' show the new values.
		For Each item In settings.SettingItems
			Me.App.Dac.SettingsFileData.Settings.SaveSetting(item.Name, item.Data)
		Next

		Me.UpdateChangableDescriptions()
	End Sub


	Protected Overridable Function UpdateLogicLibraryFile() As Boolean Implements ILogicLibraryUpdater.UpdateLogicLibraryFile
		Return True
	End Function

	''' <summary>Device rules adjust the logic elements (names, availability) after a logic load.</summary>
	Protected Overridable Sub UpdateLogicElements(ByVal logicElements As LogicElementList)
	End Sub

	''' <summary>Device rules adjust the device logic variables after a logic load.</summary>
	Protected Overridable Sub UpdateLogicVariables(ByVal logicVariables As DeviceLogicVariableList)
	End Sub

	''' <summary>The logic library file of the device (each device's rules name it).</summary>
	Protected MustOverride Function GetLogicLibraryFileName() As String Implements IlogicRoutines.GetLogicLibraryFileName

	Private Sub UpdateLogicLibrarySetting(ByVal setting As LogicLibraryUserSetting, _
								   ByVal settingName As String)
		' SettingValue holds the raw setting. For combo boxes the display text is looked up from
		' the setting's key.
		setting.SettingValue = Me.App.Dac.SettingsFileData.Settings.GetSetting(settingName)
		' need to fill in the combo box entries with what is currently set
		If setting.IsComboBoxString Then
			Dim groupNumString As String = Me.App.GetSettingKey(settingName)
			setting.SettingValueDisplay = Me.App.GetComboProgramString(groupNumString, False)
		End If
	End Sub

	''' <summary>
	''' Updates Logic Library Settings with current device values.  
	''' 
	''' NOTE: When setting values are updated then Settings Form usually expects the value of 
	''' SettingValue to be sent.  However, for Combo Boxes the SettingValueDisplay should be sent
	''' after you set the SettingValue to the Program Key.  See example below of how to do this.
	''' 
	''' To set a ComboBoxString setting use following example:
	'''		'SettingValue should be appropriate program key for group
	'''		Dim comboKey = App.GetSettingKey(name)
	'''		setting.SettingValue = comboKey
	'''     'Set the value for the display
	'''		setting.SettingValueDisplay = Me.App.GetComboProgramString(comboKey)
	''' </summary>
	''' <param name="settingsList"></param>
	''' <remarks></remarks>
	Protected Overridable Sub UpdateLogicLibrarySettings(ByVal settingsList As List(Of LogicLibraryUserSetting))
		Dim removeList As New List(Of LogicLibraryUserSetting)
		Dim addList As New List(Of LogicLibraryUserSetting)

		For Each setting As LogicLibraryUserSetting In settingsList
			Dim settingName As String = setting.SettingName

			' A name containing "#" is a per-group template. It is swapped for one copy per
			' setting group, numbered 0 to NUM_SETTING_GROUPS - 1, and every "#" in the name is
			' replaced. For example, "T#NAME" with four groups becomes T0NAME through T3NAME.
			If settingName.Contains("#") Then
				If removeList Is Nothing Then removeList = New List(Of LogicLibraryUserSetting)
				If addList Is Nothing Then addList = New List(Of LogicLibraryUserSetting)
				removeList.Add(setting)

				For i As Integer = 0 To App.NUM_SETTING_GROUPS - 1
					Dim addSettingName As String
					Dim addSetting As LogicLibraryUserSetting

					addSettingName = settingName.Replace("#", i.ToString)
					addSetting = New LogicLibraryUserSetting
					addSetting.SettingName = addSettingName
					addSetting.IsComboBoxString = setting.IsComboBoxString
					UpdateLogicLibrarySetting(addSetting, addSettingName)

					addList.Add(addSetting)
				Next
			Else
				UpdateLogicLibrarySetting(setting, settingName)
			End If
		Next

		' The template entries are removed and the copies appended only after the loop, because a
		' For Each over settingsList cannot change that list. The copies end up at the end of the
		' list, not where the template was.
		If removeList.Count > 0 Then
			For Each item As LogicLibraryUserSetting In removeList
				settingsList.Remove(item)
			Next
		End If
		If addList.Count > 0 Then
			addList.ForEach(AddressOf settingsList.Add)
		End If

	End Sub

	'**************************************************************************************************
	'                                   IlogicRoutines
	'**************************************************************************************************

#Region " IlogicRoutines Implementation "

	Private Sub IlogicRoutines_UpdateLogicLibrarySettings(ByVal settingsList As List(Of LogicLibraryUserSetting)) Implements IlogicRoutines.UpdateLogicLibrarySettings
		Me.UpdateLogicLibrarySettings(settingsList)
	End Sub

	''' <summary>
	''' Gets the path of the directory containing the logic library
	''' files.  The directory is under the folder containing the
	''' IXSATRO executable file.
	''' </summary>
	Public Shared Function GetLogicLibraryFilePath() As String
		GetLogicLibraryFilePath = Path.GetDirectoryName(Application.ExecutablePath)
		' The trailing "\" is added only when missing, because a root directory already ends with
		' one.
		If Right(GetLogicLibraryFilePath, 1) <> "\" Then GetLogicLibraryFilePath &= "\"
		GetLogicLibraryFilePath &= "LogicLibrary\"
	End Function

	''' <summary>
	''' Calls BaseDomain to get the last MRU Path.
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function GetLastMRUPath() As String Implements IlogicRoutines.GetLastMRUPath
		Return Me.App.GetMRUPath(DeviceMRUList.keyTypes.LogicLibraryFiles)
	End Function

	''' <summary>
	''' Calls BaseDomain to Update the Device MRU Usage when a logic file is saved, complied 
	''' and sent to the device or retrieved from the device.
	''' </summary>
	''' <remarks></remarks>
	Public Sub UpdateDeviceMRU(ByVal fileName As String) Implements IlogicRoutines.UpdateDeviceMRU
		Me.App.UpdateMRUPath(DeviceMRUList.keyTypes.LogicLibraryFiles, Path.GetDirectoryName(fileName))
	End Sub

	''' <summary>
	''' Save updated logic data into settings file.
	''' </summary>
	''' <param name="groupNumber">Group number for settings file.</param>
	''' <param name="logicCode">Updated logic PLC code for the device.</param>
	''' <param name="logicPicFile">Updated logic pic file object.</param>
	''' <param name="logicCodeGood">Flag which indicates pass/fail compile results.</param>
	''' <param name="logicPLCCodeCCValue">CC value used for logic task.</param>
	Public Sub SaveLogicData(ByVal groupNumber As Integer, _
							 ByVal logicCode As String, _
							 ByVal logicPicFile As Byte(), _
							 ByVal logicCodeGood As Boolean, _
							 ByVal logicPLCCodeCCValue As Integer, _
							 ByVal errorMessageID As Integer) Handles _logicLibraryProxy.SaveLogicData

		' Any exception is passed on to the caller. If a step throws, the fields after it
		' and the dirty flag are left as they were.
		Try
			With Me.App.Dac.SettingsFileData
				.LogicData(groupNumber).LogicPicFile = logicPicFile
				.LogicData(groupNumber).PLCCode = logicCode
				.LogicData(groupNumber).PLCCodeValid = logicCodeGood
				.LogicData(groupNumber).LogicPLCCodeCCValue = logicPLCCodeCCValue
				.LogicData(groupNumber).ErrorMessageID = errorMessageID

				' Marks the settings as changed so the new logic data is included when the
				' settings file is saved.
				.Settings.DataDirty = True
			End With
		Catch ex As Exception
			Throw
		End Try
	End Sub

#End Region ' IlogicRoutines Implementation

	Public Function UpdateLogic(Optional ByVal saveFile As Boolean = True) As Boolean
		Dim result As Boolean = False
		Dim currentCompilerVersion As ILogicCompiler.CompilerVersion
		Dim xmlVersion As String
		Dim xmlDoc As XmlDocument
		Dim rootNode As XmlNode

		' Reloads file names and PLC code from the settings file before anything is compiled.
		Me.ReInitialize()

		currentCompilerVersion = Me.GetCompilerVersion()

		' The compiler version is forced into LogicSetup only when it differs from the current
		' one.
		If Me._logicSetup.CompilerVersion(False) <> currentCompilerVersion Then
			Me._logicSetup.CompilerVersion(True) = currentCompilerVersion
		End If

		'Update the logic setup items from the setting strings
		Me.UpdateDeviceLogic()

		'parse the xml file and get the xml version property
		xmlDoc = New XmlDocument
		' FileMode.Open throws if the first XML logic file does not exist, and that exception is
		' not caught here.
		Using fStream As New FileStream(Me._logicSetup.XMLLogicFileNames(0), FileMode.Open)
			xmlDoc.Load(fStream)
			rootNode = xmlDoc.DocumentElement
			' "**ERROR**" is passed on as the version when the root element has no Version
			' attribute.
			xmlVersion = GetAttribute_String(rootNode, "Version", "**ERROR**")
		End Using

		' Returns False when the version update fails, the load fails, or the compile reports an
		' error.
		If UpdateXMLPicFile(xmlVersion, Me._logicSetup.XMLLogicFileNames(0)) Then
			Dim compilerError As Boolean = False
			If Me._logicLibraryProxy.LoadFile(Me._logicSetup.XMLLogicFileNames(0), saveFile, compilerError) Then
				If compilerError Then
					result = False
				Else
					' User descriptions are refreshed when a logic view is open or when the file
					' is being saved.
					If Not Me.App.MainView.GetOpenLogicView() Is Nothing OrElse saveFile Then
						Me._logicLibraryProxy.UpdateUserDescriptions()
					End If
					If saveFile Then
						'update logic data
						result = Me._logicLibraryProxy.SaveFile(Nothing, False)
					Else
						result = True
					End If
				End If
			End If
		End If

		Return result
	End Function

	''' <summary>
	''' The default is LogicWorks. Subclasses override this to choose another compiler.
	''' </summary>
	Public Overridable Function GetCompilerVersion() As ILogicCompiler.CompilerVersion
		Return ILogicCompiler.CompilerVersion.LogicWorks
	End Function

	''' <summary>
	''' Checks all setting strings and if the user clicks OK on any SettingForm, these settings are updated and the
	''' setting descriptions for those descriptions are updated.
	''' </summary>
	Private Sub UpdateChangableDescriptions()
		Dim key As String
		Dim description As String
		Dim reference As String

		For Each item As LogicDescriptionItem In Me._logicSetup.LogicDescriptions.DescriptionItems
			Try
				description = "**Data Missing**" ' by default set to missing
				' "#" stands for the current setting group, so "X#" in group 2 reads setting "X2".
				' A key starting with "*" is sent, "*" included, to
				' UpdateCustomChangableDescription.
				key = item.SettingName.Replace("#", Me.App.SettingGroup.ToString)

				If key.StartsWith("*") Then
					description = Me.UpdateCustomChangableDescription(key)
				Else

					If item.IsComboBoxString Then
						reference = Me.App.GetSettingKey(key)
						description = Me.App.GetComboProgramString(reference, False)
					Else
						description = Me.App.Dac.SettingsFileData.Settings.GetSetting(key)
					End If
				End If

				Me._logicSetup.LogicDescriptions.UpdateDescription(item.LogicVariableName, description)

			Catch ex As Exception
				Dim message As String = "**Data Missing**" ' by default set to missing
				Me._logicSetup.LogicDescriptions.UpdateDescription(item.LogicVariableName, message)
			End Try
		Next

	End Sub

	''' <summary>
	''' Override this method to update any changable descriptions that are not listed exactly as their corresponding
	''' setting string.  In other words, a custom requirement & statement both share the same setting, but differ by 
	''' using the first part of the Notes field in the descriptions table (DEVICE_LOGIC_DEFAULT_DESC).  In checking
	''' the setting string change (NotesString field), if there is a match, then descriptions table is checked to see
	''' if that match is also for the Statement (AddReplaceDropChange field is blank or not R, A or D) and if so then
	''' the Statement description is given the custom tool tip.  For all "normal" descriptions then this does not
	''' need to be overridden.
	''' </summary>
	''' <param name="settingName">Corresponds to the Notes field in the descriptions table.</param>
	''' <returns>Returns the custom description.</returns>
	''' <remarks>
	''' Note: In checking for the customized setting name from the description table, only drop requirements need to check
	''' for customized settings names.  Statements will always have it's own setting name and therefore a change in value
	''' routine (ValueChanged) and/or update function (UpdateItem/UpdateSetting) if needed. For most descriptions, cases
	''' below are not needed.
	''' </remarks>
	Protected Overridable Function UpdateCustomChangableDescription(ByVal settingName As String) As String
		' The default for descriptions that no subclass handles.
		Return "*Data Missing*"
	End Function

	''' <summary>
	''' Since Logic filenames are kept in a temporary folder until the data is actually saved,
	'''     all Filenames are recreated when needed.
	''' </summary>
	''' <param name="plcCode">Code used to build LogicSetup file names.</param>
	Public Sub UpdateLogicFileNames(ByVal plcCode As List(Of LogicLibrary.LogicPLCCodeDataItem))
		Me._logicSetup.UpdateLogicFileNames(Me._tempFileNames, plcCode)
	End Sub

	''' <summary>
	''' Deletes XML, PIC and BMP temp files.
	''' </summary>
	Public Sub DeleteTempFiles()
		' Names whose files no longer exist are skipped. _tempFileNames must already be loaded,
		' which Initialize does.
		For i As Integer = 0 To Me._tempFileNames.Count - 1
			If File.Exists(Me._tempFileNames(i)) Then File.Delete(Me._tempFileNames(i))
		Next
	End Sub

	''' <summary>
	''' Loads the logic XML files and logic state view file into the object.
	''' </summary>
	Public Function LoadLogicDataFromSettingsFile() As List(Of LogicPLCCodeDataItem)
		Dim plcCode As New List(Of LogicPLCCodeDataItem)

		'update file names
		Me._tempFileNames = Me.App.Dac.SettingsFileData.LogicData.GetPicFiles
		For i As Integer = 0 To Me.App.Dac.SettingsFileData.LogicData.Count - 1
			Dim newItem As New LogicPLCCodeDataItem
				With newItem
					.PLCCode = Me.App.Dac.SettingsFileData.LogicData(i).PLCCode
					.PLCCodeValid = Me.App.Dac.SettingsFileData.LogicData(i).PLCCodeValid
					.LogicPLCCodeCCValue = Me.App.Dac.SettingsFileData.LogicData(i).LogicPLCCodeCCValue
				End With
				plcCode.Add(newItem)
		Next

		Me.UpdateLogicFileNames(plcCode)

		Return plcCode
	End Function

	Public Sub UpdateDeviceLogic()

		' The CC value is stored first because enabling elements, components and variables below
		' depends on it.
		Me._logicSetup.LogicPLCCodeCCValue = Me.App.LogicPLCCodeCCValue

		'initialize the logicsetup data for the current CC value if possible
		Me._logicSetup.LogicSetupData.SetupLogicSetupData(Me.App.LogicPLCCodeCCValue)

		' GraphDoc can be Nothing. In that case counter and timer data are not refreshed.
		If Me._logicSetup.GraphDoc IsNot Nothing Then
			Me.UpdateCounterTimerData(Me._logicSetup.GraphDoc.BeanCounter.LogicCounterTimerData)
		End If

		Me._logicSetup.LogicComponents.EnableAllElements(Me.App.LogicPLCCodeCCValue)
		Me._logicSetup.LogicElements.EnableAllElements(Me.App.LogicPLCCodeCCValue)
		Me.UpdateLogicElements(Me._logicSetup.LogicElements)

		Me._logicSetup.DeviceLogicVariableList.EnableAllLogicVariables(Me.App.LogicPLCCodeCCValue)
		Me.UpdateLogicVariables(Me._logicSetup.DeviceLogicVariableList)

		' Descriptions are refreshed last, after elements and variables are updated.
		Me.UpdateChangableDescriptions()
	End Sub

	''' <summary>
	''' Brings a logic diagram file of an older version up to the current one; device rules that
	''' changed their logic format override it. True when the file is usable.
	''' </summary>
	Protected Overridable Overloads Function UpdateXMLPicFile(ByVal currentVersion As String, ByVal fileName As String) As Boolean
		Return True
	End Function

	Protected Overloads Sub UpdateXMLPicFile(ByVal sender As Object, ByVal e As UpdateXMLPicFileEventArgs)
		' Reports the result of the version update back to LogicSetup through e.Success.
		e.Success = UpdateXMLPicFile(e.CurrentVersion, e.FileName)
	End Sub

	''' <summary>
	''' Pick up the time current time by sub-type of the device.
	''' </summary>
	''' <param name="settingName">Setting name associated with the timer</param>
	''' <returns>Factor used to scale time (i.e. 3000->15 minute delay).</returns>
	Protected Overridable Function LogicTimerSecondsScaleFactor(ByVal settingName As String) As Integer
		' The default of 1 treats the stored value as seconds.
		Return 1
	End Function

	''' <summary>
	''' Updates user names and delay times from logic counter timer data.
	''' </summary>
	''' <param name="data"></param>
	Public Sub UpdateCounterTimerData(ByVal data As LogicCounterTimerData)
		Dim i As Integer

		With data
			'update the observation counts
			For i = 0 To .Counters.Count - 1
				Dim item As LogicCounterTimerData.LogicCounterDataItem = .Counters(i)
				Try
					item.UserName = Me.App.Dac.SettingsFileData.Settings.GetSetting(item.UserNameSettingName)
				Catch ex As Exception
					' A missing or unreadable name shows as "*Data Missing*". If CountLevel cannot
					' be read, it keeps its previous value.
					item.UserName = "*Data Missing*"
				End Try

				Try
					item.CountLevel = CType(Me.App.Dac.SettingsFileData.Settings.GetNumericSetting(item.CountLevelSettingName, "*EMPTY*"), Integer)
				Catch ex As Exception
				End Try
			Next

			'update the timer delay times
			For i = 0 To .Timers.Count - 1
				Dim item As LogicCounterTimerData.LogicTimerDataItem = .Timers(i)
				Try
					item.UserName = Me.App.Dac.SettingsFileData.Settings.GetSetting(item.UserNameSettingName)
				Catch ex As Exception
					item.UserName = "*Data Missing*"
				End Try

				' If any read throws, the remaining level fields for this timer keep their
				' previous values.
				Try
					Dim timerScaleFactor As Integer
					'update the timer pickup seconds value
					If Me.App.Dac.SettingsFileData.Settings.ContainsKey(item.TimerLevelSettingName) Then
						timerScaleFactor = Me.LogicTimerSecondsScaleFactor(item.TimerLevelSettingName)
						' The division is done in Single, so a scale factor of 10 turns a stored
						' 125 into 12.5. A factor of 0 gives Infinity rather than an exception.
						item.TimerLevel = CType(Me.App.Dac.SettingsFileData.Settings.GetNumericSetting(item.TimerLevelSettingName, "*EMPTY*"), Single) / timerScaleFactor
					Else
						' A timer whose setting key is absent gets a level of 0.
						item.TimerLevel = 0
					End If
					'update the timer pickup hour value
					If Me.App.Dac.SettingsFileData.Settings.ContainsKey(item.TimerLevelSettingName2) Then
						item.TimerLevelHours = CType(Me.App.Dac.SettingsFileData.Settings.GetNumericSetting(item.TimerLevelSettingName2, "*EMPTY*"), Integer)
					Else
						item.TimerLevelHours = 0
					End If
					'update the timer pickup minutes value
					If Me.App.Dac.SettingsFileData.Settings.ContainsKey(item.TimerLevelSettingName3) Then
						item.TimerLevelMinutes = CType(Me.App.Dac.SettingsFileData.Settings.GetNumericSetting(item.TimerLevelSettingName3, "*EMPTY*"), Integer)
					Else
						item.TimerLevelMinutes = 0
					End If
				Catch ex As Exception
				End Try
			Next
		End With
	End Sub

	'**************************************************************************************************
	'**************************************************************************************************
	'**************************************************************************************************

#Region " Private Functions "
	Private Sub LoadLogicDataIntoLogicSetup()
		Dim plcCode As List(Of LogicLibrary.LogicPLCCodeDataItem)

		plcCode = Me.LoadLogicDataFromSettingsFile()

		With Me.App.ProgramData
			Me._logicSetup.DeviceName = .DeviceName
			Me._logicSetup.DeviceType = .DeviceType
			Me._logicSetup.LogicXMLFileVersion = .LogicXmlFileVersion
			Me._logicSetup.LogicPLCCodeVersion = .LogicPlcCodeVersion
			Me._logicSetup.LogicLibraryFileVersion = .LogicLibraryFileVersion
			Me._logicSetup.ViewLogicLibraryEnabled = .ViewLogicLibraryEnabled
		End With

		' Set without forcing, and before Initialize, which uses the temp file names filled in by
		' LoadLogicDataFromSettingsFile above.
		Me._logicSetup.CompilerVersion(False) = Me.GetCompilerVersion()
		Me._logicSetup.Initialize(Me._tempFileNames, plcCode)

	End Sub

#End Region ' Private Functions
#End Region ' Member Functions


	Public Sub Close()
		Me.DeleteTempFiles()
		' Removes the handler added in Initialize, so Close requires Initialize to have run.
		RemoveHandler Me._logicSetup.UpdateXMLPicFile, AddressOf UpdateXMLPicFile
	End Sub

#Region " LogicLibraryProxy Event handlers "

#End Region ' LogicLibraryProxy Event handlers

End Class
