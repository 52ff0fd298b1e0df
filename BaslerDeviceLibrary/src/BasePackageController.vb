' Lets a user open a compressed device package, inspect its files and upload the chosen ones to a
' connected device. BasePackageController works in one of two modes: Firmware packages hold
' firmware and language files, and StyleUpgrade packages hold style upgrade entries. OpenPackage
' first gunzips and untars the package into a temporary folder. It then parses the manifest into
' PackageFile or UpgradePackageFile records and fills the view's checked list. UploadFiles walks
' the checked items in list order and sends each one through a FirmwareManager or
' StyleUpgradeManager that shares the FMArgs object. Each manager is hooked to this controller's
' logging, key-setup and login handlers only for the duration of one upload, and FMArgs is
' reinitialised before each file and destroyed after it.
Imports System.IO
Imports Basler.DeviceDataLibrary
Imports Basler.Utilities
Imports ICSharpCode.SharpZipLib.Tar
Imports ICSharpCode.SharpZipLib.GZip
Imports System.Xml
Imports Basler.Communications
Imports System.Windows.Forms

''' <summary>
''' Abstract base for package-upload controllers. Derived classes can override the view handlers and
''' the InitUpload and FinalizeUpload hooks, and they reach the shared state through the protected
''' properties.
''' </summary>
Public MustInherit Class BasePackageController
	Implements IEventHandler, IEventExecutor

#Region " Declarations"

#Region " Constants"

	''' <summary>
	''' Passed together with SECURITY_IV to a Rijndael CryptographyUtils instance, which decrypts
	''' the new style number and the serial numbers of style upgrade entries for display.
	''' </summary>
	Private Const SECURITY_KEY As String = "<security-key>" 'The key used to decrypt values in the upgrade package files.
	Private Const SECURITY_IV As String = "<security-iv>" 'The initialization vector used to decrypt values in the upgrade package files.

	''' <summary>
	''' Extension offered by the open dialog in Firmware mode.
	''' </summary>
	Public Const PACKAGE_FILE_EXT As String = ".bef"
	''' <summary>
	''' Extension offered by the open dialog in StyleUpgrade mode.
	''' </summary>
	Public Const UPGRADEPACKAGE_FILE_EXT As String = ".beu"
	''' <summary>
	''' Extracted files go to &lt;temp path&gt;\&lt;appName&gt;\DevicePackage, and
	''' DeleteExtractedPackageFiles removes this folder and its parent.
	''' </summary>
	Public Const TEMP_PACKAGE_SUBDIR As String = "DevicePackage"
	''' <summary>
	''' AddPackageFiles looks for an extracted file with exactly this name (case-sensitive) and
	''' parses only the first one it finds.
	''' </summary>
	Public Const MANIFEST_FILENAME As String = "metadata.xml"

	Public Const CONTROL_DATA_SIZE As Integer = 5

	''' <summary>
	''' Appended to each label in the details table and tree, so "Type" is shown as "Type:".
	''' </summary>
	Private Const _FILE_DETAILS_COL1_SUFFIX As String = ":"
	Private Const _FILE_DETAILS_NAME_SUFFIX As String = ":"

#End Region

#Region " Enums"

	''' <summary>
	''' Values are parsed from a manifest "type" element by Enum.Parse, so the element text must
	''' spell one of these names exactly.
	''' </summary>
	Public Enum PackageFileTypes
		Unknown
		Metadata
		Firmware
		Language
		FirmwareCombined
		StyleUpgrade
	End Enum

	''' <summary>
	''' Chooses which file extension is offered, which list (_packageFiles or _upgradePackageFiles)
	''' is used, and whether uploads go through FirmwareManager or StyleUpgradeManager.
	''' </summary>
	Public Enum PackageModes
		[Firmware]
		[StyleUpgrade]
	End Enum

	''' <summary>
	''' Set by FMArgs.AppRules after a language compatibility check. UploadAsCustom sends the file
	''' through SendLanguageModuleAsCustom, and any other value takes the normal path that first
	''' sets up the upload keys.
	''' </summary>
	Public Enum LanguageUploadMethods
		[Normal]
		[UploadAsCustom]
	End Enum

	''' <summary>
	''' Passed with the device's program CC to FMArgs.GetKey to find the device keys used for the
	''' file, the pre-upload version, the post-upload status and the reboot.
	''' </summary>
	Public Enum KeyTypes
		UploadFile
		PreUploadVersion
		PostUploadStatus
		PostUploadReboot
	End Enum

#End Region

#Region " Structures"

	''' <summary>
	''' Filled from the manifest's &lt;metadata&gt; element. OpenPackage compares Product with
	''' FMArgs.DeviceName and Version.ProgramCC with FMArgs.PackageFileCCVersion before it lists any
	''' files.
	''' </summary>
	Public Structure PackageMetadata
		Dim Product As String
		Dim Contents As String
		Dim Version As VersionUtils.BaslerVersion
		Dim BuildDate As String
		Dim PartNumber As String
		Dim Comments As String
		Dim PackageType As String
	End Structure

	Public Structure PackageFile
		Dim Name As String
		Dim Text As String
		Dim TextID As Integer
		Dim NameAndPath As String
		Dim FileType As PackageFileTypes
		Dim ID As String
		Dim Version As VersionUtils.BaslerVersion
		Dim BuildDate As String
		Dim PartNumber As String
		Dim BootVersion As VersionUtils.BaslerVersion
		Dim Comments As String
		Dim Language As String
		Dim FirmwareType As IDeviceData.ProductTypes
		Dim HasSubFiles As Boolean
		Dim SubFiles As ArrayList
		Dim IsMaster As Boolean
		Dim ParentText As String
	End Structure

	''' <summary>
	''' One &lt;upgradefile&gt; entry. NewStyleNumber and each SerialNumbers item are kept encrypted
	''' as read and are decrypted only when the details tree is built.
	''' </summary>
	Public Structure UpgradePackageFile
		Dim Name As String
		Dim Text As String
		Dim TextID As Integer
		Dim NameAndPath As String
		Dim FileType As PackageFileTypes
		Dim ID As String
		Dim NewStyleNumber As String
		Dim Version As VersionUtils.BaslerVersion
		Dim BuildDate As String
		Dim PartNumber As String
		Dim Comments As String
		Dim SerialNumbers As List(Of String)
	End Structure

#End Region

#Region " Variables"

	Private _packageMode As PackageModes
	''' <summary>
	''' Recomputed from the temp path and _appName both on extraction and on deletion.
	''' </summary>
	Private _tempPath As String = String.Empty
	''' <summary>
	''' Full paths of every file written by the last extraction. It stays Nothing until the first
	''' extraction, and DeleteExtractedPackageFiles treats Nothing as nothing to delete.
	''' </summary>
	Private _tempFiles As List(Of String)
	Private _appName As String = String.Empty
	Private _firmwareWasUploaded As Boolean
	''' <summary>
	''' Cleared while code changes check states itself, so ItemCheckChanged ignores the ItemCheck
	''' events raised by SetItemChecked and does not re-enter.
	''' </summary>
	Private _allowItemCheckChanged As Boolean = True
	''' <summary>
	''' Reset at the start of each upload run and updated after each file. It is passed to
	''' FirmwareManager.SendFirmware, and when it is True, SetDeviceDirectory keeps the current
	''' device instead of prompting again.
	''' </summary>
	Private _lastFileUploadedSuccessfully As Boolean
	''' <summary>
	''' Starting folder of the open-package dialog.
	''' </summary>
	Private _initialDirectory As String
	''' <summary>
	''' When True, versions are shown with ToStringWithCC instead of ToString in the details views.
	''' </summary>
	Protected _inTestMode As Boolean

#End Region

#Region " Objects"

	''' <summary>
	''' Declared WithEvents so the Handles clauses on the view handlers below bind to whichever view
	''' Initialize creates.
	''' </summary>
	Private WithEvents _view As DevicePackageView
	Private _packageFiles As New List(Of PackageFile)
	Private _upgradePackageFiles As New List(Of UpgradePackageFile)
	Private _metaData As PackageMetadata
	''' <summary>
	''' Shared by every upload step and by the managers created for each file. It carries the
	''' selected device, the credentials, the key names and the per-file state.
	''' </summary>
	Private _FMArgs As IFirmwareManagerEventArgs

#End Region

#End Region

#Region " Events"

#Region "IEventHandler"

	Public Event AddEventToEventsList As IEventExecutor.AddEventToEventsListEventHandler Implements IEventExecutor.AddEventToEventsList
	Public Event AddEventToLog As IEventExecutor.AddEventToLogEventHandler Implements IEventExecutor.AddEventToLog
	Public Event AddExceptionToLog As IEventExecutor.AddExceptionToLogEventHandler Implements IEventExecutor.AddExceptionToLog

	''' <summary>
	''' Forwards events from the managers to this controller's own events, so listeners subscribe
	''' only to the controller.
	''' </summary>
	Private Sub AddEventToEventsList_Handler(ByVal message As String) Implements IEventHandler.AddEventForTesting
		RaiseEvent AddEventToEventsList(message)
	End Sub

	Private Sub AddEventToLog_Handler(ByVal message As String) Implements IEventHandler.AddEventToEventLog
		RaiseEvent AddEventToLog(message)
	End Sub

	Private Sub AddExceptionToLog_Handler(ByVal ex As Exception, Optional ByVal addStackTrace As Boolean = False) Implements IEventHandler.AddExceptionToEventLog
		RaiseEvent AddExceptionToLog(ex, addStackTrace)
	End Sub

#End Region

#End Region

#Region " Properties"

	'_view
	Protected ReadOnly Property View() As DevicePackageView
		Get
			Return _view
		End Get
	End Property

	'_packageFiles
	Protected ReadOnly Property PackageFiles() As List(Of PackageFile)
		Get
			Return _packageFiles
		End Get
	End Property

	'_upgradePackageFiles
	Protected ReadOnly Property UpgradePackageFiles() As List(Of UpgradePackageFile)
		Get
			Return _upgradePackageFiles
		End Get
	End Property

	'_metaData
	Protected ReadOnly Property MetaData() As PackageMetadata
		Get
			Return _metaData
		End Get
	End Property

	'_FMArgs
	Protected Property FMArgs() As IFirmwareManagerEventArgs
		Get
			Return _FMArgs
		End Get
		Set(ByVal value As IFirmwareManagerEventArgs)
			_FMArgs = value
		End Set
	End Property

#End Region

#Region " Methods"

#Region " Shared"

	'GetPackageFileType
	Public Shared Function GetPackageFileType(ByVal enumName As String) As PackageFileTypes
		' Enum.Parse is case-sensitive here and throws for text that is not a PackageFileTypes
		' name.
		Return CType([Enum].Parse(GetType(PackageFileTypes), enumName), PackageFileTypes)
	End Function

	'GetPackageFileTypeString
	Public Function GetPackageFileTypeString(ByVal fileType As PackageFileTypes) As String
		' Gives the display name for a file type. It is used for detail labels, for status lines
		' such as "Firmware Success", and for the {0} placeholder in version messages.
		Select Case fileType
			Case PackageFileTypes.Firmware
				Return "Firmware"
			Case PackageFileTypes.FirmwareCombined
				Return "Firmware (Combined)"
			Case PackageFileTypes.Language
				Return "Language"
			Case PackageFileTypes.Metadata
				Return "Metadata"
			Case PackageFileTypes.StyleUpgrade
				Return "Style Upgrade"
			Case Else
				Return "Unknown"
		End Select
	End Function

#End Region

#Region " Public"

	'New
	Public Sub New(ByVal fmArgs As IFirmwareManagerEventArgs, ByVal mode As PackageModes)
		' Stores the arguments and the mode only. The view is not created until Initialize runs,
		' so Initialize must be called before ShowView.
		Me.FMArgs = fmArgs
		_packageMode = mode
	End Sub

	'Initialize
	Public Overridable Sub Initialize(ByVal appName As String, Optional ByVal viewTitle As String = "*EMPTY*", Optional ByVal initialDirectory As String = "")
		_appName = appName
		_initialDirectory = initialDirectory

		' "*EMPTY*" marks that no title was passed, and in that case the title is chosen by mode.
		If viewTitle = "*EMPTY*" Then
			If _packageMode = PackageModes.StyleUpgrade Then
				viewTitle = MLString.ml_string(795, "Basler Electric Device Style Upgrade")
			Else
				viewTitle = MLString.ml_string(132, "Basler Electric Device Package Uploader")
			End If
		End If

		' Creates a fresh view, which rebinds the WithEvents handlers to it.
		_view = New DevicePackageView(_packageMode)
		_view.Text = viewTitle
	End Sub

	'ShowView
	Public Overridable Sub ShowView()

		' Modal, so the call does not return until the user closes the package window.
		_view.ShowDialog()
	End Sub

	'Destroy
	Public Overridable Sub Destroy()
		' Removes the extracted temporary files and releases FMArgs, so the controller cannot
		' upload after this call.
		DeleteExtractedPackageFiles()
		FMArgs = Nothing
	End Sub

#End Region

#Region " Protected"

	'InitFirmwareEventArgs
	Protected Overridable Function InitFirmwareEventArgs(ByVal [file] As PackageFile, Optional ByVal isPreVersionCheck As Boolean = True) As Boolean
		' Prepares FMArgs for a firmware or language file, using the current metadata and keeping
		' the selected device and credentials. The "*EMPTY*" strings and the False flags are
		' passed as fixed values. HandlePackageUpload destroys FMArgs after every file, so each
		' file starts from a fresh initialisation.
		Dim status As Boolean

		status = FMArgs.Initialize(_metaData, [file], FMArgs.SelectedDevice, FMArgs.UserName, FMArgs.Password, _
									"*EMPTY*", "*EMPTY*", "*EMPTY*", False, False, isPreVersionCheck)

		Return status
	End Function
	Protected Overridable Function InitFirmwareEventArgs(ByVal [file] As UpgradePackageFile, Optional ByVal isPreVersionCheck As Boolean = True) As Boolean
		Dim status As Boolean = True

		' The upgrade overload destroys FMArgs itself before reinitialising it. If Destroy reports
		' failure, Initialize is skipped and False is returned.
		status = FMArgs.Destroy()
		If status Then
			status = FMArgs.Initialize(_metaData, [file], FMArgs.SelectedDevice, FMArgs.UserName, FMArgs.Password, _
										"*EMPTY*", "*EMPTY*", "*EMPTY*", False, False, isPreVersionCheck)
		End If

		Return status
	End Function

	'InitUpload
	Protected Overridable Function InitUpload() As Boolean
		' Hook run after the user confirms a firmware upload and before any file is sent.
		' Returning False cancels the run with an "Upload Canceled" line.
		Dim status As Boolean = True

		Return status
	End Function

	'FinalizeUpload
	Protected Overridable Function FinalizeUpload() As Boolean
		' Hook run only when every checked file was processed without a failure stopping the run.
		Dim status As Boolean = True

		Return status
	End Function

	''' <summary>
	''' Sets up FMArgs for one file. It reads the device application version (and the boot version,
	''' if required), derives the CC-specific key names from the program CC, and optionally checks
	''' the package file's version against the device. It is attached as the SetFMArgsKeys handler
	''' of FirmwareManager and is also called directly before a normal language upload. On return,
	''' success and status report the outcome, and any exception is logged as InternalError.
	''' </summary>
	Protected Overridable Sub SetFMArgsKeys(ByVal fmArgs As IFirmwareManagerEventArgs, _
											ByRef status As IStatusView.StatusMessages, _
											ByRef success As Boolean, _
											Optional ByVal owner As Form = Nothing)
		'Receives an instance of an IFirmwareManagerEventArgs object and sets the data in it to values obtained
		'from the device.

		Dim controlData() As String
		Dim appKey As String
		Dim appVer As String
		Dim preVers As VersionUtils.BaslerVersion
		Dim ccStr As String

		Dim bootVer As String
		Dim fileBootVer As VersionUtils.BaslerVersion
		Dim bootVers As VersionUtils.BaslerVersion

		success = True
		Try

			appKey = fmArgs.Keys.AppVersionInfo
			appVer = String.Empty
			preVers = Nothing

			'Get the devices program (application) version
			'NOTE: The default flow of control consists of taking some action if the "if" condition is true.
			'					Placing a "not" in front of the condition, as shown here, serves to test for and
			'					resolve the default error conditions so that the default flow can be followed
			'					without complexity or complication.
			If Not fmArgs.ConnectMethods.RequestReadKey(appKey, _
														appVer, _
														fmArgs.GetDataType(appKey), 5000) Then

				success = False
				' A failed read of the version key stops setup here, before any key names are
				' changed.
				status = IStatusView.StatusMessages.CommFail
				Exit Sub
			End If

			If appVer <> String.Empty Then
				preVers = New VersionUtils.BaslerVersion(appVer)
			Else
				success = False
				status = IStatusView.StatusMessages.InvalidVersionFail
				Exit Sub
			End If

			bootVer = String.Empty
			bootVers = Nothing
			fileBootVer = Nothing

			' The boot version is read only when FMArgs asks for the boot CC check. Otherwise
			' bootVers stays Nothing and is never used.
			If fmArgs.CheckBootCCOnFirmwareUpload Then
				If Not fmArgs.ConnectMethods.RequestReadKey(fmArgs.Keys.BootVersionInfo, _
															bootVer, _
															fmArgs.GetDataType(fmArgs.Keys.BootVersionInfo), 5000) Then

					success = False
					status = IStatusView.StatusMessages.CommFail
					Exit Sub
				End If
				If bootVer <> String.Empty Then
					bootVers = New VersionUtils.BaslerVersion(bootVer)
				Else
					success = False
					status = IStatusView.StatusMessages.InvalidVersionFail
					Exit Sub
				End If
			End If

			' A file without a boot_version element is treated as boot version "1.00.00.00.01" for
			' the compatibility check below.
			If fmArgs.File.BootVersion IsNot Nothing Then
				fileBootVer = fmArgs.File.BootVersion
			Else
				fileBootVer = New VersionUtils.BaslerVersion("1.00.00.00.01")
			End If

			' The device's program CC selects every key name below. For example, a device with CC
			' 3 yields the upload, pre-version, reboot and status keys that GetKey maps to "3".
			ccStr = CStr(preVers.ProgramCC)
			' GetControlSpecificData returns the control fields for this CC.
			controlData = fmArgs.GetControlSpecificData(ccStr)
			With fmArgs
				.FileKey = fmArgs.GetKey(BasePackageController.KeyTypes.UploadFile, ccStr)
				.PreVersionKey = fmArgs.GetKey(BasePackageController.KeyTypes.PreUploadVersion, ccStr)
				.PostRebootKey = fmArgs.GetKey(BasePackageController.KeyTypes.PostUploadReboot, ccStr)
				.PostStatusKey = fmArgs.GetKey(BasePackageController.KeyTypes.PostUploadStatus, ccStr)

				' The reboot and status flags are taken only when at least five control fields
				' exist. Fields 1 and 2 must convert with CBool, and if they are shorter the flags
				' keep their earlier values.
				If controlData.Length >= 5 Then
					.IsPostReboot = CBool(controlData(1))
					.IsPostStatus = CBool(controlData(2))
				End If

				' Set by InitFirmwareEventArgs. In a combined firmware package, only the first
				' sub-file is checked.
				If .IsPreVersionCheck Then

					Select Case .File.FileType
						Case PackageFileTypes.Firmware
							If fmArgs.CheckBootCCOnFirmwareUpload Then
								' Refuses firmware whose boot CC is lower than the device's boot
								' CC. For example, a file boot CC of 1 against a device boot CC of
								' 2 shows an error box and ends with FirmwareIncompatibleFail.
								If fileBootVer.ProgramCC < bootVers.ProgramCC Then
									Dim msg As String = MLString.ml_string(774, "The firmware you are trying to upload is older than the firmware in the device and is no longer compatible. Firmware upload will be cancelled.")

									CustomMessageBoxController.ShowMessage(owner, msg, "", MLString.ml_string(775, "Firmware Compatibility Error"), _
											MessageBoxButtons.OK, MessageBoxIcon.Error, False)

									status = IStatusView.StatusMessages.FirmwareIncompatibleFail
									success = False

									Exit Sub
								End If
							End If

							' With no pre-version key for this CC, the device version cannot be
							' compared, so the upload is marked as an internal error.
							If .PreVersionKey = String.Empty Then
								status = IStatusView.StatusMessages.InternalError
								success = False
							Else
								success = CompareFileVersionWithDevice(.File, preVers, status, .PreVersionKey, owner)
							End If
						Case PackageFileTypes.Language
							' Language files are compared against the device's language version
							' key instead of a CC-specific key.
							success = CompareFileVersionWithDevice(.File, preVers, status, Me.FMArgs.Keys.LanguageVer, owner)
					End Select
				End If
			End With

		Catch ex As Exception
			RaiseEvent AddExceptionToLog(ex, True)
			status = IStatusView.StatusMessages.InternalError
			success = False
		End Try

	End Sub

	''' <summary>
	''' Sends one firmware file. The steps are: initialise FMArgs, choose or confirm the device,
	''' hook the manager's events, and call SendFirmware. status ends as the manager's status, or as
	''' InternalError / FirmwareIncompatibleFail when a step before the send fails. Pass
	''' isPreVersionCheck False to skip the version prompt, as done for later sub-files of a
	''' combined package.
	''' </summary>
	Protected Overridable Function UploadFirmware(ByVal file As PackageFile, ByRef status As IStatusView.StatusMessages, Optional ByVal isPreVersionCheck As Boolean = True) As Boolean
		Dim firmMngr As FirmwareManager
		Dim firmUploaded As Boolean = True

		If Not InitFirmwareEventArgs(file, isPreVersionCheck) Then
			status = IStatusView.StatusMessages.InternalError
			Return False
		End If

		' The manager is created before the Try, so the Finally block can always unhook and
		' destroy it.
		firmMngr = New FirmwareManager(FMArgs)
		Try

			' A False result means no device is available or chosen, and this is reported as
			' FirmwareIncompatibleFail.
			firmUploaded = SetDeviceDirectory()
			If firmUploaded Then
				InitEventHandlers(firmMngr)

				firmUploaded = firmMngr.SendFirmware(file.FirmwareType, _lastFileUploadedSuccessfully, _view)
				status = firmMngr.Status

				If firmUploaded Then
					_firmwareWasUploaded = True
				Else
					' The device selection is cleared after a failed send.
					FMArgs.SelectedDevice = Nothing
				End If
			Else
				status = IStatusView.StatusMessages.FirmwareIncompatibleFail
				Return False
			End If
		Catch ex As Exception
			RaiseEvent AddExceptionToLog(ex, True)
			firmUploaded = False
		Finally
			' Runs on every path, including the early Return inside the Try, so no handler stays
			' attached to a destroyed manager.
			RemoveEventHandlers(firmMngr)
			firmMngr.Destroy()
			firmMngr = Nothing
		End Try

		Return firmUploaded
	End Function

	'UploadLanguage
	Protected Overridable Function UploadLanguage(ByVal file As PackageFile, ByRef status As IStatusView.StatusMessages, ByRef uploadMethod As LanguageUploadMethods) As Boolean
		Dim firmMngr As FirmwareManager
		Dim langUploaded As Boolean = True

		If Not InitFirmwareEventArgs(file) Then
			status = IStatusView.StatusMessages.InternalError
			Return False
		End If

		firmMngr = New FirmwareManager(FMArgs)

		' When no device is chosen, the method returns False with FirmwareIncompatibleFail. The
		' manager on this path is neither hooked nor destroyed.
		langUploaded = SetDeviceDirectory()
		If langUploaded Then
			InitEventHandlers(firmMngr)

			' A failed connection clears the device selection. Login and sending are then skipped,
			' but the Finally block below still disconnects and tears down the manager.
			If Not firmMngr.ConnectAndSetConnector(True) Then
				status = IStatusView.StatusMessages.CommFail
				langUploaded = False

				FMArgs.SelectedDevice = Nothing
			End If

			Try
				If langUploaded Then
					If Not Login(status, _view) Then
						langUploaded = False
					End If
				End If

			Catch ex As Exception
				RaiseEvent AddExceptionToLog(ex, True)
				langUploaded = False
			End Try

			Try
				If langUploaded Then

					' The compatibility check also sets uploadMethod, and on failure it sets the
					' status to CommFail or LanguageCCMismatch.
					If CheckLangFileCompatibility(file, firmMngr, status, uploadMethod) Then
						Select Case uploadMethod

							Case LanguageUploadMethods.UploadAsCustom

								langUploaded = firmMngr.SendLanguageModuleAsCustom(file, _view)
								status = firmMngr.Status

							Case Else

								' The normal path needs the CC-specific keys and the version
								' prompt from SetFMArgsKeys before sending. If that step fails or
								' is declined, its status is kept and nothing is sent.
								SetFMArgsKeys(FMArgs, status, langUploaded, _view)

								If langUploaded Then
									langUploaded = firmMngr.SendLanguageModule(_view, "", Nothing)
									status = firmMngr.Status
								End If

						End Select
					Else
						langUploaded = False
					End If

				End If

			Catch ex As Exception
				RaiseEvent AddExceptionToLog(ex, True)
				status = IStatusView.StatusMessages.InternalError
				langUploaded = False
			Finally
				firmMngr.Disconnect(True, True, Nothing)

				RemoveEventHandlers(firmMngr)
				firmMngr.Destroy()
				firmMngr = Nothing
			End Try

			Return langUploaded
		Else
			status = IStatusView.StatusMessages.FirmwareIncompatibleFail
		End If

		Return False
	End Function

	'InitFileList
	Protected Overridable Sub InitFileList(ByVal lstBox As CheckedListBox) Handles _view.InitFileList
		' Called by the view to reset the file list before a package is loaded.
		With lstBox
			.BeginUpdate()

			.Items.Clear()
			.SelectionMode = SelectionMode.One
			.MultiColumn = True

			.EndUpdate()
		End With
	End Sub

	'InitStatusList
	Protected Overridable Sub InitStatusList(ByVal lstBox As ListBox) Handles _view.InitStatusList
		With lstBox
			.BeginUpdate()

			.Items.Clear()
			.SelectionMode = SelectionMode.One
			.MultiColumn = False

			.EndUpdate()
		End With
	End Sub

	'OpenPackageClick
	Protected Overridable Sub OpenPackage() Handles _view.OpenPackage
		' Lets the user pick a package file. The steps are: clear the view, delete the previous
		' extraction, extract and parse the new package, and refuse it if the product name differs
		' from FMArgs.DeviceName or if its CC is newer than FMArgs.PackageFileCCVersion. Only an
		' accepted package fills the list and enables the Upload button. A cancelled dialog
		' returns an empty name, which fails File.Exists and leaves the view unchanged.
		Dim packageName As String

		packageName = GetPackageNameAndPath()

		If File.Exists(packageName) Then
			CType(_view.uiFileName, TextBox).Text = packageName
			_view.uiPackageFiles.Items.Clear()
			_view.uiFileDetails.Nodes.Clear()
			' Upload stays disabled until the package passes every check below.
			CType(_view.uiUploadButton, Control).Enabled = False
			_view.Refresh()

			' Removes the files of the previously opened package before the new one is written to
			' the same folder.
			DeleteExtractedPackageFiles()

			If ExtractPackageToTempDirectory(packageName) Then
				If AddPackageFiles() Then
					If _metaData.Product <> FMArgs.DeviceName Then
						Dim specific As String = String.Format("The '{0}' package is not compatible with the '{1}' plug-in.", _metaData.Product, FMArgs.DeviceName)
						Dim simple As String = String.Format(MLString.ml_string(773, "The '{0}' package is not compatible with the '{1}' plug-in."), _metaData.Product, FMArgs.DeviceName)
						Dim title As String = String.Format(MLString.ml_string(729, "Package Not Compatible With '{0}'"), FMArgs.DeviceName)

						CustomMessageBoxController.ShowMessage(_view, simple, "", title, _
											MessageBoxButtons.OK, MessageBoxIcon.Exclamation, False)

						RaiseEvent AddEventToLog(specific)
					ElseIf _metaData.Version.ProgramCC > FMArgs.PackageFileCCVersion Then

						Dim specific As String = String.Format("The package file '{0}' indicates there is a new version of {1} required to open it.  Please contact Basler Electric (www.basler.example) for the new version of {1}.", packageName, "IXSATROPlus")
						Dim msg As String = String.Format(MLString.ml_string(777, "The package file '{0}' indicates there is a new version of {1} required to open it.  Please contact Basler Electric (www.basler.example) for the new version of {1}."), Path.GetFileName(packageName), "IXSATROPlus")
						Dim title As String = String.Format(MLString.ml_string(776, "New {0} Available"), "IXSATROPlus")

						CustomMessageBoxController.ShowMessage(_view, msg, "", title, _
											MessageBoxButtons.OK, MessageBoxIcon.Exclamation, False)

						RaiseEvent AddEventToLog(specific)
					Else
						UpdateFileListFromPackageFiles(_view.uiPackageFiles)
						CType(_view.uiUploadButton, Control).Enabled = True
					End If
				Else
					RaiseEvent AddEventToEventsList("OpenPackage: ERROR - Adding Package Files!")
				End If
			Else
				MessageBox.Show(MLString.ml_string(151, "Failed to extract files from device package!"), _
					MLString.ml_string(152, "Device Package Open Failed!"), _
					MessageBoxButtons.OK, MessageBoxIcon.Warning)
				CType(_view.uiUploadButton, Control).Enabled = False
				_view.uiPackageFiles.Items.Clear()
			End If
		End If
	End Sub

	'UpdatePackageMRUList
	Protected Overridable Sub UpdatePackageMRUList(ByVal fileName As String)
		'Nothing to do at this level
	End Sub

	'UpdateFileListFromPackageFiles
	Protected Overridable Sub UpdateFileListFromPackageFiles(ByVal lstBox As CheckedListBox)
		' Rebuilds the checked list from the parsed records, skipping Metadata entries and showing
		' Text, or Name when Text is empty. Style upgrade entries start checked and firmware
		' package entries start unchecked. _allowItemCheckChanged is held False throughout, so
		' these programmatic checks do not run the language exclusivity logic.
		Try

			_allowItemCheckChanged = False
			Dim file As PackageFile
			Dim fileU As UpgradePackageFile
			Dim fileIndex As Integer
			Dim languageAdded As Boolean
			Dim controlBox As CheckedListBox

			controlBox = lstBox
			With controlBox
				.BeginUpdate()

				.Items.Clear()
				' Multi-column layout was set in InitFileList, and this sets each column to 250
				' pixels.
				.ColumnWidth = 250

				If _packageMode = PackageModes.StyleUpgrade Then
					If _upgradePackageFiles IsNot Nothing AndAlso _upgradePackageFiles.Count > 0 Then
						For Each fileU In _upgradePackageFiles
							If fileU.FileType <> PackageFileTypes.Metadata Then
								If fileU.Text = String.Empty Then
									.Items.Add(fileU.Name)
								Else
									.Items.Add(fileU.Text)
								End If
								fileIndex = .Items.Count - 1
								.SetItemChecked(fileIndex, True)
							End If
						Next
					End If
				Else
					If _packageFiles IsNot Nothing AndAlso _packageFiles.Count > 0 Then
						For Each file In _packageFiles
							languageAdded = False
							If file.FileType <> PackageFileTypes.Metadata Then
								If file.Text = String.Empty Then
									.Items.Add(file.Name)
								Else
									.Items.Add(file.Text)
								End If
								fileIndex = .Items.Count - 1
								If file.FileType = PackageFileTypes.Language Then
									If languageAdded = False Then
										.SetItemChecked(fileIndex, False)
									End If
									languageAdded = True
								Else
									.SetItemChecked(fileIndex, False)
								End If
							End If
						Next
					End If
				End If

				' Selecting the first item raises the view's selection change, which fills the
				' details tree.
				.SelectedIndex = 0
				.EndUpdate()
			End With

		Catch ex As Exception
			RaiseEvent AddExceptionToLog(ex, True)
		Finally
			' Restored in Finally so that a failed rebuild does not leave check handling disabled.
			_allowItemCheckChanged = True
		End Try
	End Sub

	'UploadFilesClick
	Protected Overridable Sub UploadFiles(ByVal fileListBox As CheckedListBox, ByVal statusListBox As ListBox) Handles _view.UploadFiles
		' Uploads the checked items in the order they appear in the list. Each item is matched to
		' its record by Text and handed to HandleStyleUpgrade or HandlePackageUpload. After each
		' item, a "<type> <status>" line is written to the status list and the log. The first
		' failure stops the run and turns the status list red. Firmware mode also asks for
		' confirmation and runs the InitUpload / FinalizeUpload hooks.
		Dim uploadStatusStr As String = String.Empty
		Dim actionStr As String = String.Empty
		Dim uploadStatus As Boolean = True
		Dim result As DialogResult
		Dim msg As String
		Dim title As String

		'Make sure the user actually selected something to upload
		If fileListBox.CheckedItems.Count <= 0 Then
			If _packageMode = PackageModes.StyleUpgrade Then
				msg = MLString.ml_string(796, "You must select a upgrade pacakge before proceeding.")
				title = MLString.ml_string(797, "Select a Upgrade Package")
			Else
				msg = MLString.ml_string(133, "You must select a file to upload before proceeding.")
				title = MLString.ml_string(134, "Select a File")
			End If
			MessageBox.Show(msg, title, MessageBoxButtons.OK, MessageBoxIcon.Information)
			Exit Sub
		End If

		' Resets the colours from a previous failed run.
		statusListBox.BackColor = System.Drawing.SystemColors.Window
		statusListBox.ForeColor = System.Drawing.SystemColors.WindowText
		statusListBox.Items.Clear()

		_lastFileUploadedSuccessfully = False

		'Determine which kind of File to upload
		If _packageMode = PackageModes.StyleUpgrade Then
			Try
				Dim fileIndex As Integer
				Dim file As UpgradePackageFile
				Dim statusFinal As String

				With fileListBox
					' The outer loop follows CheckedItems order, so reordering the list with the
					' move buttons changes the upload order. The inner loop finds the record whose
					' Text equals the checked caption.
					For fileIndex = 0 To .CheckedItems.Count - 1
						If _upgradePackageFiles IsNot Nothing AndAlso _upgradePackageFiles.Count > 0 Then
							For Each file In _upgradePackageFiles
								If file.Text = CStr(.CheckedItems(fileIndex)) Then
									Dim status As IStatusView.StatusMessages = IStatusView.StatusMessages.Success

									actionStr = GetPackageFileTypeString(file.FileType)

									uploadStatus = HandleStyleUpgrade(file, status)

									uploadStatusStr = Utilities.StatusUtils.GetStatusMessageString(status)

									statusFinal = String.Format("{0} {1}", actionStr, uploadStatusStr)
									statusListBox.Items.Add(statusFinal)
									RaiseEvent AddEventToLog(statusFinal)

									If Not uploadStatus Then
										' Exit Try leaves the whole Try block, so the remaining
										' checked items are not processed.
										Exit Try
									End If
								End If
							Next
						End If
					Next
				End With
			Catch ex As Exception
				RaiseEvent AddExceptionToLog(ex, True)
				statusListBox.Items.Add(String.Format("{0} {1}", actionStr, uploadStatusStr & " (" & Utilities.StatusUtils.GetStatusMessageString(IStatusView.StatusMessages.InternalError) & ")"))
				uploadStatus = False
			End Try
		Else
			result = MessageBox.Show(MLString.ml_string(135, "Are you sure you want to proceed with the device upload?"), _
															MLString.ml_string(136, "Proceed With Device Upload?"), _
															MessageBoxButtons.YesNo, _
															MessageBoxIcon.Question)
			If result = DialogResult.Yes Then
				Try

					' A derived class can cancel here before anything is sent.
					If InitUpload() = False Then
						statusListBox.Items.Add(MLString.ml_string(137, "Upload Canceled"))
						Exit Sub
					End If

					Dim fileIndex As Integer
					Dim file As PackageFile
					Dim statusFinal As String

					With fileListBox
						For fileIndex = 0 To .CheckedItems.Count - 1
							If _packageFiles IsNot Nothing AndAlso _packageFiles.Count > 0 Then
								For Each file In _packageFiles
									If file.Text = CStr(.CheckedItems(fileIndex)) Then
										Dim status As IStatusView.StatusMessages = IStatusView.StatusMessages.Success

										actionStr = GetPackageFileTypeString(file.FileType)

										uploadStatus = HandlePackageUpload(file, status, actionStr)

										uploadStatusStr = Utilities.StatusUtils.GetStatusMessageString(status)

										statusFinal = String.Format("{0} {1}", actionStr, uploadStatusStr)
										statusListBox.Items.Add(statusFinal)
										RaiseEvent AddEventToLog(statusFinal)

										If Not uploadStatus Then
											' Stopping here also skips FinalizeUpload, which runs
											' only after every checked item succeeded.
											Exit Try
										End If
									End If
								Next
							End If
						Next
					End With

					FinalizeUpload()
				Catch ex As Exception
					RaiseEvent AddExceptionToLog(ex, True)
					' Adds the action and status reached so far, followed by "(InternalError
					' text)".
					statusListBox.Items.Add(String.Format("{0} {1}", actionStr, uploadStatusStr & " (" & Utilities.StatusUtils.GetStatusMessageString(IStatusView.StatusMessages.InternalError) & ")"))
					uploadStatus = False
				End Try
			End If
		End If

		' Red is applied whether the failure came from an upload result or from an exception.
		If uploadStatus = False Then
			statusListBox.BackColor = System.Drawing.Color.Red
			statusListBox.ForeColor = System.Drawing.Color.White
		End If
	End Sub

	'MoveSelectedItemUpClick
	Protected Overridable Sub MoveSelectedItemUp(ByVal lstBox As CheckedListBox) Handles _view.MoveSelectedItemUp
		' Moves the selected caption one place up in the list box only, keeping its check state.
		' _packageFiles keeps its parse order, and the new position matters only because uploads
		' follow list order. The move happens only when the caption matches a package record, and
		' the first item stays at index 0.
		Dim file As PackageFile
		Dim enumerator As IEnumerator
		Dim index As Integer
		Dim indexToUse As Integer
		Dim itemStr As String
		Dim isChecked As Boolean

		Try
			If lstBox.SelectedItems.Count > 0 Then
				itemStr = CStr(lstBox.SelectedItem)
				index = lstBox.SelectedIndex
				isChecked = lstBox.GetItemChecked(index)

				enumerator = _packageFiles.GetEnumerator()
				indexToUse = index
				While enumerator.MoveNext
					file = CType(enumerator.Current, PackageFile)
					If file.Text = itemStr Then
						lstBox.Items.RemoveAt(index)
						If index > 0 Then
							indexToUse = index - 1
						Else
							indexToUse = 0
						End If
						lstBox.Items.Insert(indexToUse, itemStr)
						Exit While
					End If
				End While

				lstBox.SelectedIndex = indexToUse
				lstBox.SetItemChecked(indexToUse, isChecked)
			End If
		Catch ex As Exception
			RaiseEvent AddExceptionToLog(ex, True)
		End Try
	End Sub

	'MoveSelectedItemDownClick
	Protected Overridable Sub MoveSelectedItemDown(ByVal lstBox As CheckedListBox) Handles _view.MoveSelectedItemDown
		' Mirrors MoveSelectedItemUp for the downward direction. The last index is taken before
		' removal. For example, with three items and the last one selected (index 2), the item is
		' removed and reinserted at 2, so it stays last. With index 0 it goes to 1.
		Dim file As PackageFile
		Dim enumerator As IEnumerator
		Dim lastItemIndex As Integer
		Dim index As Integer
		Dim indexToUse As Integer
		Dim itemStr As String
		Dim isChecked As Boolean

		Try
			If lstBox.SelectedItems.Count > 0 Then
				itemStr = CStr(lstBox.SelectedItem)
				index = lstBox.SelectedIndex
				isChecked = lstBox.GetItemChecked(index)

				enumerator = _packageFiles.GetEnumerator()
				indexToUse = index
				While enumerator.MoveNext
					file = CType(enumerator.Current, PackageFile)
					lastItemIndex = lstBox.Items.Count - 1
					If file.Text = itemStr Then
						lstBox.Items.RemoveAt(index)
						If index < lastItemIndex Then
							indexToUse = index + 1
						Else
							indexToUse = lastItemIndex
						End If
						lstBox.Items.Insert(indexToUse, itemStr)
						Exit While
					End If
				End While

				lstBox.SelectedIndex = indexToUse
				lstBox.SetItemChecked(indexToUse, isChecked)
			End If
		Catch ex As Exception
			RaiseEvent AddExceptionToLog(ex, True)
		End Try
	End Sub

	''' <summary>
	''' Checks whether a list caption belongs to a Firmware or FirmwareCombined record, matched by
	''' Text.
	''' </summary>
	Private Function IsFirmwarePackage(ByVal itemName As String) As Boolean
		Dim file As PackageFile
		Dim isFirmware As Boolean = False

		For Each file In _packageFiles
			If file.Text = itemName Then
				If file.FileType = PackageFileTypes.Firmware OrElse file.FileType = PackageFileTypes.FirmwareCombined Then
					isFirmware = True
					Exit For
				End If
			End If
		Next

		Return isFirmware
	End Function

	'SelectedIndexChanged
	Protected Overridable Sub SelectedItemChanged(ByVal lstBox As CheckedListBox, ByVal detailsCtl As TreeView) Handles _view.SelectedItemChanged
		Dim itemStr As String
		Dim allowedFiles() As String
		Dim fileIndex As Integer
		Dim file As PackageFile
		Dim fileU As UpgradePackageFile
		Dim newItemStr As String
		Dim parentNode As TreeNode

		Try

			If _packageMode = PackageModes.StyleUpgrade Then
				' Style upgrades are uploaded one at a time, so every other checked item is
				' cleared.
				If lstBox.CheckedItems.Count > 1 Then
					For fileIndex = 0 To lstBox.Items.Count - 1
						If lstBox.Items.Item(fileIndex) IsNot lstBox.SelectedItem Then
							If lstBox.GetItemCheckState(fileIndex) = CheckState.Checked Then
								lstBox.SetItemChecked(fileIndex, False)
							End If
						End If
					Next
				End If

				If lstBox.SelectedItems.Count > 0 Then
					itemStr = CStr(lstBox.SelectedItem)
					For Each fileU In _upgradePackageFiles
						If fileU.Text = itemStr Then
							detailsCtl.BeginUpdate()

							detailsCtl.Nodes.Clear()
							'Load the details to the details control
							parentNode = GetPackageDetailsTreeNode(fileU)
							detailsCtl.Nodes.Add(parentNode)

							detailsCtl.ExpandAll()
							detailsCtl.EndUpdate()

							detailsCtl.SelectedNode = parentNode
							Exit For
						End If
					Next
				End If
			Else

				allowedFiles = Nothing
				If lstBox.CheckedItems.Count > 1 Then
					' AllowMultipleFirmwareFileSelection may return a list of captions through
					' allowedFiles.
					If FMArgs.AllowMultipleFirmwareFileSelection(allowedFiles) = False Then
						For fileIndex = 0 To lstBox.Items.Count - 1
							If lstBox.Items.Item(fileIndex) IsNot lstBox.SelectedItem Then
								If lstBox.GetItemCheckState(fileIndex) = CheckState.Checked Then
									newItemStr = CStr(lstBox.Items.Item(fileIndex))
									' With no list, every other checked firmware item is
									' unchecked. With a list, another item is unchecked only when
									' both it and the selected item appear in the list. For
									' example, allowedFiles {"A","B"} with "A" selected unchecks a
									' checked "B" but leaves a checked "C". Non-firmware items are
									' never cleared here.
									If allowedFiles Is Nothing OrElse (Array.IndexOf(allowedFiles, newItemStr) <> -1 AndAlso Array.IndexOf(allowedFiles, lstBox.SelectedItem) <> -1) Then
										If IsFirmwarePackage(newItemStr) Then
											lstBox.SetItemChecked(fileIndex, False)
										End If
									End If
								End If
							End If
						Next
					End If
				End If

				If lstBox.SelectedItems.Count > 0 Then
					itemStr = CStr(lstBox.SelectedItem)
					For Each file In _packageFiles
						If file.Text = itemStr Then
							detailsCtl.BeginUpdate()

							detailsCtl.Nodes.Clear()
							'Load the details to the details control
							parentNode = GetPackageDetailsTreeNode(file)
							' Nested sub-files of a combined package are added under the parent
							' node, recursively.
							AddDetailTreeNodesFromSubFiles(file, parentNode)
							detailsCtl.Nodes.Add(parentNode)

							detailsCtl.ExpandAll()
							detailsCtl.EndUpdate()
							Exit For
						End If
					Next
				End If
			End If
		Catch ex As Exception
			RaiseEvent AddExceptionToLog(ex, True)
		End Try
	End Sub

	'ItemCheckChanged
	Protected Overridable Sub ItemCheckChanged(ByVal lstBox As CheckedListBox, ByVal e As ItemCheckEventArgs) Handles _view.ItemCheckChanged
		Dim enumerator As IEnumerator
		Dim file As PackageFile
		Dim otherFile As PackageFile
		Dim fileIndex As Integer
		Dim isLanguageFile As Boolean

		Try

			If _allowItemCheckChanged = False Then
				Exit Sub
			Else
				_allowItemCheckChanged = False
			End If

			With lstBox
				.BeginUpdate()

				If _packageFiles IsNot Nothing AndAlso _packageFiles.Count > 0 Then
					enumerator = _packageFiles.GetEnumerator()
					file = New PackageFile
					isLanguageFile = False
					While enumerator.MoveNext
						file = CType(enumerator.Current, PackageFile)
						If file.Name = CStr(.Items.Item(e.Index)) AndAlso file.FileType = PackageFileTypes.Language Then
							isLanguageFile = True
							Exit While
						End If
					End While

					If isLanguageFile Then
						For fileIndex = 0 To .Items.Count - 1
							If .GetItemChecked(fileIndex) Then
								' Reset restarts the enumeration of _packageFiles for each checked
								' item.
								enumerator.Reset()
								While enumerator.MoveNext
									otherFile = CType(enumerator.Current, PackageFile)
									If otherFile.Name = CStr(.Items.Item(fileIndex)) AndAlso otherFile.FileType = PackageFileTypes.Language Then
										.SetItemChecked(fileIndex, False)
										Exit While
									End If
								End While
							End If
						Next

						.SetItemChecked(e.Index, True)
					End If
				End If

				.EndUpdate()
			End With
		Catch ex As Exception
			RaiseEvent AddExceptionToLog(ex, True)
		Finally
			_allowItemCheckChanged = True
		End Try
	End Sub

	'GetPackageFile
	Public Function GetPackageFile(ByVal fileType As PackageFileTypes) As PackageFile
		' Returns the last record of the given type. If there is none, it returns a default
		' PackageFile whose fields are all Nothing or zero. CheckLangFileCompatibility uses it to
		' look up the firmware record.
		Dim package As PackageFile = Nothing

		For Each file As PackageFile In _packageFiles
			If file.FileType = fileType Then
				package = file
			End If
		Next

		Return package
	End Function

	'GetSelectedLanguageFiles
	'Called from FirmwareManager
	Public Function GetSelectedLanguageFiles() As ArrayList
		Dim fileBox As CheckedListBox = _view.uiPackageFiles
		Dim languageFiles As ArrayList = Nothing
		Dim itemIndex As Integer
		Dim file As PackageFile

		If fileBox Is Nothing Then Return Nothing

		languageFiles = New ArrayList()

		For itemIndex = 0 To fileBox.Items.Count - 1
			If fileBox.GetItemChecked(itemIndex) Then
				If _packageFiles IsNot Nothing AndAlso _packageFiles.Count > 0 Then
					For Each file In _packageFiles
						If file.Name = CStr(fileBox.Items.Item(itemIndex)) AndAlso file.FileType = PackageFileTypes.Language Then
							languageFiles.Add(file)
							Exit For
						End If
					Next
				End If
			End If
		Next

		Return languageFiles
	End Function

	'GetPackageDetailsTable
	Protected Function GetPackageDetailsTable(ByVal [package] As PackageFile) As DataTable
		' Builds a two-column Name/Value table with rows for Type, Language (for language files
		' only), Version, Build Date and Part Number. The same rowData array is reused for every
		' row, since Rows.Add copies the values into a new row.
		Dim detailsTable As New DataTable
		Dim columns As DataColumnCollection = detailsTable.Columns
		Dim formatString As String
		Dim rowData() As Object

		columns.Add("Name")
		columns.Add("Value")
		ReDim rowData(detailsTable.Columns.Count - 1)
		formatString = "{0}{1}"

		'Setup the table columns
		rowData(0) = String.Format(formatString, MLString.ml_string(138, "Type"), _FILE_DETAILS_COL1_SUFFIX)
		rowData(1) = GetPackageFileTypeString([package].FileType)
		detailsTable.Rows.Add(rowData)

		Select Case [package].FileType
			Case PackageFileTypes.Language
				rowData(0) = String.Format(formatString, GetPackageFileTypeString(PackageFileTypes.Language), _FILE_DETAILS_COL1_SUFFIX)
				rowData(1) = [package].Language
				detailsTable.Rows.Add(rowData)
		End Select

		rowData(0) = String.Format(formatString, MLString.ml_string(139, "Version"), _FILE_DETAILS_COL1_SUFFIX)
		If [package].Version IsNot Nothing Then
			If _inTestMode Then
				rowData(1) = [package].Version.ToStringWithCC()
			Else
				rowData(1) = [package].Version.ToString()
			End If
		End If
		detailsTable.Rows.Add(rowData)

		rowData(0) = String.Format(formatString, MLString.ml_string(140, "Build Date"), _FILE_DETAILS_COL1_SUFFIX)
		rowData(1) = [package].BuildDate
		detailsTable.Rows.Add(rowData)

		rowData(0) = String.Format(formatString, MLString.ml_string(141, "Part Number"), _FILE_DETAILS_COL1_SUFFIX)
		rowData(1) = [package].PartNumber
		detailsTable.Rows.Add(rowData)

		Return detailsTable
	End Function

	'GetPackageDetailsTreeNode
	Protected Function GetPackageDetailsTreeNode(ByVal [package] As PackageFile, Optional ByVal parentNode As TreeNode = Nothing) As TreeNode
		' Builds a tree node captioned with the record's Text. Each detail is a child line such as
		' "Version: 1.2.3", and a detail whose value is empty is left out. When parentNode is
		' passed, the lines are added to that node instead of a new one.
		Dim tNode As TreeNode

		If parentNode IsNot Nothing Then
			tNode = parentNode
		Else
			tNode = New TreeNode()
		End If
		Dim formatString As String
		Dim itemFormatString As String
		Dim labelStr As String
		Dim valueStr As String

		With tNode
			.Text = [package].Text
			formatString = "{0}{1}"
			itemFormatString = "{0} {1}"
			labelStr = String.Format(formatString, MLString.ml_string(730, "Name"), _FILE_DETAILS_NAME_SUFFIX)
			valueStr = [package].Name
			If valueStr <> String.Empty Then
				.Nodes.Add(String.Format(itemFormatString, labelStr, valueStr))
			End If

			'Setup the table columns
			labelStr = String.Format(formatString, MLString.ml_string(138, "Type"), _FILE_DETAILS_COL1_SUFFIX)
			valueStr = GetPackageFileTypeString([package].FileType)
			.Nodes.Add(String.Format(itemFormatString, labelStr, valueStr))

			Select Case [package].FileType
				Case PackageFileTypes.Language
					labelStr = String.Format(formatString, GetPackageFileTypeString(PackageFileTypes.Language), _FILE_DETAILS_COL1_SUFFIX)
					valueStr = [package].Language
					If valueStr <> String.Empty Then
						.Nodes.Add(String.Format(itemFormatString, labelStr, valueStr))
					End If
			End Select

			labelStr = String.Format(formatString, MLString.ml_string(139, "Version"), _FILE_DETAILS_COL1_SUFFIX)
			If [package].Version IsNot Nothing Then
				If _inTestMode Then
					valueStr = [package].Version.ToStringWithCC()
				Else
					valueStr = [package].Version.ToString()
				End If
			Else
				valueStr = String.Empty
			End If
			If valueStr <> String.Empty Then
				.Nodes.Add(String.Format(itemFormatString, labelStr, valueStr))
			End If

			labelStr = String.Format(formatString, MLString.ml_string(140, "Build Date"), _FILE_DETAILS_COL1_SUFFIX)
			valueStr = [package].BuildDate
			If valueStr <> String.Empty Then
				.Nodes.Add(String.Format(itemFormatString, labelStr, valueStr))
			End If

			labelStr = String.Format(formatString, MLString.ml_string(141, "Part Number"), _FILE_DETAILS_COL1_SUFFIX)
			valueStr = [package].PartNumber
			If valueStr <> String.Empty Then
				.Nodes.Add(String.Format(itemFormatString, labelStr, valueStr))
			End If
		End With

		Return tNode
	End Function

	'GetPackageDetailsTreeNode
	Protected Function GetPackageDetailsTreeNode(ByVal package As UpgradePackageFile, Optional ByVal parentNode As TreeNode = Nothing) As TreeNode
		' Builds the details node for a style upgrade entry. Its new style number and serial
		' numbers are decrypted with the class key and IV, and the serial numbers are listed under
		' a "Serial Numbers" child node.
		Dim crypto As New CryptographyUtils(CryptographyUtils.EncryptionType.Rijndael, SECURITY_KEY, SECURITY_IV)
		Dim tNode As TreeNode
		Dim serialNum As String
		Dim serialParent As TreeNode

		If parentNode IsNot Nothing Then
			tNode = parentNode
		Else
			tNode = New TreeNode()
		End If

		Dim formatString As String
		Dim itemFormatString As String
		Dim labelStr As String
		Dim valueStr As String

		With tNode
			.Text = package.Text
			formatString = "{0}{1}"
			itemFormatString = "{0} {1}"

			'Setup the table columns
			labelStr = String.Format(formatString, MLString.ml_string(138, "Type"), _FILE_DETAILS_COL1_SUFFIX)
			valueStr = GetPackageFileTypeString(package.FileType)
			.Nodes.Add(String.Format(itemFormatString, labelStr, valueStr))

			labelStr = String.Format(formatString, MLString.ml_string(800, "New Style Number"), _FILE_DETAILS_COL1_SUFFIX)
			' If the style number cannot be decrypted, the value is set to empty, so the line is
			' left out instead of stopping the whole tree.
			Try
				valueStr = crypto.Decrypt(package.NewStyleNumber)
			Catch ex As Exception
				valueStr = String.Empty
			End Try

			If valueStr <> String.Empty Then
				.Nodes.Add(String.Format(itemFormatString, labelStr, valueStr))
			End If

			labelStr = String.Format(formatString, MLString.ml_string(139, "Version"), _FILE_DETAILS_COL1_SUFFIX)
			If package.Version IsNot Nothing Then
				If _inTestMode Then
					valueStr = package.Version.ToStringWithCC()
				Else
					valueStr = package.Version.ToString()
				End If
			Else
				valueStr = String.Empty
			End If
			If valueStr <> String.Empty Then
				.Nodes.Add(String.Format(itemFormatString, labelStr, valueStr))
			End If

			labelStr = String.Format(formatString, MLString.ml_string(140, "Build Date"), _FILE_DETAILS_COL1_SUFFIX)
			valueStr = package.BuildDate
			If valueStr <> String.Empty Then
				.Nodes.Add(String.Format(itemFormatString, labelStr, valueStr))
			End If

			labelStr = String.Format(formatString, MLString.ml_string(141, "Part Number"), _FILE_DETAILS_COL1_SUFFIX)
			valueStr = package.PartNumber
			If valueStr <> String.Empty Then
				.Nodes.Add(String.Format(itemFormatString, labelStr, valueStr))
			End If

			serialParent = .Nodes.Add(MLString.ml_string(801, "Serial Numbers"))

			' Each serial number is decrypted separately. One that fails is logged and skipped
			' while the rest are still listed.
			For Each serialNum In package.SerialNumbers

				Try
					serialParent.Nodes.Add(crypto.Decrypt(serialNum))
				Catch ex As Exception
					RaiseEvent AddEventToLog(MLString.ml_string(815, "Upgrade file contained an invalid serial number."))
				End Try
			Next
		End With

		Return tNode
	End Function

	'AddDetailTreeNodesFromSubFiles
	Protected Sub AddDetailTreeNodesFromSubFiles(ByVal [package] As PackageFile, ByVal parentNode As TreeNode)
		Dim subFile As PackageFile
		Dim childNode As TreeNode

		If [package].SubFiles IsNot Nothing Then
			For index As Integer = 0 To [package].SubFiles.Count - 1
				subFile = CType([package].SubFiles(index), PackageFile)
				childNode = GetPackageDetailsTreeNode(subFile)
				parentNode.Nodes.Add(childNode)
				AddDetailTreeNodesFromSubFiles(subFile, childNode)
			Next
		End If
	End Sub

#End Region

#Region " Private"

	'HandlePackageUpload
	Private Function HandlePackageUpload(ByVal package As PackageFile, ByRef status As IStatusView.StatusMessages, ByRef fileTypeStr As String) As Boolean
		Dim uploadStatus As Boolean = False

		Select Case [package].FileType
			Case PackageFileTypes.Firmware
				uploadStatus = UploadFirmware([package], status)
			Case PackageFileTypes.FirmwareCombined
				' A combined package with no sub-files fails without contacting the device.
				If [package].SubFiles Is Nothing OrElse [package].SubFiles.Count <= 0 Then
					uploadStatus = False
				Else
					Dim firmFound As Boolean = False
					Dim index As Integer

					Dim subPack As PackageFile

					For index = 0 To [package].SubFiles.Count - 1
						subPack = CType([package].SubFiles.Item(index), PackageFile)
						If subPack.FileType = PackageFileTypes.Firmware Then
							' Tells the manager whether this sub-file is the last one, by position
							' in SubFiles.
							FMArgs.IsLastFile = (index = [package].SubFiles.Count - 1)
							firmFound = True
							' Only the sub-file at index 0 gets the version prompt. A Firmware
							' sub-file at any later index is sent without it.
							If index = 0 Then
								uploadStatus = UploadFirmware(subPack, status)
							Else
								uploadStatus = UploadFirmware(subPack, status, False)
							End If
						End If
						' A non-Firmware sub-file leaves uploadStatus as it was. uploadStatus
						' starts False, so a combined package whose first sub-file is not firmware
						' stops at once. The flag set here is passed to the next SendFirmware call
						' and also lets SetDeviceDirectory reuse the device.
						If uploadStatus Then
							_lastFileUploadedSuccessfully = True
						Else
							_lastFileUploadedSuccessfully = False
							Exit For
						End If
					Next

					If firmFound = False Then
						uploadStatus = False
					End If
				End If
			Case PackageFileTypes.Language
				Dim langStatus As LanguageUploadMethods = LanguageUploadMethods.Normal
				uploadStatus = UploadLanguage([package], status, langStatus)
				fileTypeStr = String.Format("{0} ({1})", fileTypeStr, [package].Language)
		End Select

		If uploadStatus Then
			_lastFileUploadedSuccessfully = True
		Else
			_lastFileUploadedSuccessfully = False
		End If

		' FMArgs is cleared after every file, and InitFirmwareEventArgs sets it up again for the
		' next one.
		FMArgs.Destroy()

		Return uploadStatus
	End Function

	''' <summary>
	''' Runs one style upgrade entry. The steps are: reinitialise FMArgs for the entry, confirm or
	''' choose the device, hook the StyleUpgradeManager's events, and call UpgradeStyleNumber. On a
	''' failed upgrade the device selection is cleared. The manager is always unhooked and destroyed
	''' in Finally.
	''' </summary>
	Private Function HandleStyleUpgrade(ByVal package As UpgradePackageFile, ByRef status As IStatusView.StatusMessages) As Boolean
		Dim uploadStatus As Boolean = False
		Dim fManager As StyleUpgradeManager

		If Not InitFirmwareEventArgs(package) Then
			status = IStatusView.StatusMessages.InternalError
			Return False
		End If

		fManager = New StyleUpgradeManager(FMArgs)
		uploadStatus = True
		Try
			uploadStatus = SetDeviceDirectory()
			If uploadStatus Then
				InitEventHandlers(fManager)

				uploadStatus = fManager.UpgradeStyleNumber(_view)
				status = fManager.Status

				If Not uploadStatus Then
					FMArgs.SelectedDevice = Nothing
				End If
			Else
				status = IStatusView.StatusMessages.FirmwareIncompatibleFail
				Return False
			End If
		Catch ex As Exception
			RaiseEvent AddExceptionToLog(ex, True)
			uploadStatus = False
		Finally
			RemoveEventHandlers(fManager)
			fManager.Destroy()
			fManager = Nothing
		End Try

		Return uploadStatus
	End Function

	'AddPackageFiles
	Private Function AddPackageFiles() As Boolean
		Dim opSuccess As Boolean = True
		Dim manifestFile As String
		Dim manifestFound As Boolean = False

		_packageFiles.Clear()
		_upgradePackageFiles.Clear()
		For Each manifestFile In _tempFiles
			If Path.GetFileName(manifestFile) = MANIFEST_FILENAME Then
				manifestFound = True
				opSuccess = ParseManifestFile(manifestFile)
				Exit For
			End If
		Next

		If manifestFound = False Then opSuccess = False

		Return opSuccess
	End Function

	'ParseManifestFile
	Private Function ParseManifestFile(ByVal fileNameAndPath As String) As Boolean
		Dim opSuccess As Boolean = True

		Using xmlReader As New XmlTextReader(fileNameAndPath)
			Dim fileChainName As String
			Dim NodeName As String

			' With no resolver, DTDs and external entities referenced by the manifest are not
			' fetched.
			xmlReader.XmlResolver = Nothing

			While xmlReader.Read AndAlso (opSuccess = True)
				Select Case xmlReader.NodeType
					Case XmlNodeType.Element
						NodeName = xmlReader.Name

						Select Case NodeName
							Case "package"
							Case "metadata"
								' ReadOuterXml moves the reader past the whole element, so nested
								' elements are seen only by the element parser and not by this
								' loop.
								Using reader As New StringReader(xmlReader.ReadOuterXml())
									If ParseMetadataXmlData(reader) = False Then
										opSuccess = False
									End If
								End Using
							Case "file"
								Using reader As New StringReader(xmlReader.ReadOuterXml())
									' Removes the manifest's file name from its path to get the
									' extraction folder, which is used to locate the files the
									' entry names. For example, "...\DevicePackage\metadata.xml"
									' becomes "...\DevicePackage\".
									fileChainName = fileNameAndPath.Replace(Path.GetFileName(fileNameAndPath), "")
									Dim package As New PackageFile

									InitPackageFile(package)

									If ParseFileXmlData(reader, package, fileChainName) Then

										FinalizePackageFile(package)
										_packageFiles.Add(package)
									Else
										opSuccess = False
									End If

								End Using
							Case "upgradefile"
								Using reader As New StringReader(xmlReader.ReadOuterXml())
									fileChainName = fileNameAndPath.Replace(Path.GetFileName(fileNameAndPath), "")
									Dim [package] As New UpgradePackageFile

									InitPackageFile([package])

									If ParseFileXmlData(reader, [package], fileChainName) Then

										FinalizePackageFile([package])
										_upgradePackageFiles.Add([package])
									Else
										opSuccess = False
									End If

								End Using
						End Select
				End Select
			End While
			xmlReader.Close()
		End Using
		Return opSuccess
	End Function

	'InitPackageFile
	Private Sub InitPackageFile(ByRef [package] As PackageFile)

		' TextID -1 marks that no numeric text_id was read. A FirmwareType of 0 marks that no
		' firmware_type was read, and FinalizePackageFile tests for that.
		[package].TextID = -1
		[package].FirmwareType = CType(0, IDeviceData.ProductTypes)
		[package].SubFiles = New ArrayList
		[package].HasSubFiles = False
		[package].ID = String.Empty
		[package].IsMaster = False
	End Sub
	Private Sub InitPackageFile(ByRef [package] As UpgradePackageFile)

		[package].TextID = -1
		[package].SerialNumbers = New List(Of String)
		[package].ID = String.Empty
	End Sub

	Private Sub FinalizePackageFile(ByRef [package] As PackageFile)
		' For the one product name matched here, a Firmware record with no firmware_type gets that
		' product's type. Other products keep 0.
		Select Case _metaData.Product.ToUpper
			Case "DGC-2020"
				If [package].FileType = PackageFileTypes.Firmware AndAlso [package].FirmwareType = 0 Then
					[package].FirmwareType = IDeviceData.ProductTypes.DGC2020
				End If
		End Select
	End Sub
	Private Sub FinalizePackageFile(ByRef [package] As UpgradePackageFile)
	End Sub

	'ParseMetadataXmlData
	Private Function ParseMetadataXmlData(ByVal data As StringReader) As Boolean
		' Builds a new metadata record from the <metadata> element and stores it in _metaData only
		' after the whole element has been read. PackageType defaults to "Firmware" when the
		' element is absent. "version" and "package_version" both set Version, so whichever comes
		' later wins.
		Dim opSuccess As Boolean = True

		Using xmlReader As New XmlTextReader(data)
			Dim NodeName As String
			Dim newMetadata As New PackageMetadata
			newMetadata.PackageType = "Firmware"

			While xmlReader.Read AndAlso (opSuccess = True)
				Select Case xmlReader.NodeType
					Case XmlNodeType.Element
						NodeName = xmlReader.Name

						Select Case NodeName
							Case "metadata"
							Case "product"
								Dim prodStr As String = xmlReader.ReadString.Trim
								newMetadata.Product = prodStr
							Case "contents"
								Dim contStr As String = xmlReader.ReadString.Trim
								newMetadata.Contents = contStr
							Case "version"
								Dim verStr As String = xmlReader.ReadString.Trim
								Dim baslerVer As New VersionUtils.BaslerVersion(verStr)
								newMetadata.Version = baslerVer
							Case "package_version"
								Dim verStr As String = xmlReader.ReadString.Trim
								Dim baslerVer As New VersionUtils.BaslerVersion(verStr)
								newMetadata.Version = baslerVer
							Case "package_type"
								Dim ptStr As String = xmlReader.ReadString.Trim
								newMetadata.PackageType = ptStr
							Case "build_date"
								Dim datStr As String = xmlReader.ReadString.Trim
								newMetadata.BuildDate = datStr
							Case "part_number"
								Dim PNStr As String = xmlReader.ReadString.Trim
								newMetadata.PartNumber = PNStr
						End Select
					Case XmlNodeType.Comment
						' Each XML comment replaces the previous one, so only the last comment
						' (plus a newline) is kept.
						newMetadata.Comments = String.Concat(xmlReader.ReadString.Trim, vbNewLine)
				End Select
			End While
			xmlReader.Close()
			_metaData = newMetadata
		End Using
		Return opSuccess
	End Function

	'ParseFileXmlData
	Private Function ParseFileXmlData(ByVal data As StringReader, ByRef [file] As PackageFile, ByVal pathName As String) As Boolean
		Dim opSuccess As Boolean = True

		Using xmlReader As New XmlTextReader(data)
			Dim NodeName As String
			Dim groupFoundAlready As Boolean = False

			While xmlReader.Read AndAlso (opSuccess = True)
				Select Case xmlReader.NodeType
					Case XmlNodeType.Element
						NodeName = xmlReader.Name
						Select Case NodeName
							Case "file"
								opSuccess = AddFileAttributes(xmlReader, pathName, [file], groupFoundAlready)

							Case "type"
								Dim typeStr As String = xmlReader.ReadString.Trim
								[file].FileType = GetPackageFileType(typeStr)

							Case "id"
								Dim idStr As String = xmlReader.ReadString.Trim
								[file].ID = idStr

							Case "version"
								Dim verStr As String = xmlReader.ReadString.Trim
								Dim baslerVer As New VersionUtils.BaslerVersion(verStr)
								[file].Version = baslerVer

							Case "build_date"
								Dim datStr As String = xmlReader.ReadString.Trim
								[file].BuildDate = datStr

							Case "part_number"
								Dim PNStr As String = xmlReader.ReadString.Trim
								[file].PartNumber = PNStr

							Case "firmware_type"

								Dim modelStr As String = xmlReader.ReadString.Trim

								If [file].FileType = PackageFileTypes.Firmware Then
									' In VB, a CType conversion from a string to this enumeration
									' goes through its numeric value, so the element must hold a
									' number such as "3" and not a member name.
									[file].FirmwareType = CType(modelStr, IDeviceData.ProductTypes)
								Else
									opSuccess = False
								End If

							Case "boot_version"
								Dim verStr As String = xmlReader.ReadString.Trim
								Dim baslerVer As New VersionUtils.BaslerVersion(verStr)
								[file].BootVersion = baslerVer

							Case "language"

								Dim language As String = xmlReader.ReadString.Trim
								[file].Language = language
								If [file].FileType <> PackageFileTypes.Language Then
									opSuccess = False
								End If

							Case "is_master"
								Dim tfStr As String = xmlReader.ReadString.Trim
								' Boolean.Parse accepts "true" or "false" in any letter case and
								' throws for any other text.
								[file].IsMaster = Boolean.Parse(tfStr)

						End Select

					Case XmlNodeType.Comment
						' Unlike the metadata parser, file comments are accumulated, one line per
						' comment.
						[file].Comments = String.Concat([file].Comments, xmlReader.ReadString.Trim, vbNewLine)

				End Select
			End While
			xmlReader.Close()
		End Using
		Return opSuccess
	End Function
	''' <summary>
	''' Same flow for &lt;upgradefile&gt; elements, adding the encrypted "newstyle" value and the
	''' &lt;serialnumbers&gt; attributes. It has no sub-file handling.
	''' </summary>
	Private Function ParseFileXmlData(ByVal data As StringReader, ByRef [file] As UpgradePackageFile, ByVal pathName As String) As Boolean
		Dim opSuccess As Boolean = True

		Using xmlReader As New XmlTextReader(data)
			Dim NodeName As String

			While xmlReader.Read AndAlso (opSuccess = True)
				Select Case xmlReader.NodeType
					Case XmlNodeType.Element
						NodeName = xmlReader.Name
						Select Case NodeName
							Case "upgradefile"
								opSuccess = AddFileAttributes(xmlReader, pathName, [file])

							Case "type"
								Dim typeStr As String = xmlReader.ReadString.Trim
								[file].FileType = GetPackageFileType(typeStr)

							Case "id"
								Dim idStr As String = xmlReader.ReadString.Trim
								[file].ID = idStr

							Case "newstyle"
								Dim styleNum As String = xmlReader.ReadString.Trim
								[file].NewStyleNumber = styleNum

							Case "version"
								Dim verStr As String = xmlReader.ReadString.Trim
								Dim baslerVer As New VersionUtils.BaslerVersion(verStr)
								[file].Version = baslerVer

							Case "build_date"
								Dim datStr As String = xmlReader.ReadString.Trim
								[file].BuildDate = datStr

							Case "part_number"
								Dim PNStr As String = xmlReader.ReadString.Trim
								[file].PartNumber = PNStr

							Case "serialnumbers"
								opSuccess = AddSerialNumberAttributes(xmlReader, [file])

						End Select

					Case XmlNodeType.Comment
						[file].Comments = String.Concat([file].Comments, xmlReader.ReadString.Trim, vbNewLine)

				End Select
			End While
			xmlReader.Close()
		End Using
		Return opSuccess
	End Function

	'AddFileAttributes
	Private Function AddFileAttributes(ByVal reader As XmlTextReader, ByVal pathName As String, ByRef [file] As PackageFile, ByRef fileAlreadyFound As Boolean) As Boolean
		Dim success As Boolean = True

		If fileAlreadyFound Then
			Dim xmlData As String = reader.ReadOuterXml
			Using subReader As New StringReader(xmlData)
				Dim subFile As New PackageFile
				[file].HasSubFiles = True
				subFile.SubFiles = New ArrayList
				subFile.HasSubFiles = False
				subFile.ParentText = [file].Text
				If ParseFileXmlData(subReader, subFile, pathName) Then
					[file].SubFiles.Add(subFile)
				End If
			End Using

			Return True
		End If

		If reader.HasAttributes Then
			Dim fileNameStr As String = reader.GetAttribute("name")
			Dim textStr As String = reader.GetAttribute("text")
			Dim textIDStr As String = reader.GetAttribute("text_id")
			[file].Name = fileNameStr
			[file].Text = textStr

			' A missing attribute comes back as Nothing, which VB's = treats as equal to
			' String.Empty. A nameless file therefore gets no path, and a textless file shows its
			' Name.
			If [file].Name <> String.Empty Then
				[file].NameAndPath = Path.Combine(pathName, [file].Name)
			Else
				[file].NameAndPath = String.Empty
			End If
			If [file].Text = String.Empty Then
				[file].Text = [file].Name
			End If
			If textIDStr <> String.Empty Then
				'Make sure the Str is numeric before converting to Integer
				If IsNumeric(textIDStr) Then
					[file].TextID = CInt(textIDStr)
				End If
			End If
			fileAlreadyFound = True
		Else
			success = False
		End If
		Return success
	End Function
	''' <summary>
	''' The upgrade version of the attribute reader, without sub-file tracking.
	''' </summary>
	Private Function AddFileAttributes(ByVal reader As XmlTextReader, ByVal pathName As String, ByRef [file] As UpgradePackageFile) As Boolean
		Dim success As Boolean = True

		If reader.HasAttributes Then
			Dim fileNameStr As String = reader.GetAttribute("name")
			Dim textStr As String = reader.GetAttribute("text")
			Dim textIDStr As String = reader.GetAttribute("text_id")
			[file].Name = fileNameStr
			[file].Text = textStr

			If [file].Name <> String.Empty Then
				[file].NameAndPath = Path.Combine(pathName, [file].Name)
			Else
				[file].NameAndPath = String.Empty
			End If
			If [file].Text = String.Empty Then
				[file].Text = [file].Name
			End If
			If textIDStr <> String.Empty Then
				'Make sure the Str is numeric before converting to Integer
				If IsNumeric(textIDStr) Then
					[file].TextID = CInt(textIDStr)
				End If
			End If
		Else
			success = False
		End If
		Return success
	End Function

	'AddSerialNumberAttributes
	Private Function AddSerialNumberAttributes(ByVal reader As XmlTextReader, ByRef [file] As UpgradePackageFile) As Boolean
		' Reads attributes named serialnumber_1, serialnumber_2 and so on, and stops at the first
		' missing index. For example, with attributes _1, _2 and _4, only the first two are kept.
		' An element without attributes fails the parse.
		Dim success As Boolean = True
		Dim serialIndex As Integer = 1
		Dim noMoreSerNums As Boolean

		If reader.HasAttributes Then
			Do Until noMoreSerNums
				Dim serialNum As String = reader.GetAttribute(String.Format("serialnumber_{0}", serialIndex.ToString))

				If serialNum IsNot Nothing Then
					[file].SerialNumbers.Add(serialNum)
				Else
					noMoreSerNums = True
				End If
				serialIndex += 1
			Loop
		Else
			success = False
		End If
		Return success
	End Function

	'GetPackageNameAndPath
	Private Function GetPackageNameAndPath() As String
		Dim fileName As String = String.Empty

		Dim fileExt As String
		Dim fileFilter As String
		Dim fileDialogTitle As String

		'Determine which kind of File to open
		If _packageMode = PackageModes.StyleUpgrade Then
			fileExt = UPGRADEPACKAGE_FILE_EXT
			fileFilter = MLString.ml_string(798, "Style Upgrade Package Files {0}")
			fileDialogTitle = MLString.ml_string(799, "Open Device Style Upgrade Package...")
		Else
			fileExt = PACKAGE_FILE_EXT
			fileFilter = MLString.ml_string(142, "Device Package Files {0}")
			fileDialogTitle = MLString.ml_string(143, "Open Device Package...")
		End If

		Using dlg As New OpenFileDialog
			Dim fileFilterStr As String = String.Format("(*{0})|*{0}", fileExt)

			dlg.Filter = String.Format(fileFilter, fileFilterStr)
			dlg.FilterIndex = 1
			dlg.Title = fileDialogTitle
			' Existence is not checked here, because OpenPackage checks File.Exists itself.
			dlg.CheckFileExists = False
			dlg.InitialDirectory = _initialDirectory

			Dim response As DialogResult = dlg.ShowDialog()

			If response = DialogResult.Cancel Then
				Return ""
			Else
				fileName = dlg.FileName
			End If
		End Using

		UpdatePackageMRUList(fileName)

		Return fileName

	End Function

	'ExtractPackageToTempDirectory
	Private Function ExtractPackageToTempDirectory(ByVal fileNameAndPath As String) As Boolean

		Dim opStatus As Boolean = True

		Try
			Dim tempPath As String

			RaiseEvent AddEventToEventsList("Extract: Starting...")
			tempPath = Path.GetTempPath
			_tempPath = Path.Combine(tempPath, _appName)
			_tempPath = Path.Combine(_tempPath, TEMP_PACKAGE_SUBDIR)
			RaiseEvent AddEventToEventsList(String.Format("Extract: PackagePath = {0}", _tempPath))

			If Not Directory.Exists(_tempPath) Then
				Directory.CreateDirectory(_tempPath)
			End If

			Using fileInStream As New GZipInputStream(File.Open(fileNameAndPath, FileMode.Open, FileAccess.Read))
				Using tarStream As New TarInputStream(fileInStream)
					Dim tarEntry As TarEntry
					Dim fileNameStr As String
					Dim dataBytes() As Byte

					' Replaced before any entry is read, so a failed extraction leaves only the
					' files written so far in the list.
					_tempFiles = New List(Of String)

					RaiseEvent AddEventToEventsList("Extract: Creating Files...")
					While (True)
						tarEntry = tarStream.GetNextEntry()
						If tarEntry Is Nothing Then Exit While

						If Not tarEntry.IsDirectory Then

							fileNameStr = GetExtractionPath(_tempPath, tarEntry.Name)
							' The buffer is sized from the entry's header size, and that whole
							' size is passed to a single Read call.
							ReDim dataBytes(CInt(tarEntry.Size) - 1)
							_tempFiles.Add(fileNameStr)

							RaiseEvent AddEventToEventsList(String.Format("Extract: Creating File {0}", fileNameStr))

							tarStream.Read(dataBytes, 0, CInt(tarEntry.Size))
							Utils.CreateFile(dataBytes, fileNameStr)
						End If
					End While

					tarStream.Close()
				End Using

				fileInStream.Close()

			End Using

		Catch ex As Exception
			RaiseEvent AddExceptionToLog(ex, True)
			opStatus = False
		End Try

		RaiseEvent AddEventToEventsList("Extract: Complete!")
		Return opStatus
	End Function

	'GetExtractionPath
	Private Function GetExtractionPath(ByVal basePath As String, ByVal entryName As String) As String
		' Resolves an entry name against the extraction folder and throws when the result falls
		' outside it. For example, "..\x.dll" resolves to the parent folder. The trailing
		' separator stops a sibling folder such as "DevicePackage2" from passing the prefix test.
		Dim baseFull As String = Path.GetFullPath(basePath)
		If Not baseFull.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
			baseFull &= Path.DirectorySeparatorChar
		End If

		Dim fullName As String = Path.GetFullPath(Path.Combine(baseFull, entryName))
		If Not fullName.StartsWith(baseFull, StringComparison.OrdinalIgnoreCase) Then
			Throw New InvalidDataException(String.Format("Package entry '{0}' lies outside the extraction folder.", entryName))
		End If

		Return fullName
	End Function

	''' <summary>
	''' Deletes every extracted file and then the DevicePackage folder and its parent.
	''' Directory.Delete here is not recursive, so it throws when a folder still holds other items.
	''' Any exception, including a failed file delete, stops the cleanup and returns False. With
	''' nothing extracted yet, it returns True without doing anything.
	''' </summary>
	Private Function DeleteExtractedPackageFiles() As Boolean
		Dim result As Boolean = True
		Try
			If _tempFiles Is Nothing Then
				Return True
			End If

			Dim enumerator = _tempFiles.GetEnumerator
			While enumerator.MoveNext
				Dim fileNameStr As String = enumerator.Current

				File.Delete(fileNameStr)
				RaiseEvent AddEventToEventsList(String.Format("Delete: Extracted Package File '{0}'", Path.GetFileName(fileNameStr)))
			End While

			Dim tempPath As String = Path.GetTempPath
			_tempPath = Path.Combine(tempPath, _appName)

			Directory.Delete(Path.Combine(_tempPath, TEMP_PACKAGE_SUBDIR))
			Directory.Delete(_tempPath)
		Catch ex As Exception
			result = False
		End Try
		Return result
	End Function

	'SetDeviceDirectory
	Private Function SetDeviceDirectory() As Boolean
		With FMArgs
			If (.IsAppConnected) Then
				If (.AppSelectedDevice Is Nothing) Then
					Return False
				Else
					.SelectedDevice = .AppSelectedDevice
					.ConnMethod = .AppSelectedDevice.DefaultConnectMethod
				End If
			ElseIf Not _lastFileUploadedSuccessfully Then
				Dim selectedDev As DeviceDirectory = Nothing
				Dim connSelector As New NewConnectionSelector(.DeviceName)
				' The handler is attached only while the selector dialog is open.
				AddHandler connSelector.AddExceptionToLog, AddressOf AddExceptionToLog_Handler
				selectedDev = connSelector.GetSelectedDevice(.ConnectionList, FMArgs.AvailableDevices, _
															 .IsUsbViaSerial, _
															 String.Format(MLString.ml_string(731, "{0} Selection"), .DeviceName), MLString.ml_string(732, "Select"), _
															 False, _view, False, True, True, False, False)
				RemoveHandler connSelector.AddExceptionToLog, AddressOf AddExceptionToLog_Handler
				If selectedDev Is Nothing Then
					Return False
				Else
					.SelectedDevice = selectedDev
					.ConnMethod = connSelector.ConnMethod
				End If
			End If
		End With

		Return True
	End Function

	'CheckLangFileCompatibility
	Private Function CheckLangFileCompatibility(ByVal [file] As PackageFile, ByVal fManager As FirmwareManager, ByRef status As IStatusView.StatusMessages, ByRef uploadMethod As LanguageUploadMethods) As Boolean
		Dim appKey As String
		Dim appVer As String
		Dim preVers As VersionUtils.BaslerVersion
		Dim compatibleVer As VersionUtils.BaslerVersion
		Dim compatible As Boolean = False
		Dim firmwareFile As PackageFile

		firmwareFile = GetPackageFile(PackageFileTypes.Firmware)
		appKey = FMArgs.Keys.AppVersionInfo
		appVer = String.Empty
		preVers = Nothing
		compatibleVer = Nothing

		If Not FMArgs.ConnectMethods.RequestReadKey(appKey, appVer, FMArgs.GetDataType(appKey), 5000) Then
			status = IStatusView.StatusMessages.CommFail
			Return False
		Else
			If appVer <> String.Empty Then
				preVers = New VersionUtils.BaslerVersion(appVer)
			Else
				status = IStatusView.StatusMessages.CommFail
				Return False
			End If
		End If

		' May return Nothing when the file version is invalid or the CC is not listed for the
		' compatibility key. Only a CommFail status stops the check here.
		compatibleVer = GetLangFileCompVersionFromDevice([file], preVers, status)

		Select Case status
			Case IStatusView.StatusMessages.CommFail
				Return False
		End Select

		compatible = FMArgs.AppRules.VerifyLangFileCompatibility([file], compatibleVer, preVers)

		If compatible = False Then
			status = IStatusView.StatusMessages.LanguageCCMismatch
		End If

		If compatible Then
			uploadMethod = FMArgs.AppRules.GetLangFileUploadMethod(preVers)
		Else
			uploadMethod = LanguageUploadMethods.Normal
		End If

		Return compatible
	End Function

	'GetLangFileCompVersionFromDevice
	Private Function GetLangFileCompVersionFromDevice(ByVal [file] As PackageFile, _
													  ByVal deviceAppVer As VersionUtils.BaslerVersion, _
													  ByRef status As IStatusView.StatusMessages) As VersionUtils.BaslerVersion

		Dim compatibleVer As VersionUtils.BaslerVersion = Nothing

		If VersionUtils.IsValidVersion([file].Version.ToStringWithCC(), True) Then

			Dim ccStr As String
			Dim fileVersStr As String = String.Empty
			Dim masterKey As String = FMArgs.Keys.LanguageCompatibilityVer
			ccStr = CStr(deviceAppVer.ProgramCC)
			Dim ccToUse As String = FMArgs.GetKeyCC(masterKey, ccStr)

			If FMArgs.AppRules.CCIsIncludedInCCField(ccToUse, ccStr) Then
				If FMArgs.ConnectMethods.RequestReadKey(masterKey, fileVersStr, DeviceDataType.Version, 5000) Then
					'Have CC value so gather version string for CC matching language file.
					compatibleVer = New VersionUtils.BaslerVersion(fileVersStr)
				Else
					status = IStatusView.StatusMessages.CommFail
				End If
			End If
		End If

		Return compatibleVer
	End Function

	'CompareFileVersionWithDevice
	Private Function CompareFileVersionWithDevice(ByVal [file] As PackageFile, ByVal deviceAppVer As VersionUtils.BaslerVersion, ByRef status As IStatusView.StatusMessages, _
												  ByVal deviceFileVerKey As String, Optional ByVal owner As Form = Nothing) As Boolean
		Dim result As Boolean = True

		If VersionUtils.IsValidVersion([file].Version.ToStringWithCC(), True) Then

			Dim ccStr As String
			Dim compatibleVer As VersionUtils.BaslerVersion = Nothing
			Dim fileVersStr As String = String.Empty
			ccStr = CStr(deviceAppVer.ProgramCC)
			Dim keyToUse As String = FMArgs.GetKeyCC(deviceFileVerKey, ccStr)

			If FMArgs.AppRules.CCIsIncludedInCCField(keyToUse, ccStr) Then
				If FMArgs.ConnectMethods.RequestReadKey(deviceFileVerKey, fileVersStr, DeviceDataType.Version, 5000) Then
					'Have CC value so gather version string for CC matching Firmware file.

					Dim msgStr As String = MLString.ml_string(733, "Do you still want to proceed with the file upload?")
					Dim title As String = MLString.ml_string(734, "Proceed With File Upload?")
					Dim fileType As String = GetPackageFileTypeString([file].FileType)

					Dim response As DialogResult = DialogResult.Yes
					Dim infoStr As String = String.Empty

					compatibleVer = New VersionUtils.BaslerVersion(fileVersStr)

					If compatibleVer IsNot Nothing Then
						Dim compareVal As Integer = [file].Version.CompareTo(compatibleVer)
						' For example, a file at 1.2 against a device at 1.3 gives a negative
						' result and the "already newer" text. Equal versions give the "same
						' version" text only when the program CCs also match, and otherwise the
						' prompt shows the question alone.
						If compareVal <= 0 Then
							If compareVal < 0 Then
								infoStr = String.Format(MLString.ml_string(735, "The device already has a newer version of the requested {0} File installed."), fileType)
							Else
								If compatibleVer.ProgramCC = [file].Version.ProgramCC Then
									infoStr = String.Format(MLString.ml_string(736, "The device already has the same version of the requested {0} File installed."), fileType)
								End If
							End If
							response = CustomMessageBoxController.ShowMessage(owner, String.Format("{0}{1}{2}", infoStr, vbNewLine, msgStr), "", title, _
											MessageBoxButtons.YesNo, MessageBoxIcon.Question, False)
							If response <> DialogResult.Yes Then
								result = False
								status = IStatusView.StatusMessages.FirmwareIncompatibleFail
							End If
						End If
					Else
						result = False
						status = IStatusView.StatusMessages.CommFail
					End If
				Else
					result = False
					status = IStatusView.StatusMessages.CommFail
				End If
			End If

		Else
			result = False
			status = IStatusView.StatusMessages.LanguageCCMismatch
		End If

		Return result
	End Function

	'Login
	Private Function Login(ByRef status As IStatusView.StatusMessages, Optional ByVal owner As Form = Nothing) As Boolean
		Dim result As Boolean = True
		Dim authenticated As Boolean = False
		Dim setInitialUserInfo As Boolean = False

		With FMArgs
			If .Password <> String.Empty Then
				If Not .ConnectMethods.Security.EnforceUsername OrElse (.ConnectMethods.Security.EnforceUsername AndAlso .UserName <> String.Empty) Then
					If .ConnectMethods.Security.RequestLogOn(.Password, .UserName, False, DialogResult.None, Nothing) AndAlso (CType(.ConnectMethods.Security.Port.ActiveAccess, Integer) >= CType(ISecurity.AccessLevels.Admin, Integer)) Then
						authenticated = True
					End If
				End If
			End If

			' When no earlier user information exists, the prompt is asked to record the initial
			' credentials.
			If .ConnectMethods.Security.PreviousUserInfo Is Nothing Then
				setInitialUserInfo = True
			End If

			If Not authenticated AndAlso Not .ConnectMethods.Security.PromptUntilRequiredAccess(ISecurity.AccessLevels.Admin, "*EMPTY*", owner, setInitialUserInfo, Nothing, Nothing) Then
				status = IStatusView.StatusMessages.InvalidAccessLevel
				result = False
			Else
				.UserName = .ConnectMethods.Security.PreviousUserInfo.Username
				.Password = .ConnectMethods.Security.PreviousUserInfo.Password
			End If

		End With
		Return result
	End Function
	''' <summary>
	''' Logs on with the credentials given in the call and succeeds only at Service access or
	''' higher. It never prompts.
	''' </summary>
	Private Function Login_Style(ByRef status As IStatusView.StatusMessages, Optional ByVal owner As Form = Nothing) As Boolean
		Dim result As Boolean = False

		With FMArgs
			If .ConnectMethods.Security.RequestLogOn("<service-password>", "<service-username>", False, DialogResult.None, Nothing) AndAlso (CType(.ConnectMethods.Security.Port.ActiveAccess, Integer) >= CType(ISecurity.AccessLevels.Service, Integer)) Then
				result = True
			End If

		End With
		Return result
	End Function

	'RequestLogin_Handler
	Private Sub RequestLogin_Handler(ByRef status As IStatusView.StatusMessages, ByVal owner As System.Windows.Forms.Form, ByRef success As Boolean)
		success = Login(status, owner)
	End Sub
	Private Sub RequestLogin_Handler(ByRef status As IStatusView.StatusMessages, ByVal owner As System.Windows.Forms.Form, ByRef success As Boolean, ByVal forStyleUpgrade As Boolean)
		If forStyleUpgrade Then
			success = Login_Style(status, owner)
		Else
			success = Login(status, owner)
		End If
	End Sub

	'InitEventHandlers
	Private Sub InitEventHandlers(ByVal fManager As FirmwareManager)
		AddHandler fManager.AddEventToEventsList, AddressOf AddEventToEventsList_Handler
		AddHandler fManager.AddEventToLog, AddressOf AddEventToLog_Handler
		AddHandler fManager.AddExceptionToLog, AddressOf AddExceptionToLog_Handler
		AddHandler fManager.SetFMArgsKeys, AddressOf SetFMArgsKeys
		AddHandler fManager.RequestLogin, AddressOf RequestLogin_Handler
	End Sub

	''' <summary>
	''' StyleUpgradeManager gets no SetFMArgsKeys handler, because style upgrades do not use the
	''' CC-specific upload keys.
	''' </summary>
	Private Sub InitEventHandlers(ByVal fManager As StyleUpgradeManager)
		AddHandler fManager.AddEventToEventsList, AddressOf AddEventToEventsList_Handler
		AddHandler fManager.AddEventToLog, AddressOf AddEventToLog_Handler
		AddHandler fManager.AddExceptionToLog, AddressOf AddExceptionToLog_Handler
		AddHandler fManager.RequestLogin, AddressOf RequestLogin_Handler
	End Sub

	'RemoveEventHandlers
	Private Sub RemoveEventHandlers(ByVal fManager As FirmwareManager)
		RemoveHandler fManager.AddEventToEventsList, AddressOf AddEventToEventsList_Handler
		RemoveHandler fManager.AddEventToLog, AddressOf AddEventToLog_Handler
		RemoveHandler fManager.AddExceptionToLog, AddressOf AddExceptionToLog_Handler
		RemoveHandler fManager.SetFMArgsKeys, AddressOf SetFMArgsKeys
		RemoveHandler fManager.RequestLogin, AddressOf RequestLogin_Handler
	End Sub

	Private Sub RemoveEventHandlers(ByVal fManager As StyleUpgradeManager)
		RemoveHandler fManager.AddEventToEventsList, AddressOf AddEventToEventsList_Handler
		RemoveHandler fManager.AddEventToLog, AddressOf AddEventToLog_Handler
		RemoveHandler fManager.AddExceptionToLog, AddressOf AddExceptionToLog_Handler
		RemoveHandler fManager.RequestLogin, AddressOf RequestLogin_Handler
	End Sub

#End Region

#End Region


End Class
