Imports Basler.IXSATRO.DataLibrary
Imports Basler.Utilities
Imports Basler.DeviceLibrary
Imports DevExpress.XtraPrinting
Imports DevExpress.Utils
Imports System.Drawing
Imports System.Drawing.Text
Imports Basler.TracerX
Imports System.IO
Imports System.Windows.Forms

Public Class Report

	Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.MainLibrary.Report")

	Public Const SPLITTER As Char = "~"c 'we use the ~ as a splitter character for multi-column data (col1~col2~col3)
	Private Const DEFAULT_FONT_TYPE As String = "Tahoma"
	Private Const CHINESE_DEFAULT_FONT_TYPE As String = "Microsoft YaHei"
	Private Const FALLBACK_FONT_TYPE As String = "Arial"
	''' <summary>
	''' This is set only in the constructor. It stays empty when none of the three fonts is
	''' installed, and the constructor then throws.
	''' </summary>
	Private FONT_TYPE As String 'We will try the default font first, then use the fallback.

	Private Const MAX_STRING_LENGTH As Integer = 64

	''' <summary>
	''' When a family is not installed, GDI+ substitutes another one. A resulting Name that
	''' differs from the request therefore means the font is missing.
	''' </summary>
	Private Shared Function IsFontInstalled(ByVal fontName As String) As Boolean
		Using testFont As Font = New Font(fontName, 8)
			Return fontName.Equals(testFont.Name, StringComparison.InvariantCultureIgnoreCase)
		End Using
	End Function

	'Public Types for the Reporting Class
	Public Enum ControlType
		''' <summary>
		''' The two-column layout handles only Setting, MatchColumns and MatchData. A
		''' MatchColumns item is followed by one item holding the other axis labels, then by its
		''' MatchData rows.
		''' </summary>
		Setting
		LongSetting
		ListColumns
		ListData
		MatchColumns
		MatchData
		RichTextData
		' Names the metering data-log report uses.
		[Default] = Setting
		ListBox = ListColumns
		RowHeaderIndex = ListData
		' BaslerIXSATROBE111's alarm and target lists: one row item per entry after the ListBox header.
		ListBoxItem = ListData
	End Enum

	Public Enum Command
		Export
		Print
	End Enum

	Public Enum ExportFileTypes
		PDF = 1
		RichTextFile
		CSV
		XLS
		XLSX
		CSV_All = CSV
		Text = RichTextFile
		' Has no filter entry: the save dialog opens on its first filter.
		MicrosoftHTML
	End Enum

	'For ViewItem data we will include an enum to indicate what type of data is being stored
	Public Enum ViewType
		Setting
		DNP
		Modbus
	End Enum

#Region "Report Class Private Variables"

	Dim WithEvents _link As LinkBase	'The System.Drawing object passed to the printing system
	Dim WithEvents _ps As New PrintingSystem
	Dim _text As IList(Of Report.ViewItem)
	Dim _headerData As New Report.ViewItem  'The View Item that will be created to store the header information in
	Dim _header As String = String.Empty
	Dim _footer As String = String.Empty
	Dim _includeSettings As Boolean = False
	Dim _includeDisabledSettings As Boolean = False
	Dim _includeDNP As Boolean = False
	Dim _includeModbus As Boolean = False
	Dim _twoColumnFmt As Boolean = False
	Dim _app As IApplication
	Dim _ShowSettingGroupHeaders As Boolean = False
	Dim _ExportFileAsType As ExportFileTypes = ExportFileTypes.PDF
	Dim _marginalHeaderFont As Font
	Dim _marginalFooterFont As Font
#End Region

	''' <summary>
	''' Returns the PrintingSystem Object
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property PrintingSystem() As PrintingSystem
		Get
			Return _ps
		End Get
	End Property

	Public Property ShowSettingGroupHeaders() As Boolean
		Get
			Return _ShowSettingGroupHeaders
		End Get
		Set(ByVal value As Boolean)
			_ShowSettingGroupHeaders = value
		End Set
	End Property

	Public Property ExportFileAsType() As ExportFileTypes
		Get
			Return _ExportFileAsType
		End Get
		Set(ByVal value As ExportFileTypes)
			_ExportFileAsType = value
		End Set
	End Property

	''' <summary>
	'''   Adjusts the length of representational text of an object so that lengths properties can be long 
	'''   and still not make the reports unwieldy.
	''' </summary>
	''' <param name="data">Text to adjust.</param>
	''' <returns>Adjusted version of supplied text.</returns>
	''' <remarks></remarks>
	Public Shared Function AdjustLength(ByVal data As String) As String
		' This cuts the text at 64 characters and then drops the last word, which may be
		' partial, before appending "...". Text of 64 characters or fewer is returned
		' unchanged. data must not be Nothing.
		If data.Length > Report.MAX_STRING_LENGTH Then
			Dim words As String() = data.Substring(0, Report.MAX_STRING_LENGTH).Split(" ".ToCharArray())
			Dim truncated As String = If(words.Length > 1, String.Join(" ", words, 0, words.Length - 1), words(0))
			Return String.Format("{0}...", truncated)
		Else
			Return data
		End If
	End Function

	Public Sub New(ByVal app As IApplication, ByVal header As String)

		'Determine if the requested font is installed.
		If SelectedLanguage.SelectedCulture.TwoLetterISOLanguageName.Contains("zh") _
			AndAlso IsFontInstalled(CHINESE_DEFAULT_FONT_TYPE) Then
			' Chinese language (does not include Taiwanese)
			FONT_TYPE = CHINESE_DEFAULT_FONT_TYPE
		ElseIf IsFontInstalled(DEFAULT_FONT_TYPE) Then
			' Use the default font.
			FONT_TYPE = DEFAULT_FONT_TYPE
		ElseIf IsFontInstalled(FALLBACK_FONT_TYPE) Then
			' Fallback (last chance) font should almost never be needed.
			FONT_TYPE = FALLBACK_FONT_TYPE
		End If

		' Give user a chance to change their app font before exiting.
		If String.IsNullOrWhiteSpace(FONT_TYPE) Then
			' This is reached only when none of the candidate fonts is installed. The message
			' box appears before the exception, so callers still have to handle the throw.
			Dim message As String = _
				ml_string(4914, "This feature requires the Arial font.  Please install the font and try again.")
			MessageBox.Show(message, ml_string(4915, "Font Error"), MessageBoxButtons.OK, MessageBoxIcon.Stop)
			Throw New Exception(message)
		End If

		_app = app
		_header = header
		' Header items are collected once, here. The Date and Time rows therefore show when
		' the report was constructed, not when it was printed.
		AddHeaderData(app)
	End Sub


	''' <summary>
	''' This must be called before RefreshReport or ExportToFile, because _link is Nothing until
	''' then. The list is stored as given, so later changes to it appear on the next refresh.
	''' </summary>
	Public Sub Initialize(ByVal data As IList(Of ViewItem), Optional ByVal landscape As Boolean = False)
		Me._text = data
		Initialize(New Link, landscape)
	End Sub


	''' <summary>
	''' Initializes the report.  Sets the visibility of the Printing System commands then sets the link settings.
	''' </summary>
	''' <param name="printLink"></param>
	''' <remarks></remarks>
	Public Sub Initialize(ByVal printLink As LinkBase, Optional ByVal landscape As Boolean = False)

		'Hide these commands so that the user doesn't try to use them and mess up report formatting.
		Dim visibleCommands() As PrintingSystemCommand = {CType(36, PrintingSystemCommand), CType(46, PrintingSystemCommand)}
		Dim hiddenCommands() As PrintingSystemCommand = {CType(29, PrintingSystemCommand), CType(39, PrintingSystemCommand)}
		_ps.SetCommandVisibility(visibleCommands, CommandVisibility.All)
		_ps.SetCommandVisibility(hiddenCommands, CommandVisibility.None)

		' The marginal footer appends the page number to this text.
		_footer = ml_string(653, "Page") & Space(1) 'The default footer uses Page " & the page number

		' Because _link is WithEvents, assigning it detaches the handlers below from any
		' previous link and attaches them to this one.
		_link = printLink
		_link.Landscape = landscape
		_link.Margins.Left = 50
		_link.Margins.Right = 50
		_link.Margins.Top = 50
		_link.Margins.Bottom = 50
	End Sub

	''' <summary>
	''' Creates the specific report data in the PrintingSystem object.  Based on specific options selected by the user.
	''' </summary>
	''' <remarks></remarks>
	Public Sub RefreshReport(Optional ByVal twoColumnFormat As Boolean = False, _
													 Optional ByVal includeSettings As Boolean = True, _
													 Optional ByVal excludeDisabledSettings As Boolean = True, _
													 Optional ByVal includeDNP As Boolean = False, _
													 Optional ByVal includeModbus As Boolean = False)
		Dim cmdlist() As PrintingSystemCommand = {CType(35, PrintingSystemCommand), CType(34, PrintingSystemCommand), CType(32, PrintingSystemCommand), CType(45, PrintingSystemCommand), CType(44, PrintingSystemCommand), CType(42, PrintingSystemCommand)}

		If twoColumnFormat Then
			_ps.SetCommandVisibility(cmdlist, CommandVisibility.All)
		Else
			_ps.SetCommandVisibility(cmdlist, CommandVisibility.None)
		End If

		_twoColumnFmt = twoColumnFormat
		_includeSettings = includeSettings
		_includeDisabledSettings = (Not excludeDisabledSettings) ' Reverse the sense of the logic for the ini file.
		_includeDNP = includeDNP
		_includeModbus = includeModbus

		' CreateDocument raises the link's area events, and these read the flags set above.
		' The flags must therefore be assigned before this call.
		_link.CreateDocument(_ps)
	End Sub

	''' <summary>
	'''   Displays a standard Save File dialog to the user, then exports the current report to the selected file type.
	''' </summary>
	''' <remarks></remarks>
	Public Function ExportToFile(ByVal initialDirectory As String, ByVal fileName As String, Optional ByVal twoColumnFormat As Boolean = False) As Boolean
		Dim returnSuccess As Boolean = True
		Try

			' When a file name is passed in, the dialog is skipped and the name's extension
			' alone selects the format.
			If fileName = String.Empty Then
				Using SaveDialog As New SaveFileDialog
				SaveDialog.Filter = "PDF (*.pdf)|*.pdf|Rich Text Files (*.rtf)|*.rtf|CSV (*.csv)|*.csv|XLS (*.xls)|*.xls|XLSX (*.xlsx)|*.xlsx"
				' FilterIndex is 1-based and ExportFileTypes.PDF is 1. The enum order and the
				' filter string order must stay the same.
				SaveDialog.FilterIndex = ExportFileAsType
				SaveDialog.RestoreDirectory = True
				SaveDialog.InitialDirectory = initialDirectory
				SaveDialog.AddExtension = True
				SaveDialog.Title = ml_string(4824, "Export To a File...")

				If SaveDialog.ShowDialog() = DialogResult.OK Then
					fileName = SaveDialog.FileName
					' This is the reverse mapping of the same rule: the chosen filter index
					' becomes the enum value.
					ExportFileAsType = SaveDialog.FilterIndex

					Dim selectedFileInfo As New FileInfo(fileName)

					' An extension is appended when the typed one differs from the chosen
					' filter, so the extension switch below always matches the filter.
					Select Case ExportFileAsType
						Case ExportFileTypes.PDF
							If selectedFileInfo.Extension.ToLower <> ".pdf" Then
								fileName = String.Format("{0}.pdf", fileName)
							End If
						Case ExportFileTypes.RichTextFile
							If selectedFileInfo.Extension.ToLower <> ".rtf" Then
								fileName = String.Format("{0}.rtf", fileName)
							End If
						Case ExportFileTypes.CSV
							If selectedFileInfo.Extension.ToLower <> ".csv" Then
								fileName = String.Format("{0}.csv", fileName)
							End If
						Case ExportFileTypes.XLS
							If selectedFileInfo.Extension.ToLower <> ".xls" Then
								fileName = String.Format("{0}.xls", fileName)
							End If
						Case ExportFileTypes.XLSX
							If selectedFileInfo.Extension.ToLower <> ".xlsx" Then
								fileName = String.Format("{0}.xlsx", fileName)
							End If
					End Select

				End If
				End Using

			End If

			' A cancelled dialog leaves fileName empty, so the function returns False without
			' showing a message.
			If fileName <> String.Empty Then
				Dim exportFileInfo As New FileInfo(fileName)
				' An extension not listed here exports nothing.
				Select Case exportFileInfo.Extension.ToLower
					Case ".pdf"
						' Exports always rebuild with settings included, disabled settings
						' excluded and no DNP or Modbus. This replaces any earlier preview
						' options, and _ps keeps this rebuilt document afterwards.
						RefreshReport(twoColumnFormat, True, True, False, False)
						_ps.ExportToPdf(fileName)
					Case ".rtf"
						RefreshReport(twoColumnFormat, True, True, False, False)
						_ps.ExportToRtf(fileName)
					Case ".csv"
						' CSV, XLS and XLSX are always built in the two-column layout,
						' whatever twoColumnFormat says.
						RefreshReport(True, True, True, False, False)
						_ps.ExportToCsv(fileName)
					Case ".xls"
						RefreshReport(True, True, True, False, False)
						_ps.ExportToXls(fileName)
					Case ".xlsx"
						RefreshReport(True, True, True, False, False)
						_ps.ExportToXlsx(fileName)
				End Select

				'Update the MRU Path for the exported file.
				_app.UpdateMRUPath(DeviceMRUList.KeyTypes.MiscellaneousFiles, Path.GetDirectoryName(fileName))
			Else
				returnSuccess = False
			End If

		Catch ex As Exception
			' Any exception, including one from the dialog, is logged and shown to the user,
			' and the function returns False. The MRU path is then not updated.
			returnSuccess = False
			log.Error(ex)
			MessageBox.Show(ml_string(4826, "Error Exporting to File."), ml_string(4825, "Export To File Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

		Return returnSuccess
	End Function

	''' <summary>
	'''   Adds header data to the header ViewItem.
	''' </summary>
	''' <param name="app"></param>
	''' <remarks>
	'''   This data will be added to the report in the Header section at print time.
	''' </remarks>
	Private Sub AddHeaderData(ByVal app As IApplication)

		' Items appear in the header in the order they are added here.
		Dim dataListRef = _headerData.Items

		dataListRef.Add(New ControlItem(ml_string(57, "Date"), Format(Now, "yyyy-MM-dd"), "True"))
		dataListRef.Add(New ControlItem(ml_string(53, "Time"), Format(Now, "HH:mm:ss"), "True"))

		' AdditionalInfo and FileComments pass through AdjustLength, so each must not be
		' Nothing.
		Dim settingsFileData = app.Dac.SettingsFileData.SettingsFileInfo
		dataListRef.Add(New ControlItem(ml_string(132, "File Name"), settingsFileData.SettingsFileName, "True"))
		dataListRef.Add(New ControlItem(ml_string(642, "Additional Info"), AdjustLength(settingsFileData.AdditionalInfo), "True"))
		dataListRef.Add(New ControlItem(ml_string(643, "File Comments"), AdjustLength(settingsFileData.FileComments), "True"))
		settingsFileData = Nothing

		Dim commonSettings = app.CommonKeys
		'Set the firmware versions 
		Dim AppVersion As String = VersionUtils.FormatVerForBasler(GetSettingValueByKey(app, commonSettings.AppVersionInfo), False)
		Dim bootVersion As String = VersionUtils.FormatVerForBasler(GetSettingValueByKey(app, commonSettings.BootVersionInfo), False)
		Dim BuildNum As String = GetSettingValueByKey(app, commonSettings.AppBuildInfo)
		Dim serialNum As String = GetSettingValueByKey(app, commonSettings.SerialNum)
		Dim applicationPartNum As String = GetSettingValueByKey(app, commonSettings.AppPartNum)

		' This follows the same rule as GetSettingValueByKey. When connected, the runtime
		' collection is used; otherwise the loaded settings are used.
		Dim styleNum As String
		If app.IsConnected Then
			styleNum = app.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.RuntimeCol).ToString
		Else
			styleNum = app.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.SettingsCol).ToString
		End If
		dataListRef.Add(New ControlItem(ml_string(644, "Application Version"), AppVersion, "True"))
		dataListRef.Add(New ControlItem(ml_string(645, "Boot Code Version"), bootVersion, "True"))
		dataListRef.Add(New ControlItem(ml_string(646, "Application Build"), BuildNum, "True"))
		dataListRef.Add(New ControlItem(ml_string(267, "Serial Number"), serialNum, "True"))
		dataListRef.Add(New ControlItem(ml_string(647, "Application Part Number"), applicationPartNum, "True"))

		' Language module rows are added only when UseLanguageInfo(False) is true. They come
		' before Style Number, so Style Number stays last.
		If app.UseLanguageInfo(False) Then
			Dim languageModuleVersion As String = GetSettingValueByKey(app, commonSettings.LanguageModuleVersion)
			Dim languageModulePartNum As String = GetSettingValueByKey(app, commonSettings.LanguageModulePartNum)
			dataListRef.Add(New ControlItem(ml_string(1257, "Language Module Version"), languageModuleVersion, "True"))
			dataListRef.Add(New ControlItem(ml_string(1258, "Language Module Part Number"), languageModulePartNum, "True"))
		End If

		dataListRef.Add(New ControlItem(ml_string(4830, "Style Number"), styleNum, "True"))
		commonSettings = Nothing

	End Sub

	''' <summary>
	''' This layout draws only Setting-type ViewItems, so DNP and Modbus never appear in it.
	''' Descriptions fill the left half of the page and values the right half.
	''' </summary>
	Private Sub CreateTwoColumnDetail(ByVal graph As BrickGraphics)
		'Setup fonts and text formatting
		Dim lineHeight As Single = 0
		Dim formatBuffer As Single = 2
		Dim smallFnt As New Font(FONT_TYPE, 9, FontStyle.Regular)
		Dim italicLineFont As New Font(FONT_TYPE, 9, FontStyle.Bold)
		Dim headerFont As New Font(FONT_TYPE, 10, FontStyle.Bold)
		Dim deviceTypeFont As New Font(FONT_TYPE, 13, FontStyle.Underline Or FontStyle.Bold Or FontStyle.Italic)
		Dim pageWidth As Single = graph.ClientPageSize.Width / 2
		Dim sf As New StringFormat

		'prep our loop specific and subsub specific variables
		Dim currGroup As Integer = -2
		Dim tmpColData As String() = Nothing
		Dim currColHeaderArray As String() = Nothing
		Dim currColHeader As String = String.Empty
		Dim currColSubNum As Integer = 0

		'Initialize page settings
		With graph
			.BorderColor = Color.Gray
			.StringFormat = New BrickStringFormat(sf)

			'Process the data objects
			For Each item As ViewItem In _text
				'skip the item if...
				If item.Type <> ViewType.Setting OrElse Not _includeSettings Then Continue For ' Type not selected.
				If Not item.Enable AndAlso Not _includeDisabledSettings Then Continue For 'Not enabled and disabled settings are filtered out.

				'Show group separators if Type is Setting and ShowSettingGroupHeaders is set to True
				If _ShowSettingGroupHeaders AndAlso item.Group <> currGroup Then
					Dim groupHeader As String = String.Empty
					currGroup = item.Group

					If currGroup = -1 Then
						groupHeader = ml_string(4847, "Global Settings")
					Else
						groupHeader = String.Format(ml_string(4846, "Group {0} Settings"), currGroup)
					End If

					.Font = deviceTypeFont
					.DrawString(groupHeader, Color.Blue, New RectangleF(0, formatBuffer, pageWidth, .Font.Height), 0)
					formatBuffer += (.Font.Height) + 2
				End If

				' This remembers where the ViewItem starts. Its title is drawn here after the
				' rows, once it is known whether any row was printed.
				lineHeight = formatBuffer

				'Process the individual settings
				For j As Integer = 0 To item.Items.Count - 1
					Dim i As ControlItem = item.Items(j)
					Dim peek As ControlItem = Nothing

					' Only the exact string Boolean.TrueString counts as enabled; any other
					' value counts as disabled.
					Dim itemEnabled As Boolean = (i.enabled = Boolean.TrueString)
					If j <> item.Items.Count - 1 Then peek = item.Items(j + 1)

					Select Case i.type
						Case Report.ControlType.Setting
							If Not itemEnabled AndAlso Not _includeDisabledSettings Then Continue For
							' Rows are at least 20 high and grow to fit the description or
							' value wrapped at half the page width.
							Dim cellHeight As Single = 20
							cellHeight = Math.Max(cellHeight, .MeasureString(i.description, CInt(Math.Ceiling(pageWidth))).Height)
							cellHeight = Math.Max(cellHeight, .MeasureString(i.data, CInt(Math.Ceiling(pageWidth))).Height)

							'we don't need to worry about cols, just enabled rows
							formatBuffer += 20
							'Print the description first
							If i.bold Then
								.Font = italicLineFont
							Else
								.Font = smallFnt
							End If
							.DrawString(i.description, Color.Black, New RectangleF(0, formatBuffer, pageWidth, cellHeight), 15)
							.DrawString(i.data, Color.Black, New RectangleF(pageWidth, formatBuffer, pageWidth, cellHeight), 15)
							' This leaves formatBuffer cellHeight past where the row started,
							' so the next row's +20 lands just below this one. For example, a
							' row starting at 100 with cellHeight 34 is drawn at 120, and the
							' next row is drawn at 154.
							formatBuffer = formatBuffer + cellHeight - 20
						Case Report.ControlType.MatchColumns
							tmpColData = i.data.Split(SPLITTER)
							currColHeaderArray = peek.data.Split(SPLITTER)
							If i.description <> String.Empty Then
								currColHeader = i.description & SPLITTER
							Else
								currColHeader = String.Empty
							End If

							' Changing the loop variable skips the item just read as peek, so
							' it is not drawn as a row of its own.
							j += 1 'the next item contains our enabled data
							' This counts the MatchData rows since the last MatchColumns and
							' selects each row's label in currColHeaderArray.
							currColSubNum = 0

						Case Report.ControlType.MatchData
							'we don't need to worry about cols, just enabled rows
							Dim rowData As String() = i.data.Split(SPLITTER)
							Dim rowEnabled As String() = i.enabled.Split(SPLITTER)
							For cell As Integer = 0 To rowData.Length - 1
								If _includeDisabledSettings OrElse rowEnabled(cell) = Boolean.TrueString Then
									formatBuffer += 20
									.Font = smallFnt
									' Each cell is labelled "header~column~row" on the left,
									' with its value on the right. tmpColData and rowEnabled
									' must have at least as many entries as rowData.
									.DrawString(currColHeader & tmpColData(cell) & SPLITTER & currColHeaderArray(currColSubNum), _
														 Color.Black, New RectangleF(0, formatBuffer, pageWidth, 20), 15)
									.DrawString(rowData(cell), _
														Color.Black, New RectangleF(pageWidth, formatBuffer, pageWidth, 20), 15)
								End If
							Next
							currColSubNum += 1

					End Select
				Next

				'Draw the table header
				If formatBuffer > lineHeight Then
					.Font = italicLineFont
					lineHeight -= 1
					.DrawString(item.ParentDescription.Replace(Report.SPLITTER, " | "), Color.Gray, New RectangleF(pageWidth, lineHeight, pageWidth, 20), 0).HorzAlignment = HorzAlignment.Far

					.Font = headerFont
					.DrawString(item.Description, _
											Color.Blue, New RectangleF(0, lineHeight, pageWidth, 20), 0)
					' This leaves a gap of 30 before the next ViewItem.
					formatBuffer = formatBuffer + 20 + 10
				End If
			Next
		End With

	End Sub ' Create two column detail.

	''' <summary>
	''' CreateMulticolumn Detail.
	''' </summary>
	''' <param name="graph"></param>
	''' <remarks></remarks>
	Private Sub CreateMultiColumnDetail(ByVal graph As BrickGraphics)
		' This packs entries left to right into vi.ColumnCount grid columns and wraps when a
		' row would overflow the page. It also draws DNP and Modbus items and tables.
		Dim tableMaxY As Single = 0
		Dim textWidth As Single
		Dim xPadding As Single = 5
		Dim yPadding As Single = 5
		Dim smallFnt As New Font(FONT_TYPE, 9, FontStyle.Regular)
		Dim smallFntUd As New Font(FONT_TYPE, 9, FontStyle.Underline)
		Dim smallFntBold As New Font(FONT_TYPE, 9, FontStyle.Bold)
		Dim headerFont As New Font(FONT_TYPE, 10, FontStyle.Bold)
		Dim smallFntItalic As New Font(FONT_TYPE, 9, FontStyle.Italic)
		Dim italicLineFont As New Font(FONT_TYPE, 9, FontStyle.Italic Or FontStyle.Underline)
		Dim deviceTypeFont As New Font(FONT_TYPE, 13, FontStyle.Underline Or FontStyle.Bold Or FontStyle.Italic)
		Dim pageWidth As Single = graph.ClientPageSize.Width - 2
		Dim sf As New StringFormat

		'prep our loop specific and subsub specific variables
		Dim tableRows As String() = Nothing
		Dim tableCols As String() = Nothing
		Dim tableRowsEnable As Boolean() = Nothing
		Dim tableColsEnable As Boolean() = Nothing
		Dim tmpTableData(,) As String = Nothing
		Dim firstColIsProtectedGroup As Boolean = False

		Dim tableHeader As String = String.Empty
		Dim tableSubHeader As String = String.Empty
		Dim tableSubSubHeader As String = String.Empty
		Dim skipCellEnableCheck As Boolean = False

		Dim row As Integer = 0
		Dim tableGroup As Integer = -2
		Dim tableView As ViewType = ViewType.Setting

		'Initialize page settings
		With graph
			.BorderColor = Color.Gray
			.StringFormat = New BrickStringFormat(sf)
			Dim x As Single = xPadding
			Dim y As Single = yPadding
			'Process the data objects
			For Each vi As ViewItem In _text
				If (vi.Type = ViewType.Setting AndAlso _includeSettings) _
					OrElse (vi.Type = ViewType.DNP AndAlso _includeDNP) _
					OrElse (vi.Type = ViewType.Modbus AndAlso _includeModbus) Then

					'Skip the item if it's not enabled and not set to include disabled settings
					If vi.Enable OrElse _includeDisabledSettings Then

						' A new section title starts whenever the view type or group changes.
						' The title is only drawn when ShowSettingGroupHeaders is set.
						If vi.Type <> tableView OrElse vi.Group <> tableGroup Then

							Dim tableGroupTitle As String = String.Empty
							tableView = vi.Type
							tableGroup = vi.Group

							Select Case tableView
								Case ViewType.Setting

									If tableGroup = -1 Then
										tableGroupTitle = ml_string(4847, "Global Settings")
									Else
										tableGroupTitle = String.Format(ml_string(4846, "Group {0} Settings"), tableGroup)
									End If

								Case ViewType.DNP
									tableGroupTitle = ml_string(4835, "DNP Options / Mappings")
								Case ViewType.Modbus
									tableGroupTitle = ml_string(4834, "Modbus Options / Mappings")
							End Select

							'print a seperator
							If ShowSettingGroupHeaders Then
								.Font = deviceTypeFont
								.DrawString(tableGroupTitle, Color.Blue, New RectangleF(xPadding, y, pageWidth / 2, .Font.Height), 0)
								y = y + (.Font.Height) + (xPadding * 2)
							End If

						End If

						' Starting x at the right edge makes the first Setting wrap, which
						' moves y down 20 and leaves the line at tableMaxY free for the table
						' title drawn after this loop. LongSetting and RichTextData items
						' reach the same result through their own "x > xPadding" check.
						x = pageWidth
						tableMaxY = y
						tableSubSubHeader = vi.Description
						tableSubHeader = vi.ParentDescription
						' For example, pageWidth 700 with ColumnCount 3 gives grid columns of
						' about 233.
						Dim cellWidth As Single = pageWidth / vi.ColumnCount
						Dim currCol As Integer = 0


						For iCtrl As Integer = 0 To vi.Items.Count - 1
							Dim i As ControlItem = vi.Items(iCtrl)
							Dim peek As ControlItem = Nothing
							Dim itemEnabled = (i.enabled = "True")

							If iCtrl <> vi.Items.Count - 1 Then peek = vi.Items(iCtrl + 1)

							Select Case i.type
								Case ControlType.Setting
									If Not itemEnabled AndAlso Not _includeDisabledSettings Then Continue For
									' A width of Integer.MaxValue measures the text as a
									' single unwrapped line.
									Dim descDimensions As SizeF = BrickGraphics.MeasureString(i.description & " :  ", smallFnt, Integer.MaxValue, sf, graph.PageUnit)
									Dim dataDimensions As SizeF = BrickGraphics.MeasureString(i.data, italicLineFont, Integer.MaxValue, sf, graph.PageUnit)
									Dim headerWidth As Single = 0

									'size our cells accordingly
									textWidth = descDimensions.Width + dataDimensions.Width

									' Fill the cells to the right.
									If x + textWidth > pageWidth Then
										currCol = 0
										x = xPadding
										y = y + 20
									End If

									'print the item to the doc
									.Font = smallFnt
									.DrawString(i.description & " :  ", Color.Black, New RectangleF(x, y, descDimensions.Width, 20), 0)
									.Font = italicLineFont
									.DrawString(i.data, Color.Black, New RectangleF(x + descDimensions.Width, y, dataDimensions.Width, 20), 0)

									' Update global variables to next cell (column)
									headerWidth = x + textWidth

									' This advances to the first grid column that starts past
									' the end of the text, so a long entry spans several
									' columns. For example, with cellWidth 233, text ending at
									' 300 moves x to 5 + 2*233 = 471.
									Do
										currCol = currCol + 1
										x = xPadding + (currCol * cellWidth)
									Loop Until x > headerWidth
								Case ControlType.RichTextData
									If Not itemEnabled AndAlso Not _includeDisabledSettings Then Continue For
									' A CR LF pair is first made one LF, so it splits like a
									' lone CR or LF and yields no empty entry.
									Dim rowData() As String = i.data.Replace(vbCrLf, vbLf).Split(vbCrLf.ToCharArray())
									Dim lastLineHeight As Single

									' If 2nd or greater column, skip starting on a new line.
									If x > xPadding Then
										y += 20
									End If

									lastLineHeight = y
									x = 3 * xPadding
									y += yPadding

									.Font = smallFntItalic
									For textLine As Integer = 0 To rowData.Length - 1
										textWidth = BrickGraphics.MeasureString(rowData(textLine), smallFntItalic, Integer.MaxValue, New StringFormat, graph.PageUnit).Width
										.DrawString(rowData(textLine), Color.Black, New RectangleF(x, y, textWidth, 20), 0)
										y += 20
									Next
									DrawTableBorder(graph, Color.LightGray, xPadding * 2, lastLineHeight, pageWidth - (xPadding * 3), y)

									y += yPadding
									x = xPadding
								Case ControlType.LongSetting
									If Not itemEnabled AndAlso Not _includeDisabledSettings Then Continue For
									Dim lastLineHeight As Single
									Dim rowData() As String

									If x > xPadding Then
										y += 20
									End If

									x = 3 * xPadding

									y += yPadding

									lastLineHeight = y

									.Font = smallFntUd
									.DrawString(i.description, Color.Black, New RectangleF(x, y, pageWidth / 2, 20), 0)
									.Font = smallFntItalic
									y += 20
									If i.data <> String.Empty Then
										rowData = i.data.Split(SPLITTER)
										Dim currWidth As Single = 0

										currCol = 0
										For textPos As Integer = 0 To rowData.Length - 1
											currWidth = 0
											textWidth = BrickGraphics.MeasureString(rowData(textPos), smallFnt, Integer.MaxValue, New StringFormat, graph.PageUnit).Width
											' The wrap test keeps two paddings of margin at the
											' right edge.
											If x + textWidth + (xPadding * 2) > pageWidth Then
												currCol = 0

												x = 3 * xPadding
												y += 20

											End If
											.DrawString(rowData(textPos), Color.Black, New RectangleF(x, y, textWidth, 20), 0)
											currWidth = x + textWidth
											Do
												currCol = currCol + 1
												x = xPadding + (currCol * cellWidth)
											Loop Until x > currWidth
										Next
										y += 20 ' Create empty line after the settings
									End If
									DrawTableBorder(graph, Color.LightGray, xPadding * 2, lastLineHeight, pageWidth - (xPadding * 3), y)
									y += yPadding
									x = xPadding
								Case ControlType.ListColumns
									' listWidth must be at least the number of column names,
									' and both listWidth and listLength must be positive for
									' these arrays. With no row labels and every cell shown,
									' enable flags are not read.
									Dim tmpTableCols() As String = i.data.Split(SPLITTER)
									tableCols = New String(i.listWidth - 1) {}
									tmpTableData = New String(i.listLength - 1, i.listWidth - 1) {}
									Array.Copy(tmpTableCols, tableCols, tmpTableCols.Length)
									firstColIsProtectedGroup = True
									tableRows = Nothing
									tableHeader = i.description
									row = 0
									skipCellEnableCheck = True

								Case ControlType.MatchColumns

									Dim tmpCol1 As String() = i.data.Split(SPLITTER)
									Dim tmpCol2 As String() = peek.data.Split(SPLITTER)

									' The longer label list becomes the row labels, but only
									' when it has more than two entries, so tables grow
									' downward. With 8 and 3 labels, the 8 become rows and
									' each MatchData item fills one column.
									' firstColIsProtectedGroup records which axis each item
									' fills.
									If tmpCol1.Length > tmpCol2.Length AndAlso tmpCol1.Length > 2 Then
										tableRows = tmpCol1
										tableCols = tmpCol2
										firstColIsProtectedGroup = False
									Else
										tableRows = tmpCol2
										tableCols = tmpCol1
										firstColIsProtectedGroup = True
									End If

									tableRowsEnable = New Boolean(tableRows.Length - 1) {}
									tableColsEnable = New Boolean(tableCols.Length - 1) {}
									tableHeader = i.description
									row = 0
									iCtrl += 1 'the next item contains our enabled data
									' When disabled settings are included, enable flags are
									' ignored and every cell is printed.
									skipCellEnableCheck = _includeDisabledSettings
									tmpTableData = New String(tableRows.Length - 1, tableCols.Length - 1) {}
								Case ControlType.MatchData, ControlType.ListData
									'we don't need to worry about cols, just enabled rows
									Dim rowData As String() = i.data.Split(SPLITTER)
									Dim rowEnabled As String() = i.enabled.Split(SPLITTER)
									Dim rPos As Integer
									Dim cPos As Integer

									For cell As Integer = 0 To rowData.Length - 1
										'If the numbers come in backwards(since the array could be either direction width-wise) swap them.
										If firstColIsProtectedGroup Then
											rPos = row : cPos = cell
										Else
											rPos = cell : cPos = row
										End If

										' Any enabled cell switches on both its row and its
										' column. Disabled cells that share a row or column
										' with an enabled one are still printed as
										' placeholders.
										If Not skipCellEnableCheck Then
											'Since the numbers come in a column that can be checked on or off, we want both the column and row
											'to be turned on if the box is checked.
											If rowEnabled(cell) = "True" Then
												tableRowsEnable(rPos) = True
												tableColsEnable(cPos) = True
											End If
										End If

										'here we fill rows and cols if necessary but not enabled so that we have placeholders down the line for everything
										'that we will need column wise as long as any data is enabled in the column
										tmpTableData(rPos, cPos) = rowData(cell)
									Next cell

									'If this is the end of the table, print the rowData...not a particularly elegant solution, but it'll work for known structures for now!
									If peek Is Nothing OrElse (peek.type <> ControlType.MatchData AndAlso peek.type <> ControlType.ListData) Then
										'allow selected columns
										If skipCellEnableCheck OrElse Array.IndexOf(tableColsEnable, True) <> -1 OrElse Array.IndexOf(tableRowsEnable, True) <> -1 Then
											'we print the big array
											DrawTable(graph, xPadding, 20, textWidth, x, y, smallFnt, italicLineFont, pageWidth, sf, tableRows, tableCols, tableRowsEnable, tableColsEnable, tmpTableData, tableHeader, skipCellEnableCheck)
										End If
									Else
										row += 1
									End If
							End Select
						Next

						'Draw the table header
						If y > tableMaxY Then
							.Font = smallFntBold
							.DrawString(tableSubHeader.Replace(SPLITTER, " | "), Color.Gray, New RectangleF(0, tableMaxY, pageWidth - xPadding, 20), 0).HorzAlignment = HorzAlignment.Far
							.Font = headerFont
							' graph.Font is headerFont at this point; 15 units of padding are
							' added to the measured width.
							textWidth = BrickGraphics.MeasureString(tableSubSubHeader, graph.Font, Integer.MaxValue, sf, graph.PageUnit).Width + 5 + 10
							.DrawString(tableSubSubHeader, Color.Blue, New RectangleF(xPadding, tableMaxY, textWidth, 20), 0)
							If x > xPadding Then y = y + 20

							y += yPadding

							DrawTableBorder(graph, Color.Gray, 0, tableMaxY - yPadding, pageWidth, y)
							y = y + 20
						End If
					End If
				End If
			Next
		End With

	End Sub ' Create multi-column detail.


	''' <summary>
	''' This splits a table that is too wide into stacked blocks. Each pass of the Do loop draws
	''' the header, all row labels and as many columns as fit, then continues from colPos.
	''' </summary>
	Private Sub DrawTable(ByRef graph As BrickGraphics, ByVal padding As Single, ByVal lineHeight As Single, ByRef textWidth As Single, ByRef x As Single, ByRef y As Single, ByVal smallFnt As Font, ByVal italicLineFont As Font, ByVal pageWidth As Single, ByVal sf As StringFormat, ByVal tableRows() As String, ByVal tableCols() As String, ByVal tableRowsEnable() As Boolean, ByVal tableColsEnable() As Boolean, ByVal tableData As String(,), ByVal tableHeader As String, ByVal skipCellEnableCheck As Boolean)

		Dim colPos As Integer = 0

		Do
			'this is a table border with 10 pixels padding on each side
			Dim tablePageWidth As Single = pageWidth - padding * 2
			Dim startY As Single
			Dim headerWidth As Single = 0
			Dim cellWidth As Single
			Dim totalWidth As Single = 0
			Dim colWidthArray(tableData.GetLength(1) - 1) As Single 'this will be used to track total table width so that wraps occur correctly
			Dim cellHeight As Single = lineHeight
			Dim leftMarginWidth As Single = 0
			Dim itemRows As Integer = 0
			'set our pointer back to the left side of the box
			If x > padding Then
				x = padding
				y = y + lineHeight
			End If

			'set up for the y coord calculations
			x = padding * 3
			y = y + padding
			startY = y

			'if we have a top level header, use that here
			If tableHeader <> String.Empty Then
				headerWidth = BrickGraphics.MeasureString(tableHeader, smallFnt, Integer.MaxValue, sf, graph.PageUnit).Width + 1 * padding
				graph.Font = smallFnt
				graph.DrawString(tableHeader, Color.Black, New RectangleF(x, y, headerWidth, lineHeight), 0)
				y = y + lineHeight
			End If

			'here we process the table row headers because they will set the first column start point for the data rows
			If Not tableRows Is Nothing Then
				For row As Integer = 0 To tableRows.Length - 1
					If skipCellEnableCheck OrElse tableRowsEnable(row) Then
						textWidth = BrickGraphics.MeasureString(tableRows(row), smallFnt, Integer.MaxValue, sf, graph.PageUnit).Width + 1 * padding
						If textWidth > leftMarginWidth Then leftMarginWidth = textWidth
					End If
				Next
			End If

			x = x + leftMarginWidth

			'now we process the table col headers so that rows can be aligned with them
			For col As Integer = colPos To tableData.GetLength(1) - 1
				If skipCellEnableCheck OrElse tableColsEnable(col) Then
					Dim thisMaxBuffer As Single = padding
					'add buffer to make the data here match the margin left
					If col < tableData.GetLength(1) - 1 Then thisMaxBuffer = padding + 10

					colWidthArray(col) = BrickGraphics.MeasureString(tableCols(col), smallFnt, Integer.MaxValue, sf, _
								 graph.PageUnit).Width + thisMaxBuffer
					' Header widths are capped at 150. A wider header wraps, and cellHeight
					' grows to fit it. For example, a width of 320 becomes 3 lines of the
					' measured text height.
					If colWidthArray(col) > 150 Then
						Dim tempHeight As Single = BrickGraphics.MeasureString(tableCols(col), smallFnt, Integer.MaxValue, sf, _
								 graph.PageUnit).Height
						cellHeight = Math.Max(cellHeight, Math.Ceiling(colWidthArray(col) / 150) * tempHeight)
						colWidthArray(col) = 150
					End If
				End If
			Next col

			'then add the settings data to fill in the gaps caused by unchecked columns
			'unchecked rows that we obviously don't print again
			itemRows = 0 'to account for the unchecked data rows
			If Not tableRows Is Nothing Then
				For row As Integer = 0 To tableRows.Length - 1
					If skipCellEnableCheck OrElse tableRowsEnable(row) Then
						'print our actual table data into the table cells
						graph.Font = smallFnt
						' Row labels sit below the column header band, cellHeight down. They
						' are repeated in every pass, so each stacked block keeps its own
						' labels.
						graph.DrawString(tableRows(row), Color.Black, New RectangleF(padding * 3, y + (itemRows * lineHeight) + cellHeight, leftMarginWidth, lineHeight), 0)
						itemRows = itemRows + 1
					End If
				Next row
			End If

			'here we will print the table data
			Dim lastCol As Boolean = True
			' lastCol starts True, so the first column of each pass is always drawn even if it
			' is wider than the page.
			While colPos < tableData.GetLength(1) AndAlso lastCol
				If skipCellEnableCheck OrElse tableColsEnable(colPos) Then
					'assign our actual column width to the current cell (this is ugly, but since every col can be a different width...)
					cellWidth = colWidthArray(colPos)
					Dim nextCellWidth As Single = -1

					If colPos + 1 < colWidthArray.Length Then
						nextCellWidth = colWidthArray(colPos + 1)
					End If

					'we start the column with headers
					graph.Font = smallFnt
					graph.DrawString(tableCols(colPos), Color.Black, New RectangleF(x, y, cellWidth, cellHeight), 0)
					'then print the table row data
					graph.Font = italicLineFont
					itemRows = 0 'reset our itemRows
					For currItem As Integer = 0 To tableData.GetLength(0) - 1
						If skipCellEnableCheck OrElse tableRowsEnable(currItem) Then
							textWidth = BrickGraphics.MeasureString(tableData(currItem, colPos), smallFnt, Integer.MaxValue, sf, graph.PageUnit).Width + 1 * padding
							If textWidth > cellWidth Then cellWidth = textWidth

							graph.DrawString(tableData(currItem, colPos), Color.Black, _
																			 New RectangleF(x, y + (itemRows * lineHeight) + cellHeight, cellWidth, lineHeight), 0)
							itemRows = itemRows + 1

							'lastCol assignment is used to determine if the next col within
							'the column group (table subheader) can be added. If the next
							'col header would require it, adding it will then put the table over the
							'printable page width and we will print an empty table shell instead.
							'The colPos counter will reset to 0 and we will then go through
							'the loop again to print the additional columns.

							If colPos + 1 < tableData.GetLength(1) Then
								Dim nextCellTextWidth As Single = BrickGraphics.MeasureString(tableData(currItem, colPos + 1), smallFnt, Integer.MaxValue, sf, graph.PageUnit).Width + 1 * padding
								nextCellWidth = Math.Max(nextCellWidth, nextCellTextWidth)
							End If
						End If
					Next
					x = x + cellWidth

					'table boundary check - if the next cellwidth + x > table boundary, set lastcol = false
					If nextCellWidth <> -1 AndAlso (x + nextCellWidth) >= tablePageWidth Then
						lastCol = False
					End If
				End If

				' colPos advances even when a column is hidden or this pass is ending, so the
				' next pass starts at the following column.
				colPos = colPos + 1
			End While

			y = y + (itemRows * lineHeight) + cellHeight
			' The border is at least as wide as the header text and never wider than the page
			' minus both paddings.
			totalWidth = Math.Min(Math.Max(x, headerWidth), pageWidth - padding * 2)
			DrawTableBorder(graph, Color.LightGray, padding * 2, startY, totalWidth, y)
			y = y + padding
			x = padding
		Loop Until colPos >= tableData.GetLength(1)

	End Sub

	''' <summary>
	''' x2 and y2 are absolute coordinates, not sizes. The BorderColor change stays in effect
	''' after the call.
	''' </summary>
	Private Sub DrawTableBorder(ByVal graph As BrickGraphics, ByVal color As Color, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
		'Draw the bounding boxes
		graph.BorderColor = color
		graph.DrawLine(New PointF(x1, y1), New PointF(x2, y1), color, 1)
		graph.DrawLine(New PointF(x1, y2), New PointF(x2, y2), color, 1)
		graph.DrawLine(New PointF(x2, y1), New PointF(x2, y2), color, 1)
		graph.DrawLine(New PointF(x1, y1), New PointF(x1, y2), color, 1)
	End Sub

	''' <summary>
	''' When connected, values are read from the device's runtime settings; otherwise they come
	''' from the loaded settings file.
	''' </summary>
	Private Function GetSettingValueByKey(ByVal app As IApplication, ByVal key As String) As String
		If app.IsConnected Then
			Return app.GetRTSettingValueByKey(key)
		Else
			Return app.GetSettingValueByKey(key)
		End If
	End Function

	''' <summary>
	''' Changing margins or page settings rebuilds the document using the flags from the last
	''' RefreshReport.
	''' </summary>
	Private Sub PrintOptionsChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _ps.AfterMarginsChange, _ps.PageSettingsChanged
		_link.CreateDocument(_ps)
	End Sub

	''' <summary>
	''' The two-column format writes plain "description : value" lines. The single-column format
	''' draws description and value in separate fonts inside a box.
	''' </summary>
	Private Sub Link_CreateReportHeaderArea(ByVal sender As Object, ByVal e As CreateAreaEventArgs) Handles _link.CreateReportHeaderArea
		Dim xpos As Single
		Dim ypos As Single
		Dim smallFnt As New Font(FONT_TYPE, 9, FontStyle.Regular)
		Dim italicLineFont As New Font(FONT_TYPE, 9, FontStyle.Italic Or FontStyle.Underline)
		Dim pageWidth As Single = e.Graph.ClientPageSize.Width - 2

		xpos = 5
		ypos = 5
		'Add header information data
		If _twoColumnFmt Then
			'2 columns
			For i As Integer = 0 To _headerData.Items.Count - 1
				Dim de = _headerData.Items(i)

				Dim Hd As String = de.description & " : " & de.data
				e.Graph.Font = smallFnt
				e.Graph.DrawString(Hd, Color.Black, New RectangleF(0, ypos, pageWidth, 20), 0)
				ypos = ypos + 20
			Next i
		Else
			'1 column
			Dim sf As New StringFormat
			e.Graph.StringFormat = New BrickStringFormat(sf)
			For i As Integer = 0 To _headerData.Items.Count - 1
				Dim de = _headerData.Items(i)

				Dim descWidth As SizeF = BrickGraphics.MeasureString(de.description & " :  ", smallFnt, Integer.MaxValue, sf, e.Graph.PageUnit)
				Dim dataWidth As SizeF = BrickGraphics.MeasureString(de.data, italicLineFont, Integer.MaxValue, sf, e.Graph.PageUnit)

				e.Graph.Font = smallFnt
				e.Graph.DrawString(de.description & " :  ", Color.Black, New RectangleF(xpos, ypos, descWidth.Width, 20), 0)
				e.Graph.Font = italicLineFont
				e.Graph.DrawString(de.data, Color.Black, New RectangleF(xpos + descWidth.Width, ypos, dataWidth.Width, 20), 0)
				ypos = ypos + 20
			Next i

			ypos = ypos + 5
			DrawTableBorder(e.Graph, Color.Gray, 0, 0, pageWidth, ypos)
			' The empty brick leaves 20 units of space between the header box and the detail
			' area.
			e.Graph.DrawEmptyBrick(New RectangleF(0, ypos, pageWidth, 20))
		End If
	End Sub

	Private Sub Link_CreateDetailArea(ByVal sender As Object, ByVal e As CreateAreaEventArgs) Handles _link.CreateDetailArea
		If _twoColumnFmt Then
			CreateTwoColumnDetail(e.Graph)
		Else
			CreateMultiColumnDetail(e.Graph)
		End If
	End Sub

#Region "Report Header and Footer"

	Private Sub Link_CreateMarginalHeaderArea(ByVal sender As Object, ByVal e As CreateAreaEventArgs) Handles _link.CreateMarginalHeaderArea
		' Draw the header.
		With e.Graph
			' Print the header text at the top center of the page.
			Dim header As String = _header
			If _marginalHeaderFont Is Nothing Then _marginalHeaderFont = New Font(FONT_TYPE, 13, FontStyle.Underline Or FontStyle.Bold)
			.Font = _marginalHeaderFont
			Dim brick As PageInfoBrick = .DrawPageInfo(PageInfo.None, header, Color.Blue, _
								New RectangleF(0, 0, .ClientPageSize.Width, .Font.Height), 0)
			brick.HorzAlignment = HorzAlignment.Center
			brick.Dispose()

		End With
	End Sub

	Private Sub Link_CreateMarginalFooterArea(ByVal sender As Object, ByVal e As CreateAreaEventArgs) Handles _link.CreateMarginalFooterArea
		' Draw the footer.
		With e.Graph
			' Print the page number at the center of the footer.
			Dim footer As String = _footer & "{0}"
			If _marginalFooterFont Is Nothing Then _marginalFooterFont = New Font(FONT_TYPE, 8, FontStyle.Italic)
			.Font = _marginalFooterFont
			Dim brick As PageInfoBrick = .DrawPageInfo(PageInfo.Number, footer, Color.Black, _
								New RectangleF(0, 0, .ClientPageSize.Width, .Font.Height), 0)
			brick.HorzAlignment = HorzAlignment.Center
			brick.Dispose()
		End With
	End Sub

#End Region

#Region "ViewItems"

	''' <summary>
	''' Group -1 is shown as "Global Settings". ColumnCount divides the page width in the
	''' multi-column layout.
	''' </summary>
	Public Class ViewItem
		Public Description As String = String.Empty
		Public Enable As Boolean = False
		Public Group As Integer = -1
		Public Items As New List(Of Report.ControlItem)
		Public ParentDescription As String = String.Empty
		Public Type As ViewType
		Public ColumnCount As Integer = 1

		Public Sub New()
		End Sub

		Public Sub New(ByVal description As String, ByVal parentDescription As String, ByVal group As Integer, ByVal columnCount As Integer)
			Me.Description = description
			Me.ParentDescription = parentDescription
			Me.Group = group
			Me.ColumnCount = columnCount
		End Sub
	End Class

	''' <summary>
	''' data and enabled may hold SPLITTER-joined lists, one entry per cell. bold is only read
	''' by the two-column layout and is never set by the constructor.
	''' </summary>
	Public Class ControlItem
		Public bold As Boolean
		Public data As String
		Public description As String
		Public enabled As String
		Public listLength As Integer
		Public listWidth As Integer
		Public type As Report.ControlType

		''' <summary>
		''' The defaults of -1 for listLength and listWidth are only valid for types other than
		''' ListColumns.
		''' </summary>
		Public Sub New(ByVal description As String, ByVal data As String, Optional ByVal enabled As String = "True", Optional ByVal type As Report.ControlType = Report.ControlType.Setting, Optional ByVal listLength As Integer = -1, Optional ByVal listWidth As Integer = -1)
			Me.description = description
			Me.data = data
			Me.type = type
			Me.enabled = enabled
			Me.listLength = listLength
			Me.listWidth = listWidth
		End Sub
	End Class

#End Region

End Class
