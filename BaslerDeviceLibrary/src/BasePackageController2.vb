' Drives a dialog that opens a gzip-compressed tar device package, lists the files its manifest
' describes, and either uploads the checked files to a device or applies a style upgrade. Opening
' a package picks a file, extracts every entry to a temp folder, and has the helper's metadata
' parser fill _packageFiles, _upgradePackageFiles and _metaData. It then checks product and CC
' version before filling the tree. An upload first obtains fresh firmware manager args through
' NewFMArgsRequested. It then dispatches each checked node by file type to FirmwareManager2 or
' StyleUpgradeManager2 and writes one status line per item. Dispose deletes the extracted files
' and disposes the args and the view.
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports ICSharpCode.SharpZipLib
Imports ICSharpCode.SharpZipLib.GZip
Imports ICSharpCode.SharpZipLib.Tar
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.Communications
Imports Basler.Utilities

''' <summary>
''' A handler must assign NewFMArgsRequested's argument before ShowDialog or an upload runs, because
''' GetNewFMArgs throws when the args come back Nothing.
''' </summary>
Public Class BasePackageController2
	Implements IDisposable

#Region " Class Data "

	Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.DeviceLibrary.BasePackageController2")

	''' <summary>
	''' Raised by GetPackageNameAndPath with the chosen path only when the user confirms the open
	''' dialog; a cancel returns before raising it.
	''' </summary>
	Public Event UpdatePackageMRUList(ByVal filename As String)

	''' <summary>
	''' ByRef so the handler can hand back a new args object. Leaving it Nothing makes GetNewFMArgs
	''' throw a NullReferenceException.
	''' </summary>
	Public Event NewFMArgsRequested(ByRef FMArgs As IFirmwareManagerEventArgs2)

	''' <summary>
	''' Key and IV for the Rijndael CryptographyUtils that decrypts an upgrade package's new style
	''' number and serial numbers for the details tree.
	''' </summary>
	Private Const SECURITY_KEY As String = "YOUR_SECURITY_KEY"
	Private Const SECURITY_IV As String = "12345"

	''' <summary>
	''' Used to build the open dialog filter: this extension in firmware mode, the next one in style
	''' upgrade mode.
	''' </summary>
	Public Const PACKAGE_FILE_EXT As String = ".bef"
	Public Const UPGRADEPACKAGE_FILE_EXT As String = ".beu"
	''' <summary>
	''' Extraction goes to the system temp path, then _appName, then this subfolder; the delete
	''' routine removes both folder levels.
	''' </summary>
	Public Const TEMP_PACKAGE_SUBDIR As String = "DevicePackage"

	''' <summary>
	''' AddPackageFiles matches this by file name alone, so a manifest stored under any folder
	''' inside the archive is found.
	''' </summary>
	Public Const MANIFEST_FILENAME As String = "metadata.xml"
	Public Const CONTROL_DATA_SIZE As Integer = 5
	''' <summary>
	''' Appended to each details label, so "Name" becomes "Name:" before the value is added.
	''' </summary>
	Private Const _FILE_DETAILS_COL1_SUFFIX As String = ":"
	Private Const _FILE_DETAILS_NAME_SUFFIX As String = ":"

#Region " PackageFile sub-class "

	''' <summary>
	''' One manifest entry as filled by the metadata parser. Tree nodes carry no reference to it, so
	''' its Text is the key that maps a node's check or selection back to the entry.
	''' </summary>
	Public Class PackageFile
		Public BootVersion As VersionUtils.BaslerVersion
		Public BuildDate As String
		Public Comments As String
		Public FileType As PackageFileTypes
		Public FirmwareCompatibility As String
		Public FirmwareType As IDeviceData.ProductTypes
		Public HasSubFiles As Boolean
		Public ID As String
		Public IsMaster As Boolean
		Public Language As String
		Public Name As String
		Public NameAndPath As String
		''' <summary>
		''' When set, UpdateFileListFromPackageFiles places the entry under a top-level node of this
		''' name, creating that node on first use.
		''' </summary>
		Public ParentNodeName As String
		Public ParentText As String
		Public PartNumber As String
		''' <summary>
		''' Holds PackageFile items for combined and archive entries; readers cast each item with
		''' DirectCast and may recurse into nested SubFiles.
		''' </summary>
		Public SubFiles As ArrayList
		''' <summary>
		''' Display text and lookup key; when empty, the tree shows Name instead.
		''' </summary>
		Public Text As String
		Public TextID As Integer
		Public Version As VersionUtils.BaslerVersion
	End Class

#End Region   ' PackageFile sub-class

#Region " PackageMetadata sub-class "

	''' <summary>
	''' Package-wide header. OpenPackage compares Product against the plug-in's device name and
	''' Version.ProgramCC against the supported CC version, and every args Initialize call receives
	''' it.
	''' </summary>
	Public Class PackageMetadata
		Public BuildDate As String
		Public Comments As String
		Public Contents As String
		Public PackageType As String
		Public PartNumber As String
		Public Product As String
		Public Version As VersionUtils.BaslerVersion
	End Class

#End Region   ' PackageMetadata sub-class

	''' <summary>
	''' Carries an upload status through exceptions; ProcessPackage, UploadFirmware and
	''' UploadLanguage turn it back into a returned status.
	''' </summary>
	Public Class PackageException
		Inherits Exception

		Private _status As IStatusView.StatusMessages

		Public Sub New(ByVal status As IStatusView.StatusMessages)
			_status = status
		End Sub

		Public Sub New(ByVal message As String, ByVal status As IStatusView.StatusMessages)
			MyBase.New(message)
			_status = status
		End Sub

		Public Sub New(ByVal message As String, ByVal innerException As Exception, ByVal status As IStatusView.StatusMessages)
			MyBase.New(message, innerException)
			_status = status
		End Sub

		''' <summary>
		''' Appends the status enum name to the base text; a message "Upload failed" with status
		''' WrongCategory reads "Upload failed: WrongCategory".
		''' </summary>
		Public Overrides ReadOnly Property Message() As String
			Get
				Return String.Format("{0}: {1}", MyBase.Message, Me.Status.ToString())
			End Get
		End Property   ' Message

		Public ReadOnly Property Status() As IStatusView.StatusMessages
			Get
				Return _status
			End Get
		End Property   ' Status


	End Class   ' PackageException

	''' <summary>
	''' Style upgrade entry. NewStyleNumber and each SerialNumbers item are stored encrypted and
	''' decrypted only when the details tree is built.
	''' </summary>
	Public Class UpgradePackageFile
		Public BuildDate As String
		Public Comments As String
		Public FileType As PackageFileTypes
		Public ID As String
		Public Name As String
		Public NameAndPath As String
		Public NewStyleNumber As String
		Public PartNumber As String
		Public Text As String
		Public TextID As Integer
		Public Version As VersionUtils.BaslerVersion
		Public SerialNumbers As List(Of String)
	End Class

	Public Enum KeyTypes
		UploadFile = 0
		PreUploadVersion = 1
		PostUploadStatus = 2
		PostUploadReboot = 3
		' The names BaslerIXSATROMainLibrary's PackageControllerHelper reads the screen object's key fields by.
		State = PreUploadVersion
		BitPosition = UploadFile
		Supplemental = PostUploadStatus
		Bulk = PostUploadReboot
	End Enum

	Public Enum LanguageUploadMethods
		Normal
		UploadAsCustom
		' Both send the language the normal way; only UploadAsCustom differs.
		CodeReset
		ProgramVersion
	End Enum

	''' <summary>
	''' Normal and Main share Firmware's value, so the Firmware case in _view_UploadFiles also
	''' covers them.
	''' </summary>
	Public Enum PackageModes
		Firmware
		StyleUpgrade
		Normal = Firmware
		Main = Firmware
	End Enum

	''' <summary>
	''' Member order matters: GetPackageFileTypeString uses the range System To TccFile, which
	''' covers System, ModemString, MainNVA, EXE, Archive and TccFile. A member inserted inside that
	''' range would also be shown by its enum name.
	''' </summary>
	Public Enum PackageFileTypes
		Unknown
		Metadata
		Firmware
		Language
		FirmwareCombined
		StyleUpgrade
		ParentChild
		Font
		LanguageCombined
		' Manifest types sent through the firmware upload; an Archive holds sub-files like
		' FirmwareCombined.
		System
		ModemString
		MainNVA
		EXE
		Archive
		TccFile
		MainLanguage = Language
	End Enum

	''' <summary>
	''' Reassigned by both extraction and deletion; after extraction it points at the DevicePackage
	''' subfolder itself.
	''' </summary>
	Private _tempPath As String = String.Empty
	''' <summary>
	''' Full paths of the extracted entries. It stays Nothing until the first extraction, which
	''' makes DeleteExtractedPackageFiles return at once.
	''' </summary>
	Private _tempFiles As List(Of String)
	Private _appName As String = String.Empty
	''' <summary>
	''' Cleared while code sets Checked values itself, so the ItemCheckChanged handler returns early
	''' instead of reapplying its selection rules to its own changes.
	''' </summary>
	Private _allowItemCheckChanged As Boolean = True

	''' <summary>
	''' Filled by the manifest parser together with _packageFiles; only style upgrade mode reads it.
	''' </summary>
	Private _upgradePackageFiles As New List(Of UpgradePackageFile)

	''' <summary>
	''' When set, the details trees show versions through ToStringWithCC instead of ToString.
	''' </summary>
	Protected _inTestMode As Boolean
	Private _fmArgs As IFirmwareManagerEventArgs2
	''' <summary>
	''' Private variable to hold the device package controller helper
	''' </summary>
	Private _pcHelper As IPackageControllerHelper
	''' <summary>
	''' Key to the variable to keep track of what type manipulation we
	''' are doing with the package controller.
	''' </summary>
	Private ReadOnly _packageMode As PackageModes
	''' <summary>
	''' WithEvents lets the Handles clauses below bind the view's events to this controller.
	''' </summary>
	Private WithEvents _view As DevicePackageView
	''' <summary>
	''' Passed to the open dialog as its starting folder.
	''' </summary>
	Private _initialDirectory As String

#End Region   ' Class Data

#Region "Constructors/Disposer"

	''' <summary>
	''' Only stores settings, picks a default title by mode when none is given, and builds the view.
	''' Firmware manager args are fetched later by ShowDialog and each upload.
	''' </summary>
	Public Sub New(ByVal pcHelper As IPackageControllerHelper,
	 ByVal mode As PackageModes, ByVal appName As String,
	 Optional viewTitle As String = "",
	 Optional initialDirectory As String = "")

		_pcHelper = pcHelper

		_packageMode = mode
		_appName = appName
		_initialDirectory = initialDirectory

		If String.IsNullOrWhiteSpace(viewTitle) Then
			If _packageMode = PackageModes.StyleUpgrade Then
				viewTitle = ml_string(795, "Basler Electric Device Style Upgrade")
			Else
				viewTitle = ml_string(132, "Basler Electric Device Package Uploader")
			End If
		End If

		' This create the device package viewer to handle the UI
		_view = New DevicePackageView(_packageMode)
		_view.Text = viewTitle
	End Sub

	''' <summary>
	''' DeleteExtractedPackageFiles catches its own errors, so disposal still reaches the args and
	''' the view. A second call finds both fields already Nothing and skips them.
	''' </summary>
	Public Overridable Overloads Sub Dispose() Implements IDisposable.Dispose
		' Remove the temp files
		DeleteExtractedPackageFiles()

		' Clean up the frm args if we have one.
		If _fmArgs IsNot Nothing Then
			_fmArgs.Dispose()
		End If
		_fmArgs = Nothing

		' Clean up the view if we have one.
		If _view IsNot Nothing Then
			_view.Dispose()
		End If
		_view = Nothing
	End Sub   ' Dispose

#End Region   ' Constructors/Disposer

#Region " Properties "

	''' <summary>
	''' Returns the same list instance every time; OpenPackage clears and refills it rather than
	''' replacing it.
	''' </summary>
	Protected ReadOnly Property PackageFiles() As List(Of PackageFile)
		Get
			Return _packageFiles
		End Get
	End Property   ' PackageFiles

	Protected ReadOnly Property FMArgs() As IFirmwareManagerEventArgs2
		Get
			Return _fmArgs
		End Get
	End Property   ' FMArgs

#End Region   ' Properties

#Region " Public Methods "

	''' <summary>
	''' Args must exist before the modal loop because OpenPackage reads _fmArgs.DeviceName and
	''' PackageFileCCVersion.
	''' </summary>
	Public Sub ShowDialog()
		' Update the frmargs
		GetNewFMArgs()

		' Set the view dialog
		_view.ShowDialog()
	End Sub   ' ShowDialog

#End Region  ' Public Methods 

#Region " Protected Methods "

	''' <summary>
	''' Counts checked nodes through CheckedItems(True). With none checked, it shows a mode-specific
	''' message and returns False so no upload starts.
	''' </summary>
	Private Function AreFilesChecked(ByVal fileListCheckedTreeView As HMICheckedTreeView) As Boolean
		Dim value As Boolean

		' Make sure that a file is selected.  If not, then display a message
		' and exit.
		If fileListCheckedTreeView.CheckedItems(True).Count <= 0 Then
			Dim msgAndTitle As String
			If _packageMode = PackageModes.StyleUpgrade Then
				msgAndTitle = "You must select an upgrade package before proceeding."
				MessageBox.Show(msgAndTitle, "Select an Upgrade Package", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Else
				msgAndTitle = ml_string(133, "You must select a file to upload before proceeding.")
				MessageBox.Show(msgAndTitle, ml_string(134, "Select a File"),
								MessageBoxButtons.OK, MessageBoxIcon.Information)
			End If
			value = False
		Else
			value = True
		End If

		Return value
	End Function

	''' <summary>
	''' Uploads sub-files in order. A Done result is remembered and the loop continues.
	''' PackageSkipped, whether returned or thrown, moves to the next sub-file. Any other status
	''' stops the loop and is returned at once. Examples: [Skipped, Done, Skipped] gives Done;
	''' [Skipped, Skipped] or an empty list gives BadDevicePackage; [Done, WrongCategory] gives
	''' WrongCategory.
	''' </summary>
	Private Function ProcessFirmwareCombinedPackageFile(ByVal package As PackageFile) As IStatusView.StatusMessages
		Dim value As IStatusView.StatusMessages
		Dim skipFPGA As Boolean = False

		For Each pkg As PackageFile In package.SubFiles
			Try
				log.Verbose(String.Format("Processing package: {0}", pkg.Name))
				Dim result As IStatusView.StatusMessages = UploadFirmware(pkg)
				Select Case result
					Case IStatusView.StatusMessages.Done
						skipFPGA = True
					Case IStatusView.StatusMessages.PackageSkipped
						Continue For
					Case Else
						Return result
				End Select
			Catch ex As PackageException
				If ex.Status = IStatusView.StatusMessages.PackageSkipped Then
					Continue For
				Else
					' Other PackageExceptions and any other exceptions leave this method;
					' ProcessPackage converts them into a status.
					Throw
				End If
			End Try
		Next

		If skipFPGA Then
			value = IStatusView.StatusMessages.Done
		Else
			value = IStatusView.StatusMessages.BadDevicePackage
		End If

		Return value
	End Function   ' ProcessFirmwareCombinedPackageFile

	Private Function ProcessFirmwarePackageFile(ByVal package As PackageFile) As IStatusView.StatusMessages
		Return UploadFirmware(package)
	End Function   ' ProcessFirmwarePackageFile

	''' <summary>
	''' Returns True when the user declines, so the status list is not turned red. Each checked node
	''' is matched by Text against every PackageFile, and every entry with that Text is processed. A
	''' non-Done status counts as an error unless the helper's IgnoreError accepts it. The helper
	''' may also supply the text shown in place of the status message.
	''' </summary>
	Private Function ProcessFirmwareUpload(ByVal checkedItems As List(Of TreeNode),
											ByVal statusListBox As ListBox) As Boolean
		Dim value As Boolean

		' Is the user sure?
		Dim msgAndTitle As String = ml_string(135, "Are you sure you want to proceed with the device upload?")
		If MessageBox.Show(msgAndTitle, ml_string(136, "Proceed With Device Upload?"),
						   MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
			Return True   ' Not really a failure.  User canceled out of the upload
		End If

		' Loop through the list of selected items.
		Dim fileTypeStr As String = String.Empty
		Dim errorStr As String = String.Empty
		Dim HasErrorOccurred As Boolean = False
		Try
			For i As Integer = 0 To checkedItems.Count - 1
				' For each one, find the corresponding checked item in _packageFiles.  Then perform the action based on it's PackageFileTypes
				' property.
				errorStr = String.Empty
				If _packageFiles IsNot Nothing AndAlso _packageFiles.Count > 0 Then
					For Each pkg As PackageFile In _packageFiles
						If pkg.Text = checkedItems.Item(i).Text Then
							' Only the last checked item requests logout on disconnect, so the
							' device session can carry over between items. With three checked
							' items, only i = 2 sets it True.
							FMArgs.RequestLogoutOnDisconnect = (i = checkedItems.Count - 1)
							Dim status As IStatusView.StatusMessages = 0
							fileTypeStr = GetPackageFileTypeString(pkg.FileType)
							log.Verbose(String.Format("Processing package: {0}", pkg.Name))
							status = ProcessPackage(pkg, fileTypeStr)
							' IgnoreError is consulted only for non-Done results because AndAlso
							' short-circuits. For Done, errorStr stays empty and the status text
							' fills it below.
							If status <> IStatusView.StatusMessages.Done AndAlso
							   Not _pcHelper.IgnoreError(pkg, FMArgs, errorStr) Then
								HasErrorOccurred = True
							End If
							If String.IsNullOrWhiteSpace(errorStr) Then
								errorStr = StatusUtils.GetStatusMessageString(status)
							End If
							Dim s As String = String.Format("{0} {1}", fileTypeStr, errorStr)
							statusListBox.Items.Add(s)
							log.Info(s)
						End If
					Next pkg
				End If
			Next i

		Catch ex As System.Exception
			log.[Error](ex)
			statusListBox.Items.Add(String.Format("{0} {1} ({2})", fileTypeStr, errorStr, StatusUtils.GetStatusMessageString(IStatusView.StatusMessages.WrongCategory)))
			HasErrorOccurred = True
		End Try
		value = Not HasErrorOccurred
		Return value
	End Function   ' ProcessFirmwareUpload

	''' <summary>
	''' Font packages go through the same language upload path.
	''' </summary>
	Private Function ProcessFontPackageFile(ByVal package As PackageFile) As IStatusView.StatusMessages
		Return UploadLanguage(package)
	End Function

	''' <summary>
	''' Non-Language sub-files are ignored. The first Language sub-file whose upload returns
	''' anything other than PackageSkipped decides the result. For [Font, Language skipped, Language
	''' Done], the result is Done and any later sub-files are not tried. If all are skipped or none
	''' are Language, the result is 0.
	''' </summary>
	Private Function ProcessLanguageCombindedPackageFile(ByVal package As PackageFile) As IStatusView.StatusMessages
		' For combined language packages, we loop through each sub-file and upload the needed ones.
		For i As Integer = 0 To package.SubFiles.Count - 1
			Dim pkg As PackageFile = DirectCast(package.SubFiles(i), PackageFile)
			If pkg.FileType = PackageFileTypes.Language Then
				Dim result As IStatusView.StatusMessages = UploadLanguage(pkg)
				If result <> IStatusView.StatusMessages.PackageSkipped Then
					Return result
				End If
			End If
		Next i
		' If we have nothing to process, return no status message.
		Return 0
	End Function   ' ProcessLanguageCombindedPackageFile


	Private Function ProcessLanguagePackageFile(ByVal package As PackageFile) As IStatusView.StatusMessages
		Return UploadLanguage(package)
	End Function   ' ProcessLanguagePackageFile

	''' <summary>
	''' Dispatches on FileType. Types with no case, such as Metadata, StyleUpgrade, ParentChild and
	''' Unknown, return 0. fileTypeStr is ByRef so the Language case can extend the label, for
	''' example "Language (en)". A PackageException yields its status; any other exception yields 0.
	''' </summary>
	Protected Function ProcessPackage(ByVal package As PackageFile, ByRef fileTypeStr As String) As IStatusView.StatusMessages
		Dim status As IStatusView.StatusMessages = 0
		Try
			Select Case package.FileType
				Case PackageFileTypes.Firmware, PackageFileTypes.System, PackageFileTypes.ModemString, PackageFileTypes.MainNVA, PackageFileTypes.EXE, PackageFileTypes.TccFile
					status = ProcessFirmwarePackageFile(package)
				Case PackageFileTypes.FirmwareCombined, PackageFileTypes.Archive
					status = ProcessFirmwareCombinedPackageFile(package)
				Case PackageFileTypes.Language
					status = ProcessLanguagePackageFile(package)
					' Show the language on the status message (Language en)
					fileTypeStr = String.Format("{0} ({1})", fileTypeStr, package.Language)
				Case PackageFileTypes.LanguageCombined
					status = ProcessLanguageCombindedPackageFile(package)
				Case PackageFileTypes.Font
					status = ProcessFontPackageFile(package)
				Case Else
					' Do nothing
			End Select
		Catch ex As PackageException
			log.[Error](ex)
			status = ex.Status
		Catch ex As System.Exception
			log.[Error](ex)
			status = 0
		End Try
		Return status
	End Function   ' ProcessPackage

	''' <summary>
	''' Each checked node matched by Text has its upgrade args set, a device chosen, and
	''' StyleUpgradeManager2 run. Only UpgradeComplete counts as success; otherwise the selected
	''' device is cleared and False is returned. The Finally block writes the status line even when
	''' a PackageException is rethrown, and _view_UploadFiles then catches that exception.
	''' </summary>
	Private Function ProcessStyleUpgrade(ByVal checkedItems As List(Of TreeNode),
										 ByVal statusListBox As ListBox) As Boolean
		Dim value As Boolean = True
		Dim statusMessage As String

		' Loop through the list of selected items.
		For i As Integer = 0 To checkedItems.Count - 1
			' For each one, find the corresponding checked item in _upgradePackageFiles.  Then perform the action based on it's PackageFileTypes
			' property.
			If _upgradePackageFiles IsNot Nothing AndAlso _upgradePackageFiles.Count > 0 Then
				For Each pkg As UpgradePackageFile In _upgradePackageFiles
					If pkg.Text = checkedItems.Item(i).Text Then
						Dim fileTypeStr As String = GetPackageFileTypeString(pkg.FileType)
						Dim status As IStatusView.StatusMessages = IStatusView.StatusMessages.Done
						Try
							If Not SetupStyleUpgradeArgs(pkg) Then
								Throw New PackageException(IStatusView.StatusMessages.WrongCategory)
							End If
							If Not SetDeviceDirectory() Then
								Throw New PackageException(IStatusView.StatusMessages.OperationCanceled)
							End If

							Using UpgradeManager As New StyleUpgradeManager2(_fmArgs, _pcHelper)
								status = UpgradeManager.UpgradeStyleNumber(_view)
								If status <> IStatusView.StatusMessages.UpgradeComplete Then
									_fmArgs.SelectedDevice = Nothing
									value = False
								End If
							End Using
						Catch ex As PackageException
							status = ex.Status
							value = False
							Throw
						Finally
							statusMessage = StatusUtils.GetStatusMessageString(status)
							Dim s As String = String.Format("{0} {1}", fileTypeStr, statusMessage)
							statusListBox.Items.Add(s)
							log.Info(s)
						End Try
					End If
				Next pkg
			End If
		Next i

		Return value
	End Function   ' ProcessStyleUpgrade

	''' <summary>
	''' Sets the selected device in FMArgs. If connected to IXSATRO, uses selected device from IXSATRO.
	''' If not connected, the NewConnectionSelector form is displayed.
	''' </summary>
	''' <returns>
	''' Returns a boolean indicating success 
	''' </returns>
	Private Function SetDeviceDirectory() As Boolean
		' There are three paths. If the application is connected, its selected device and that
		' device's default connect method are reused, or False is returned when it has none. If a
		' connection needs initializing, a selector dialog is shown. Otherwise the existing
		' selection is kept and True is returned.
		Dim value As Boolean

		If _fmArgs.IsAppConnected Then
			If _fmArgs.AppSelectedDevice Is Nothing Then
				Return False
			End If
			_fmArgs.SelectedDevice = _fmArgs.AppSelectedDevice
			_fmArgs.ConnMethod = _fmArgs.AppSelectedDevice.DefaultConnectMethod

		ElseIf FMArgs.ConnectionNeedsInitialized Then
			' Display the connect form to the user.
			Dim connectForm As New NewConnectionSelector(_fmArgs.DeviceName)
			' The selector receives CommSettings built from the current settings with
			' auto-reconnect and option editing off and download after connect or reconnect on. A
			' Nothing result means the user backed out.
			Dim dir As DeviceDirectory = connectForm.GetSelectedDevice(_fmArgs.ConnectionList,
				_fmArgs.AvailableDevices, New CommSettings(_fmArgs.CommSettings) With
				{
			 .AutoReconnectEnable = False,
			 .DownloadAfterInitConnect = True,
			 .DownloadAfterReconnect = True,
			 .InitConnectOptionEdit = False,
			 .HasAdvancedConnectProp = False
				},
				String.Format(ml_string(731, "{0} Selection"), _fmArgs.DeviceName),
				ml_string(732, "Select"),
				False,
				_view)
			If dir Is Nothing Then
				Return False
			End If
			_fmArgs.SelectedDevice = dir
			_fmArgs.ConnMethod = connectForm.ConnMethod
		End If

		value = True
		Return value
	End Function

	''' <summary>
	''' Combines the package header with this entry; a False result means the args rejected the
	''' package.
	''' </summary>
	Private Function SetupFirmwarePackageArgs(ByVal package As PackageFile) As Boolean
		Return _fmArgs.Initialize(_metaData, package)
	End Function   ' SetupFirmwarePackageArgs

	''' <summary>
	''' Same as the firmware variant, but uses the Initialize overload that takes an upgrade entry.
	''' </summary>
	Private Function SetupStyleUpgradeArgs(ByVal package As UpgradePackageFile) As Boolean
		Return _fmArgs.Initialize(_metaData, package)
	End Function   ' SetupStyleUpgradeArgs

	''' <summary>
	''' A rejected Initialize throws WrongCategory to the caller, because it happens before the Try.
	''' Cancelling the device choice returns OperationCanceled, and the Finally block still disposes
	''' the manager. This method calls Disconnect, with logout requested, only when an exception
	''' occurs.
	''' </summary>
	Private Function UploadFirmware(ByVal package As PackageFile) As IStatusView.StatusMessages
		Dim status As IStatusView.StatusMessages = 0

		' Update the firmware manager args with the selected package information
		If Not _fmArgs.Initialize(_metaData, package) Then
			Throw New PackageException(IStatusView.StatusMessages.WrongCategory)
		End If

		' Create a new firmware manager to handle the changes.
		Dim fm As New FirmwareManager2(_fmArgs, _pcHelper)
		Try
			' Select the device to connect to if the connection needs initializing
			If FMArgs.ConnectionNeedsInitialized Then
				If Not SetDeviceDirectory() Then
					Return IStatusView.StatusMessages.OperationCanceled
				End If
			End If

			' Always run send firmware even if no firmware is present.
			status = fm.SendFirmware(package, _view)

		Catch ex As PackageException
			FMArgs.RequestLogoutOnDisconnect = True
			fm.Disconnect(True, Nothing)

			status = ex.Status
		Catch ex As System.Exception
			log.[Error](ex)

			' Failed uploading one or more files to the device.
			FMArgs.RequestLogoutOnDisconnect = True
			fm.Disconnect(True, Nothing)

			status = 0
		Finally
			' Dispose the firmware manager.
			fm.Dispose()
			fm = Nothing
		End Try
		Return status
	End Function   ' UploadFirmware

	''' <summary>
	''' Unlike UploadFirmware, a rejected Initialize returns OperationCanceled instead of throwing.
	''' The Finally block calls Disconnect(True, Nothing) after every upload attempt, successful or
	''' not.
	''' </summary>
	Private Function UploadLanguage(ByVal package As PackageFile) As IStatusView.StatusMessages
		Dim value As IStatusView.StatusMessages = Nothing

		' Update the firmware manager args with the selected package information
		If SetupFirmwarePackageArgs(package) Then
			If Not FMArgs.ConnectionNeedsInitialized OrElse SetDeviceDirectory() Then
				' Create a new firmware manager to handle the changes.
				Dim fm As New FirmwareManager2(_fmArgs, _pcHelper)
				Try
					value = fm.UploadLanguage(package, _view)
				Catch ex As PackageException
					value = ex.Status
				Catch ex As System.Exception
					value = 0
				Finally
					fm.Disconnect(True, Nothing)
					fm.Dispose()
					fm = Nothing
				End Try
			Else
				value = IStatusView.StatusMessages.OperationCanceled
			End If
		Else
			value = IStatusView.StatusMessages.OperationCanceled
		End If
		Return value
	End Function   ' UploadLanguage

#Region " View Event Handlers "

	''' <summary>
	''' EndUpdate runs in Finally so the control resumes drawing even if Clear throws.
	''' </summary>
	Protected Overridable Sub _view_InitFileList(ByVal lstBox As HMICheckedTreeView) Handles _view.InitFileList
		Try
			lstBox.BeginUpdate()
			lstBox.Nodes.Clear()
		Finally
			lstBox.EndUpdate()
		End Try
	End Sub   ' _view_InitFileList

	''' <summary>
	''' Restores single-selection, single-column layout each time the view asks for a reset.
	''' </summary>
	Protected Overridable Sub _view_InitStatusList(ByVal lstBox As ListBox) Handles _view.InitStatusList
		Try
			lstBox.BeginUpdate()
			lstBox.Items.Clear()
			lstBox.SelectionMode = SelectionMode.One
			lstBox.MultiColumn = False
		Finally
			lstBox.EndUpdate()
		End Try
	End Sub   ' _view_InitStatusList

	''' <summary>
	''' The guard flag stops re-entry while this handler unchecks nodes itself. Style upgrade mode
	''' keeps only the node just changed checked. Firmware mode asks the helper whether several
	''' files may be checked. If not, it unchecks other checked firmware entries: all of them when
	''' no exception list is returned, otherwise only when both the other node and e.Node appear in
	''' the list.
	''' </summary>
	Protected Overridable Sub _view_ItemCheckChanged(ByVal checkedTreeView As HMICheckedTreeView, ByVal e As TreeViewEventArgs) Handles _view.ItemCheckChanged
		Try
			If Not _allowItemCheckChanged Then Return
			_allowItemCheckChanged = False
			If _packageMode = PackageModes.StyleUpgrade Then
				'Only allow one file to be checked at a time.
				If checkedTreeView.CheckedItems(True).Count > 1 Then
					Dim itemList As List(Of TreeNode) = checkedTreeView.CheckedItems(True)
					For i As Integer = 0 To itemList.Count - 1
						If itemList(i) IsNot e.Node Then
							itemList(i).Checked = False
						End If
					Next i
				End If
				Exit Sub
			Else
				Dim exceptionList As String() = Nothing
				If checkedTreeView.CheckedItems(True).Count > 1 Then
					' With an exception list {"A","B"} and A checked, checking B unchecks A if A
					' is a firmware entry. Checking C instead leaves A checked.
					If Not _pcHelper.AllowMultipleFirmwareFileSelection(exceptionList) Then
						Dim nodeList As List(Of TreeNode) = checkedTreeView.GetListOfAllNodes(True)
						For i As Integer = 0 To nodeList.Count - 1
							If nodeList(i) IsNot e.Node AndAlso
								nodeList(i).Checked Then
								Dim s As String = nodeList(i).Text

								' See if there is no exception list or the item is in the exception list
								If exceptionList Is Nothing OrElse
									(Array.IndexOf(exceptionList, s) <> -1 AndAlso
									Array.IndexOf(exceptionList, e.Node.Text) <> -1) Then
									' See if the checked item is iteself a firmware package
									If IsFirmwarePackage(s) Then
										nodeList(i).Checked = False
									End If
								End If
							End If
						Next i
					End If
				End If
			End If

			' If the user checked, a language package, make sure any other language
			' packages that were checked are unchecked.
			Dim treeView As HMICheckedTreeView = checkedTreeView
			treeView.BeginUpdate()
			If _packageFiles IsNot Nothing AndAlso _packageFiles.Count > 0 Then
				' The enumerator is kept so the inner scan can Reset and walk _packageFiles again
				' for each checked node.
				Dim pkgEnum As IEnumerator = DirectCast(_packageFiles.GetEnumerator(), IEnumerator)
				Dim pkg As PackageFile = Nothing
				Dim found As Boolean = False
				While pkgEnum.MoveNext()
					pkg = DirectCast(pkgEnum.Current, PackageFile)
					If (pkg.Text = e.Node.Text OrElse pkg.Name = e.Node.Text) AndAlso pkg.FileType = PackageFileTypes.Language Then
						found = True
						Exit While
					End If
				End While

				' Runs only when the changed node is a checked Language entry. It unchecks every
				' checked Language node, including e.Node itself, and the line after the loop
				' checks e.Node again.
				If found AndAlso e.Node.Checked Then
					' we found our language package that needs updated.
					' Turn off any other checked language packages
					Dim nodeList As List(Of TreeNode) = checkedTreeView.GetListOfAllNodes(True)
					For i As Integer = 0 To nodeList.Count - 1
						If nodeList(i).Checked Then
							pkgEnum.Reset()
							While pkgEnum.MoveNext()
								Dim p As PackageFile = DirectCast(pkgEnum.Current, PackageFile)
								If (p.Text = nodeList(i).Text OrElse p.Name = nodeList(i).Text) AndAlso p.FileType = PackageFileTypes.Language Then
									nodeList(i).Checked = False
									Exit While
								End If
							End While
						End If
					Next i
					e.Node.Checked = True
				End If
			End If
			treeView.EndUpdate()
		Catch ex As System.Exception
			log.Error(ex)
		Finally
			_allowItemCheckChanged = True
		End Try
	End Sub   ' _view_ItemCheckChanged

	''' <summary>
	''' Shows the details of the selected file.
	''' </summary>
	Protected Overridable Sub _view_SelectedItemChanged(ByVal checkedTreeView As HMICheckedTreeView, ByVal detailsCtl As TreeView) Handles _view.SelectedItemChanged
		Try
			' Style upgrade details show one entry's fields; firmware details also nest a node for
			' each sub-file, recursively.
			If _packageMode = PackageModes.StyleUpgrade Then
				If checkedTreeView.SelectedNode Is Nothing Then Exit Sub
				Dim selectedItem As String = checkedTreeView.SelectedNode.Text
				For Each pkg As UpgradePackageFile In _upgradePackageFiles
					If pkg.Text = selectedItem Then
						detailsCtl.BeginUpdate()
						detailsCtl.Nodes.Clear()
						Dim node As TreeNode = GetPackageDetailsTreeNode(pkg)
						detailsCtl.Nodes.Add(node)
						detailsCtl.ExpandAll()
						detailsCtl.EndUpdate()
						detailsCtl.SelectedNode = node
						Exit For
					End If
				Next pkg
			Else
				If checkedTreeView.SelectedNode Is Nothing Then Exit Sub
				Dim selectedItem As String = checkedTreeView.SelectedNode.Text
				For Each pkg As PackageFile In _packageFiles
					If pkg.Text = selectedItem Then
						detailsCtl.BeginUpdate()
						detailsCtl.Nodes.Clear()
						Dim node As TreeNode = GetPackageDetailsTreeNode(pkg)
						AddDetailTreeNodesFromSubFiles(pkg, node)
						detailsCtl.Nodes.Add(node)
						detailsCtl.ExpandAll()
						detailsCtl.EndUpdate()
						Exit For
					End If
				Next pkg
			End If
		Catch ex As System.Exception
			log.[Error](ex)
		End Try
	End Sub   ' _view_SelectedItemChanged

	''' <summary>
	''' A cancelled dialog returns an empty path, which fails File.Exists and leaves the view
	''' untouched. Upload stays disabled until OpenPackage succeeds.
	''' </summary>
	Protected Overridable Sub _view_OpenPackage() Handles _view.OpenPackage
		Dim pkgDir As String

		pkgDir = GetPackageNameAndPath()
		If File.Exists(pkgDir) Then
			' Update the view so we have some feed back that something happened.
			_view.uiFileName.Text = pkgDir
			_view.uiPackageFiles.Nodes.Clear()
			_view.uiFileDetails.Nodes.Clear()
			_view.uiUploadButton.Enabled = False
			_view.Refresh()
			If OpenPackage(pkgDir) Then   ' Load the package
				' Fill the view with the package contents
				UpdateFileListFromPackageFiles(_view.uiPackageFiles)
				_view.uiUploadButton.Enabled = True
			Else
				' Package was corrupt etc.
				_view.uiUploadButton.Enabled = False
				_view.uiPackageFiles.Nodes.Clear()
			End If
		End If
	End Sub   ' _view_OpenPackage

	''' <summary>
	''' Fresh args are fetched for every upload. If an exception escapes the mode-specific
	''' processing, result stays False, so the status list turns red.
	''' </summary>
	Private Sub _view_UploadFiles(ByVal fileListCheckedTreeView As HMICheckedTreeView,
									  ByVal statusListBox As ListBox) Handles _view.UploadFiles
		If AreFilesChecked(fileListCheckedTreeView) Then
			statusListBox.BackColor = SystemColors.Window
			statusListBox.ForeColor = SystemColors.WindowText
			statusListBox.Items.Clear()

			Dim result As Boolean = False
			Try
				GetNewFMArgs()
				Select Case _packageMode
					Case PackageModes.Firmware
						result = ProcessFirmwareUpload(fileListCheckedTreeView.CheckedItems(True), statusListBox)
					Case PackageModes.StyleUpgrade
						result = ProcessStyleUpgrade(fileListCheckedTreeView.CheckedItems(True), statusListBox)
				End Select
			Catch ex As System.Exception
				log.[Error](ex)
			End Try
			If Not result Then statusListBox.BackColor = Color.Red
			If Not result Then statusListBox.ForeColor = Color.White
		End If
	End Sub   ' _view_UploadFiles

#End Region   ' View Event Handlers

	''' <summary>
	''' Recurses through nested SubFiles, attaching each sub-file's details node under its parent's
	''' node, so the tree depth matches the nesting.
	''' </summary>
	Protected Sub AddDetailTreeNodesFromSubFiles(ByVal package As PackageFile, ByVal parentNode As TreeNode)
		If package.SubFiles IsNot Nothing Then
			For i As Integer = 0 To package.SubFiles.Count - 1
				Dim pkgFile As PackageFile = DirectCast(package.SubFiles(i), PackageFile)
				Dim node As TreeNode = GetPackageDetailsTreeNode(pkgFile)
				parentNode.Nodes.Add(node)
				AddDetailTreeNodesFromSubFiles(pkgFile, node)
			Next i
		End If
	End Sub   ' AddDetailTreeNodesFromSubFiles

	''' <summary>
	''' The previous args are disposed first, so at most one instance is live. If no handler
	''' supplies new args, the method throws and leaves _fmArgs Nothing.
	''' </summary>
	Protected Sub GetNewFMArgs()
		If _fmArgs IsNot Nothing Then
			_fmArgs.Dispose()
			_fmArgs = Nothing
		End If

		Dim newArgs As IFirmwareManagerEventArgs2 = Nothing
		RaiseEvent NewFMArgsRequested(newArgs)
		If newArgs Is Nothing Then
			Throw New NullReferenceException("NewFMArgsRequestedEvent is not being handled.")
		Else
			_fmArgs = newArgs
		End If
	End Sub   ' GetNewFMArgs

	''' <summary>
	''' Builds one node titled with Text and children of the form "Label: value", such as "Name:
	''' main.hex". Type is always added; other lines are skipped when empty, and in Visual Basic a
	''' Nothing string also compares equal to String.Empty. A given parentNode is filled in place
	''' instead of creating a new node.
	''' </summary>
	Protected Function GetPackageDetailsTreeNode(ByVal package As PackageFile,
												 Optional ByVal parentNode As TreeNode = Nothing) As TreeNode
		Dim node As TreeNode

		If parentNode IsNot Nothing Then
			node = parentNode
		Else
			node = New TreeNode
		End If

		With node
			.Text = package.Text
			Dim col1Template As String = "{0}{1}"
			Dim fileDetailsTemplate As String = "{0} {1}"
			Dim col1Str As String
			Dim value As String

			col1Str = String.Format(col1Template, ml_string(730, "Name"), _FILE_DETAILS_COL1_SUFFIX)
			value = package.Name
			If value <> String.Empty Then
				.Nodes.Add(String.Format(fileDetailsTemplate, col1Str, value))
			End If

			col1Str = String.Format(col1Template, ml_string(138, "Type"), _FILE_DETAILS_COL1_SUFFIX)
			value = GetPackageFileTypeString(package.FileType)
			.Nodes.Add(String.Format(fileDetailsTemplate, col1Str, value))

			' Only Language entries get an extra line with their language code.
			Select Case package.FileType
				Case PackageFileTypes.Language
					col1Str = String.Format(col1Template, GetPackageFileTypeString(PackageFileTypes.Language), _FILE_DETAILS_COL1_SUFFIX)
					value = package.Language
					If value <> String.Empty Then
						.Nodes.Add(String.Format(fileDetailsTemplate, col1Str, value))
					End If
			End Select

			col1Str = String.Format(col1Template, ml_string(139, "Version"), _FILE_DETAILS_COL1_SUFFIX)
			If package.Version IsNot Nothing Then
				If _inTestMode Then
					value = package.Version.ToStringWithCC()
				Else
					value = package.Version.ToString()
				End If
			Else
				value = String.Empty
			End If
			If value <> String.Empty Then
				.Nodes.Add(String.Format(fileDetailsTemplate, col1Str, value))
			End If

			col1Str = String.Format(col1Template, ml_string(140, "Build Date"), _FILE_DETAILS_COL1_SUFFIX)
			value = package.BuildDate
			If value <> String.Empty Then
				.Nodes.Add(String.Format(fileDetailsTemplate, col1Str, value))
			End If

			col1Str = String.Format(col1Template, ml_string(141, "Part Number"), _FILE_DETAILS_COL1_SUFFIX)
			value = package.PartNumber
			If value <> String.Empty Then
				.Nodes.Add(String.Format(fileDetailsTemplate, col1Str, value))
			End If
		End With
		Return node
	End Function   ' GetPackageDetailsTreeNode

	''' <summary>
	''' A field that fails to decrypt is left out, and a serial number that fails is logged and
	''' skipped. The "Serial Numbers" node is always added, even when it ends up empty.
	''' </summary>
	Protected Function GetPackageDetailsTreeNode(ByVal package As UpgradePackageFile,
												 Optional ByVal parentNode As TreeNode = Nothing) As TreeNode
		Dim crypto As New CryptographyUtils(CryptographyUtils.EncryptionType.Rijndael,
											SECURITY_KEY, SECURITY_IV)
		Dim node As TreeNode

		If parentNode IsNot Nothing Then
			node = parentNode
		Else
			node = New TreeNode
		End If

		With node
			.Text = package.Text
			Dim textTemplate As String = "{0}{1}"
			Dim fileDetailsTemplate As String = "{0} {1}"
			Dim propertyName As String
			Dim propertyValue As String

			propertyName = String.Format(textTemplate, ml_string(138, "Type"), _FILE_DETAILS_COL1_SUFFIX)
			propertyValue = GetPackageFileTypeString(package.FileType)
			.Nodes.Add(String.Format(fileDetailsTemplate, propertyName, propertyValue))

			propertyName = String.Format(textTemplate, ml_string(800, "New Style Number"), _FILE_DETAILS_COL1_SUFFIX)
			Try
				propertyValue = crypto.Decrypt(package.NewStyleNumber)
			Catch ex As System.Exception
				propertyValue = String.Empty
			End Try
			If propertyValue <> String.Empty Then
				.Nodes.Add(String.Format(fileDetailsTemplate, propertyName, propertyValue))
			End If

			propertyName = String.Format(textTemplate, ml_string(139, "Version"), _FILE_DETAILS_COL1_SUFFIX)
			If package.Version IsNot Nothing Then
				If _inTestMode Then
					propertyValue = package.Version.ToStringWithCC()
				Else
					propertyValue = package.Version.ToString()
				End If
			Else
				propertyValue = String.Empty
			End If
			If propertyValue <> String.Empty Then
				.Nodes.Add(String.Format(fileDetailsTemplate, propertyName, propertyValue))
			End If

			propertyName = String.Format(textTemplate, ml_string(140, "Build Date"), _FILE_DETAILS_COL1_SUFFIX)
			propertyValue = package.BuildDate
			If propertyValue <> String.Empty Then
				.Nodes.Add(String.Format(fileDetailsTemplate, propertyName, propertyValue))
			End If

			propertyName = String.Format(textTemplate, ml_string(141, "Part Number"), _FILE_DETAILS_COL1_SUFFIX)
			propertyValue = package.PartNumber
			If propertyValue <> String.Empty Then
				.Nodes.Add(String.Format(fileDetailsTemplate, propertyName, propertyValue))
			End If

			' Get list of serial numbers
			Dim node2 As TreeNode = .Nodes.Add(ml_string(801, "Serial Numbers"))
			For Each item As String In package.SerialNumbers
				Try
					node2.Nodes.Add(crypto.Decrypt(item))
				Catch ex As System.Exception
					log.Info("Upgrade file contained an invalid serial number.")
				End Try
			Next
		End With
		Return node
	End Function   ' GetPackageDetailsTreeNode

	''' <summary>
	''' Any previous extraction is removed first. Success needs extraction, a parsed manifest, a
	''' product equal to _fmArgs.DeviceName, and a package CC no newer than
	''' _fmArgs.PackageFileCCVersion. For example, a ProgramCC of 5 against a supported 4 is
	''' refused, while 4 against 4 opens.
	''' </summary>
	Protected Function OpenPackage(ByVal fileName As String) As Boolean
		Dim success As Boolean = False

		DeleteExtractedPackageFiles()
		If ExtractPackageToTempDirectory(fileName) Then
			If AddPackageFiles() Then

				If (_metaData.Product <> _fmArgs.DeviceName) Then
					' If products don't match, then we have a killer error, with no override allowed.
					Dim warning As String = String.Format(
					  "The '{0}' package is not compatible with the '{1}' plug-in.",
					  _metaData.Product, _fmArgs.DeviceName)
					Dim warningForCustomMsgBox As String = String.Format(
					  ml_string(773, "The '{0}' package is not compatible with the '{1}' plug-in."),
					  _metaData.Product, _fmArgs.DeviceName)
					Dim titleMsg As String = String.Format(
					 ml_string(729, "Package Not Compatible With '{0}'"), _fmArgs.DeviceName)

					' The box shows the translated text, while the log records the untranslated
					' text.
					CustomMessageBoxController.ShowMessage(_view, warningForCustomMsgBox, "", titleMsg, MessageBoxButtons.OK, MessageBoxIcon.Warning, False, True)
					log.Info(warning)
				ElseIf _metaData.Version.ProgramCC > _fmArgs.PackageFileCCVersion Then
					' Load the text that might show up in both locations.
					Dim warning As String = String.Format(
					  "The package file '{0}' indicates there is a new version of {1} required to open it." &
					  "  Please contact Basler Electric (www.basler.example) for the new version of {1}.",
					  fileName, "IXSATROPlus")
					' The box names only the file, through Path.GetFileName, while the log keeps
					' the full path.
					Dim warningForCustomMsgBox As String = String.Format(
					  ml_string(777, "The package file '{0}' indicates there is a new version of {1} required to open it." &
					   "  Please contact Basler Electric (www.basler.example) for the new version of {1}."),
					  Path.GetFileName(fileName), "IXSATROPlus®")
					Dim titleMsg As String = String.Format(
					  ml_string(776, "New {0} Available"), "IXSATROPlus®")

					CustomMessageBoxController.ShowMessage(_view, warningForCustomMsgBox, "", titleMsg, MessageBoxButtons.OK, MessageBoxIcon.Warning, False, True)
					log.Info(warning)
				Else
					success = True
				End If
			Else
				log.Verbose("OpenPackage: ERROR - Adding Package Files!")
			End If
		Else
			MessageBox.Show(ml_string(151, "Failed to extract files from device package!"),
							ml_string(152, "Device Package Open Failed!"),
							MessageBoxButtons.OK, MessageBoxIcon.Warning)
		End If

		Return success
	End Function   ' OpenPackage

	''' <summary>
	''' The guard flag is cleared so Checked assignments here do not run the check handler's rules.
	''' Style upgrade mode lists every non-metadata entry checked. Firmware mode groups entries
	''' under parent nodes and leaves them unchecked.
	''' </summary>
	Protected Overridable Sub UpdateFileListFromPackageFiles(ByVal lstBox As HMICheckedTreeView)
		Dim treeView As HMICheckedTreeView

		Try
			_allowItemCheckChanged = False
			treeView = lstBox
			Dim node As TreeNode = Nothing
			treeView.BeginUpdate()
			treeView.Nodes.Clear()

			If _packageMode = PackageModes.StyleUpgrade Then
				If _upgradePackageFiles IsNot Nothing AndAlso _upgradePackageFiles.Count > 0 Then
					For Each pkg As UpgradePackageFile In _upgradePackageFiles

						If pkg.FileType <> PackageFileTypes.Metadata Then
							If pkg.Text = String.Empty Then
								node = treeView.Nodes.Add(pkg.Name)
							Else
								node = treeView.Nodes.Add(pkg.Text)
							End If
							If node IsNot Nothing Then node.Checked = True
						End If

					Next pkg
				End If
			Else
				If _packageFiles IsNot Nothing AndAlso _packageFiles.Count > 0 Then
					For Each pkg As PackageFile In _packageFiles
						Dim parentNode As TreeNode = Nothing
						Dim node2 As TreeNode = Nothing

						If Not String.IsNullOrWhiteSpace(pkg.ParentNodeName) Then
							' Find matches node keys (Name). Only parent nodes are added with a
							' key, so a lookup finds an earlier parent, never an item node.
							Dim nodes() As TreeNode = treeView.Nodes.Find(pkg.ParentNodeName, True)
							If nodes.Length > 0 Then
								parentNode = nodes(0)
							Else
								parentNode = treeView.Nodes.Add(pkg.ParentNodeName, pkg.ParentNodeName)
							End If
						End If

						Dim firstLanguage As Boolean = False
						If pkg.FileType <> PackageFileTypes.Metadata Then
							If pkg.Text = String.Empty Then
								If parentNode IsNot Nothing Then
									node2 = parentNode.Nodes.Add(pkg.Name)
								Else
									node2 = treeView.Nodes.Add(pkg.Name)
								End If
							Else
								If parentNode IsNot Nothing Then
									node2 = parentNode.Nodes.Add(pkg.Text)
								Else
									node2 = treeView.Nodes.Add(pkg.Text)
								End If
							End If


							If pkg.FileType = PackageFileTypes.Language Then
								' We need to only check the first instance of the language package
								If Not firstLanguage Then node2.Checked = False
								firstLanguage = True
							Else
								node2.Checked = False
							End If
						End If
					Next pkg
				End If
			End If
			' The check images follow the Checked values set above (Mono's tree raises no
			' AfterCheck for a value left as it was, so the tree set none).
			treeView.UpdateNodeStates()
			' Starts with the first visible node selected.
			treeView.SelectedNode = treeView.TopNode
			treeView.EndUpdate()
		Catch ex As System.Exception
			log.Error(ex)
		Finally
			_allowItemCheckChanged = True
		End Try
	End Sub   ' UpdateFileListFromPackageFiles

#End Region   ' Protected Methods

#Region " Private Methods "

	''' <summary>
	''' Both lists are cleared before parsing, so entries from a previously opened package cannot
	''' survive. Only the first manifest found is parsed. An archive without one returns False with
	''' both lists empty.
	''' </summary>
	Private Function AddPackageFiles() As Boolean
		Dim success As Boolean = True, manifestFound As Boolean = False

		_packageFiles.Clear()
		_upgradePackageFiles.Clear()
		For Each tempPath As String In _tempFiles
			If Path.GetFileName(tempPath) = MANIFEST_FILENAME Then
				manifestFound = True
				success = _pcHelper.GetMetadataParser.ParseManifestFile(
					tempPath, _packageFiles, _upgradePackageFiles, _metaData)
				Exit For
			End If
		Next

		' Is our manifest file missing?
		If Not manifestFound Then
			success = False
		End If

		Return success
	End Function   ' AddPackageFiles

	''' <summary>
	''' Deletes each extracted file, then the DevicePackage folder, then the application folder.
	''' Directory.Delete is not recursive, so a folder still holding other content throws. Any
	''' exception skips the remaining steps and returns False. It returns True when nothing was ever
	''' extracted.
	''' </summary>
	Private Function DeleteExtractedPackageFiles() As Boolean
		Dim OK As Boolean = True

		Try
			If _tempFiles Is Nothing Then
				Return True
			End If

			For Each packageFile As String In _tempFiles
				File.Delete(packageFile)
				log.VerboseFormat("Delete: Extracted Package File '{0}'", Path.GetFileName(packageFile))
			Next

			Dim tempDir As String = Path.GetTempPath()
			_tempPath = Path.Combine(tempDir, _appName)
			Directory.Delete(Path.Combine(_tempPath, TEMP_PACKAGE_SUBDIR))
			Directory.Delete(_tempPath)
		Catch ex As System.Exception
			OK = False
		End Try

		Return OK
	End Function   ' DeleteExtractedPackageFiles

	''' <summary>
	''' The archive is read as gzip wrapping tar. Each non-directory entry is read whole into a
	''' buffer sized from its header and written under the temp folder. Any failure, such as a bad
	''' archive or an escaping entry name, is logged and returns False. Paths added before the
	''' failure stay in _tempFiles, so the next delete removes them.
	''' </summary>
	Private Function ExtractPackageToTempDirectory(ByVal fileNameAndPath As String) As Boolean
		Dim success As Boolean = True

		' De-compress the version file to a temp directory
		Try
			log.Verbose("Extract: Starting...")
			Dim tempDir As String = Path.GetTempPath()
			_tempPath = Path.Combine(tempDir, _appName)
			_tempPath = Path.Combine(_tempPath, TEMP_PACKAGE_SUBDIR)
			log.VerboseFormat("Extract: PackagePath = {0}", _tempPath)
			If Not Directory.Exists(_tempPath) Then
				Directory.CreateDirectory(_tempPath)
			End If

			Using gZipIn As New GZipInputStream(File.Open(fileNameAndPath, FileMode.Open, FileAccess.Read))
				Using tarIn As New Tar.TarInputStream(gZipIn)
					' Open our tar file and read the manifest
					_tempFiles = New List(Of String)()
					log.Verbose("Extract: Creating Files...")
					While True
						Dim f As Tar.TarEntry = tarIn.GetNextEntry()
						If f Is Nothing Then
							Exit While
						End If
						If Not f.IsDirectory Then
							Dim fileName As String = Path.Combine(_tempPath, f.Name)
							' An entry named "../x" resolves outside the folder, so it throws
							' before anything is written.
							If Not IsInsideFolder(_tempPath, fileName) Then
								Throw New InvalidDataException(String.Format("Package entry '{0}' lies outside the extraction folder.", f.Name))
							End If
							' CInt throws OverflowException for entries over Integer.MaxValue
							' bytes, which ends the extraction with False.
							Dim buffer As Byte() = New Byte(CInt(f.Size) - 1) {}
							_tempFiles.Add(fileName)
							log.VerboseFormat("Extract: Creating File {0}", fileName)
							tarIn.Read(buffer, 0, CInt(f.Size))
							FileUtils.CreateFile(buffer, fileName)
						End If
					End While
					tarIn.Close()
				End Using
				gZipIn.Close()
			End Using
		Catch ex As System.Exception
			log.[Error](ex)
			success = False
		End Try
		log.Verbose("Extract: Complete!")

		Return success
	End Function   ' ExtractPackageToTempDirectory

	''' <summary>
	''' Both paths are made absolute, and the base is forced to end with a separator before the
	''' prefix test. Without that separator, a base of "C:\T\App\DevicePackage" would accept
	''' "C:\T\App\DevicePackageX\a". The comparison ignores case.
	''' </summary>
	Private Shared Function IsInsideFolder(ByVal baseFolder As String, ByVal candidate As String) As Boolean
		Dim baseFull As String = Path.GetFullPath(baseFolder)
		If Not baseFull.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
			baseFull &= Path.DirectorySeparatorChar
		End If
		Return Path.GetFullPath(candidate).StartsWith(baseFull, StringComparison.OrdinalIgnoreCase)
	End Function   ' IsInsideFolder

	''' <summary>
	''' Produces the fixed English labels used in status lines and details. Members inside the
	''' System-to-TccFile range show their enum names, so Archive reads "Archive".
	''' </summary>
	Private Function GetPackageFileTypeString(ByVal fileType As PackageFileTypes) As String
		Dim fileTypeStr As String

		Select Case fileType
			Case PackageFileTypes.Firmware : fileTypeStr = "Firmware"
			Case PackageFileTypes.FirmwareCombined : fileTypeStr = "Firmware (Combined)"
			Case PackageFileTypes.Language : fileTypeStr = "Language"
			Case PackageFileTypes.LanguageCombined : fileTypeStr = "Language (Combined)"
			Case PackageFileTypes.Metadata : fileTypeStr = "Metadata"
			Case PackageFileTypes.StyleUpgrade : fileTypeStr = "Style Upgrade"
			Case PackageFileTypes.Font : fileTypeStr = "Font"
			Case PackageFileTypes.System To PackageFileTypes.TccFile : fileTypeStr = fileType.ToString()
			Case Else : fileTypeStr = "Unknown"
		End Select

		Return fileTypeStr
	End Function   ' GetPackageFileTypeString

	''' <summary>
	''' CheckFileExists is False, so a typed name that does not exist is returned as is; the
	''' caller's File.Exists test filters it out. Cancel returns an empty string without raising the
	''' MRU event.
	''' </summary>
	Private Function GetPackageNameAndPath() As String
		Dim packageName As String = String.Empty
		Dim ext As String
		Dim filterFormatString As String
		Dim titleString As String

		If _packageMode = PackageModes.StyleUpgrade Then
			ext = UPGRADEPACKAGE_FILE_EXT
			filterFormatString = ml_string(798, "Style Upgrade Package Files {0}")
			titleString = ml_string(799, "Open Device Style Upgrade Package...")
		Else
			ext = PACKAGE_FILE_EXT
			filterFormatString = ml_string(142, "Device Package Files {0}")
			titleString = ml_string(143, "Open Device Package...")
		End If

		Using openFileDialog1 As New OpenFileDialog
			' Display a file open dialog box, so the user can select path and filename.
			Dim packageFilespecString As String = String.Format("(*{0})|*{0}", ext)
			openFileDialog1.Filter = String.Format(filterFormatString, packageFilespecString)
			openFileDialog1.FilterIndex = 1
			openFileDialog1.Title = titleString
			openFileDialog1.CheckFileExists = False
			openFileDialog1.InitialDirectory = _initialDirectory

			If openFileDialog1.ShowDialog() = DialogResult.Cancel Then
				Return String.Empty
			End If

			packageName = openFileDialog1.FileName
		End Using

		RaiseEvent UpdatePackageMRUList(packageName)
		Return packageName
	End Function   ' GetPackageNameAndPath

	''' <summary>
	''' Handed to the manifest parser together with the two lists, then read by OpenPackage and by
	''' every args Initialize call.
	''' </summary>
	Private _metaData As PackageMetadata
	''' <summary>
	''' ReadOnly and only ever cleared and refilled, so the PackageFiles property always exposes
	''' this one instance.
	''' </summary>
	Private ReadOnly _packageFiles As New List(Of PackageFile)
	''' <summary>
	''' Returns true if files match the names of firmware packages that were selected during a package open.
	''' </summary>
	Private Function IsFirmwarePackage(ByVal itemName As String) As Boolean
		' Matches on Text only, and only Firmware and FirmwareCombined count. Archive and the
		' other firmware-upload types return False, so the multi-selection rule leaves them
		' checked.
		Dim value As Boolean = False

		For Each pkg As PackageFile In _packageFiles
			If pkg.Text = itemName Then
				If pkg.FileType = PackageFileTypes.Firmware OrElse
					pkg.FileType = PackageFileTypes.FirmwareCombined Then
					Return True
				End If
			End If
		Next
		Return value
	End Function

#End Region   ' Private Methods

End Class   ' BasePackageController2
