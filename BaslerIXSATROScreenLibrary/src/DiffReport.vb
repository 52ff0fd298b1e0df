Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI


''' <summary>
''' Implementation of XtraReport class for Diff Report.
''' </summary>
Public Class DiffReport
Inherits XtraReport

	Private Detail As DetailBand
	Private PageHeader As PageHeaderBand
	Private PageFooter As PageFooterBand

	Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.ScreenLibrary.DiffReport")

#Region "Constructors"

	Public Sub New()
		Detail = New DetailBand()
		PageHeader = New PageHeaderBand()
		PageFooter = New PageFooterBand()

		'Styles
		PageFooter.Height = 30
		' usableWidth is computed from these margins, and every section's columns are sized to
		' fill it, so change them together.
		PageHeader.Height = 25
		Margins.Top = 25
		Margins.Bottom = 25
		Margins.Left = 25
		Margins.Right = 25

		' store the usable width
		usableWidth = PageSize.Width - Margins.Left - Margins.Right

		' add all bands
		Bands.AddRange(New Band() {Detail, PageHeader, PageFooter})

		' GetMaxWordLength measures words with this font, so changing it changes every column
		' width.
		Font = New Font(Font.FontFamily.Name, 9)
	End Sub

	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DiffReport))
		Me.TopMarginBand1 = New DevExpress.XtraReports.UI.TopMarginBand()
		Me.DetailBand1 = New DevExpress.XtraReports.UI.DetailBand()
		Me.BottomMarginBand1 = New DevExpress.XtraReports.UI.BottomMarginBand()
		CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
		' 
		' TopMarginBand1
		' 
		Me.TopMarginBand1.Name = "TopMarginBand1"
		' 
		' DetailBand1
		' 
		Me.DetailBand1.Name = "DetailBand1"
		' 
		' BottomMarginBand1
		' 
		Me.BottomMarginBand1.Name = "BottomMarginBand1"
		' 
		' DiffReport
		' 
		Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.TopMarginBand1, Me.DetailBand1, Me.BottomMarginBand1})
		resources.ApplyResources(Me, "$this")
		Me.Version = "12.2"
		CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

	End Sub


#End Region


#Region "Public Functions"

	''' <summary>
	''' Used to add Text line in PageHeader section of Diff Report
	''' </summary>
	Public Sub SetTitle(ByVal title As String)

		log.Verbose(Font)

		Dim headerControls As XRControlCollection = PageHeader.Controls

		Dim header As New XRLabel()
		header.Text = title
		header.LocationF = New System.Drawing.Point(0, 0)
		' The title spans the full usable width between the margins.
		header.WidthF = usableWidth
		header.Font = New Font(Font.Name, 10, FontStyle.Bold)
		headerControls.Add(header)

	End Sub

	''' <summary>
	''' Used for adding table(Tag type and name) in diff report
	''' </summary>
	''' <param name="section">
	''' Section object is used to set visibility,name and number of columns for a tag type and defined structure is private to DiffReport class.
	''' </param>
	''' <remarks>
	''' Only public section properties are visible and are listed in <see cref="Section"/>
	''' Section class is converted to SectionEx that contains local section properties operations include decimal to integer conversion for width so column width according to content. 
	''' </remarks>
	Public Sub AddSection(section As Section)
		' The caller's Section is copied first, so dropping the header row later touches only the
		' copy's Data.
		Dim localSection As SectionEx = CreateLocalSection(section)
		AddSection(localSection)
	End Sub

	Private Sub AddSection(section As SectionEx)
		Dim groupHeader = New GroupHeaderBand()
		groupHeader.HeightF = 23 ' column header overlapping bug
		groupHeader.RepeatEveryPage = True

		Dim rowHeader = groupHeader
		' Every section after the first gets an empty label in its group header. The first section
		' gets none.
		If _firstSectionAdded Then
			rowHeader.Controls.Add(New XRLabel() With {.Text = String.Empty})
		End If

		_firstSectionAdded = True

		Dim rowDetail = New DetailBand() With {.HeightF = 18}
		rowDetail.Controls.AddRange(New XRControl() {AddTable(section, section.Data, False)})

		If (section.HasHeaders) Then
			' The header table sits at y=23 below the top strip, and 23 plus its 20-high row gives
			' 43.
			rowHeader.HeightF = 43
			Using headerData As DataTable = section.Data.Clone()
				' These header texts were read from Data row 0 in CreateLocalSection.
				headerData.Rows.Add(section.Columns.Select(Function(col) col.Header).ToArray())

				Dim table = AddTable(section, headerData, True)
				table.LocationF = New Point(0, 23)
				rowHeader.Controls.Add(table)
			End Using

			' With HasHeaders, row 0 holds the headers and is dropped so the bound rows start at
			' real data. An empty Data makes RemoveAt throw.
			section.Data.Rows.RemoveAt(0)
			section.Data.AcceptChanges()
		End If

		Dim detailData = New DetailReportBand() With { _
			.DataSource = section.Data _
		}
		detailData.Name = section.Name

		Dim t = detailData
		' The group header repeats on every page above the detail rows of this section's data.
		t.Bands.AddRange(New Band() {rowHeader, rowDetail})
		Bands.AddRange(New Band() {t})
	End Sub

	Private Function AddTable(section As SectionEx, data As DataTable, Optional isHeaderRow As Boolean = False) As XRTable
		Dim table = New XRTable()
		If (section.ShowBorders) Then
			table.Borders = BorderSide.All
		End If

		table.BeginInit()
		Dim row = New XRTableRow() With { _
			.HeightF = 20 _
		}

		' Cells bind to Data columns by index, so Data needs at least ColumnCount columns.
		For iCol = 0 To section.ColumnCount - 1
			Dim cells = New XRTableCell() With { _
				.WidthF = section.Columns(iCol).Width _
			}
			If isHeaderRow Then
				cells.Text = section.Columns(iCol).Header
			Else
				cells.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, data.Columns(iCol).ColumnName)})
			End If
			row.Cells.Add(cells)
		Next
		table.Rows.Add(row)
		table.LocationF = New System.Drawing.Point(0, 0)
		table.AdjustSize()
		table.EndInit()

		Return table
	End Function

	''' <summary>
	''' Convert Section in SectionEx and save local information(column widths)
	''' </summary>
	''' <param name="section"></param>
	''' <returns>SectionEx class that contains configured section for the current report with all column widths</returns>
	''' <remarks>SectionEx need to be fully independent so information should be merged but there are no Data sources access</remarks>
	Private Function CreateLocalSection(section As Section) As SectionEx
		Dim localSection = New SectionEx(section)
		Dim t = localSection

		' Here we should to estimate the optimal size of columns by the end of the page
		Dim averageColumnWidth As Double = (usableWidth - section.FirstColumnWidth) / section.ColumnCount
		' Each column starts at the rounded-up average, or at FirstColumnWidth for column 0. It
		' then widens to the widest single word in any row, header row included. Example: usable
		' 800, first 200, 4 columns gives a start width of 150.
		t.Columns = New List(Of SectionEx.Column)()
		For iCol = 0 To section.ColumnCount - 1
			Dim column = New SectionEx.Column() With { _
				.Width = CInt(Math.Ceiling(averageColumnWidth)) _
			}
			If section.HasHeaders Then
				column.Header = section.Data.Rows(0)(iCol).ToString()
			End If
			If iCol = 0 Then
				column.Width = section.FirstColumnWidth
			End If
			For Each row As DataRow In section.Data.Rows
				column.Width = Math.Max(column.Width, GetMaxWordLength(row(iCol).ToString(), Font))
			Next
			t.Columns.Add(column)
		Next

		' Leftover width is added one unit at a time to columns 1 through ColumnCount-2, so the
		' first and last columns keep their measured widths. Columns are never narrowed when the
		' total already exceeds usableWidth.
		If section.ColumnCount > 2 Then ' resize only if more than two columns
			Dim curWidth As Integer = 0
			For Each column In t.Columns
				curWidth += column.Width
			Next

			Dim iCol As Integer = 1
			While curWidth < usableWidth
				t.Columns(iCol).Width += 1
				curWidth += 1
				iCol += 1
				If iCol >= section.ColumnCount - 1 Then
					iCol = 1
				End If
			End While
		End If
		Return localSection
	End Function

	Private Function GetMaxWordLength(ByVal text As String, ByVal textFont As Font) As Integer
		Dim words = text.Split(New Char() {" "c})
		Dim result As Integer = 0

		For Each word In words
			' The trailing space adds a gap after the word. Text is split on spaces only, and
			' empty text still measures as one space.
			result = Math.Max(result, TextRenderer.MeasureText(word & " ", textFont).Width)
		Next

		Return result
	End Function

#End Region

#Region "Classes and Structures"

	''' <summary>
	''' The caller fills this. When HasHeaders is set, Data row 0 is taken as the header row.
	''' </summary>
	Public Class Section
		Public Sub New()
			Data = New DataTable()
		End Sub
		''' <summary>
		''' Property used for setting the number of columns for a tag type table
		''' </summary>
		''' 
		Public Property ColumnCount() As Integer

		Public Property Data() As DataTable

		''' <summary>
		''' Property used for setting the first column width for a table as this column contains constant data 
		''' comparing rest of the columns which have variable width 
		''' </summary>
		''' <remarks></remarks>
		Public Property FirstColumnWidth() As Integer

		Public Property Name() As String

		''' <summary>
		''' Set's boolean to display or hide a table borders.
		''' </summary>
		Public Property ShowBorders() As Boolean

		Public Property HasHeaders As Boolean
	End Class

	Private Class SectionEx
		Inherits Section

		Public Class Column
			Public Property Header() As String
			Public Property Width() As Integer

		End Class

		Public Property Columns() As IList(Of Column)

		Public Sub New(section As Section)
			Dim s = section
			ColumnCount = s.ColumnCount
			FirstColumnWidth = s.FirstColumnWidth
			Name = s.Name
			ShowBorders = s.ShowBorders
			HasHeaders = s.HasHeaders

			' Merging into the new empty table copies schema and rows, so later row removal leaves
			' the caller's table unchanged.
			Data.Merge(s.Data)
			Data.AcceptChanges()
		End Sub
	End Class

#End Region

	Friend WithEvents TopMarginBand1 As TopMarginBand
	Friend WithEvents DetailBand1 As DetailBand

	Private _firstSectionAdded As Boolean
	Friend WithEvents BottomMarginBand1 As BottomMarginBand
	Private usableWidth As Integer
End Class
