' Builds a printable report from a list of PrintingViewItem sections, each holding
' PrintingControlItem entries, using a DevExpress PrintingSystem and Link. Callers set Text, then
' call RefreshReport or ExportToFile. Both store the layout options in fields and call
' Link.CreateDocument, which raises the header, detail and footer area handlers that draw the page
' header, the body and the page number. The body is drawn either by CreateTwoColumnDetail, a grid
' of description and value cells, or by CreateMultiColumnDetail, a flowing layout with bordered
' sections and tables. Lists packed into one string are separated by SPLITTER. The options stored
' by the last refresh are reused whenever margins or page settings change and the document is
' rebuilt.
Imports System.IO
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Drawing

''' <summary>
''' Owns one Link and one PrintingSystem, created in the constructor and never replaced, so each
''' refresh redraws the same document objects.
''' </summary>
Public Class RichPrinting

#Region "Enums"

    ''' <summary>
    ''' Section kinds. A section's kind decides which include flag lets it through and which group
    ''' heading it gets. Header sections are always eligible and never get a title row or a group
    ''' heading.
    ''' </summary>
    Public Enum PrintingViewType
        Header = 0
        Setting
        DNP
        Modbus
    End Enum

    ''' <summary>
    ''' Entry kinds inside a section. MatchColumns and ListColumns start a table and are followed by
    ''' MatchData or ListData entries. The two-column layout acts only on Setting, MatchColumns and
    ''' MatchData entries and passes over the rest.
    ''' </summary>
    Public Enum PrintingControlType
        Setting = 0
        LongSetting
        ListColumns
        ListData
        MatchColumns
        MatchData
        RichTextData
    End Enum

#End Region 'Enums

#Region "Classes"

    ''' <summary>
    ''' One report section, with fields set directly by callers. Neither constructor sets Type, so
    ''' it stays Header (0) unless assigned.
    ''' </summary>
    Public Class PrintingViewItem

#Region "Properties"

        Public Description As String
        Public Enable As Boolean
        ''' <summary>
        ''' Group -1 is printed as Global Settings in group headings, and any other value as Group n
        ''' Settings. A change of Group between drawn sections starts a new heading.
        ''' </summary>
        Public Group As Integer
        Public Items As List(Of PrintingControlItem)
        ''' <summary>
        ''' May hold several parts joined by SPLITTER. They are printed right-aligned in grey,
        ''' joined by " | ".
        ''' </summary>
        Public ParentDescription As String
        Public Type As PrintingViewType
        ''' <summary>
        ''' Number of equal slots the page width is split into for Setting and LongSetting entries
        ''' in the multi-column layout. For example, 3 on a 600-wide page gives slots of 200.
        ''' </summary>
        Public ColumnCount As Integer

#End Region 'Properties

#Region "Constructor"

        Public Sub New()
            Description = String.Empty
            Enable = False
            Group = -1
            Items = New List(Of PrintingControlItem)
            ParentDescription = String.Empty
            ColumnCount = 1
        End Sub

        Public Sub New(ByVal description As String, ByVal parentDescription As String, _
                       ByVal group As Integer, ByVal columnCount As Integer)
            Me.New()
            Me.Description = description
            Me.ParentDescription = parentDescription
            Me.Group = group
            Me.ColumnCount = columnCount
        End Sub

#End Region 'Constructor

    End Class 'PrintingViewItem

    ''' <summary>
    ''' One entry in a section, with all values held as strings. For table data entries, data and
    ''' enabled carry one value per cell, separated by SPLITTER.
    ''' </summary>
    Public Class PrintingControlItem

#Region "Members"

        Public data As String
        Public description As String
        ''' <summary>
        ''' Compared with the text True. For MatchData and ListData it holds one True/False flag per
        ''' SPLITTER-separated cell, matched by position to data.
        ''' </summary>
        Public enabled As String
        ''' <summary>
        ''' Read only for ListColumns entries: listLength sets the number of table rows and
        ''' listWidth the number of columns.
        ''' </summary>
        Public listLength As Integer
        Public listWidth As Integer
        Public type As PrintingControlType

#End Region 'Members

#Region "Constructor/Destructor"

        Public Sub New(ByVal description As String, ByVal data As String, _
                       Optional ByVal enabled As String = "True", _
                       Optional ByVal type As PrintingControlType = PrintingControlType.Setting, _
                       Optional ByVal listLength As Integer = -1, _
                       Optional ByVal listWidth As Integer = -1)

            Me.description = description
            Me.data = data
            Me.type = type
            Me.enabled = enabled
            Me.listLength = listLength
            Me.listWidth = listWidth
        End Sub

#End Region 'Constructor/Destructor

    End Class 'PrintingControlItem

#End Region 'Classes

#Region "Members"

    ''' <summary>
    ''' Every font in the report uses this family, and the constructor tells PDF export never to
    ''' embed it.
    ''' </summary>
    Private Const FONT_TYPE As String = "Arial Unicode MS"
    ''' <summary>
    ''' Separator for lists packed into one string: table headers, cell values, enabled flags and
    ''' ParentDescription parts.
    ''' </summary>
    Public Const SPLITTER As Char = "~"C

    Private WithEvents _link As Link
    Private WithEvents _ps As PrintingSystem
    ''' <summary>
    ''' Sections to draw, in order. Both detail methods walk it with For Each, so it must be set
    ''' before a document is created.
    ''' </summary>
    Private _text As IList(Of PrintingViewItem)
    Private _header As String
    ''' <summary>
    ''' Footer prefix; the footer handler appends {0} for the page number.
    ''' </summary>
    Private _footer As String
    ''' <summary>
    ''' The include flags and _twoColumnFmt are written only by RefreshReport and read while the
    ''' document is drawn. A rebuild caused by page setting changes therefore reuses the last
    ''' options.
    ''' </summary>
    Private _includeSettings As Boolean
    Private _includeDisabledSettings As Boolean
    Private _includeDNP As Boolean
    Private _includeModbus As Boolean
    Private _showSettingGroupHeaders As Boolean
    Private _twoColumnFmt As Boolean

    ''' <summary>
    ''' Raised by ExportToFile with the header and file name after an export, with a cancel message,
    ''' or with the exception message and stack trace.
    ''' </summary>
    Public Event UpdateLog(ByVal message As String)

#End Region 'Members

#Region "Properties"

    Public ReadOnly Property Link() As Link
        Get
            Return _link
        End Get
    End Property

    Public ReadOnly Property PrintingSystem() As PrintingSystem
        Get
            Return _ps
        End Get
    End Property

    ''' <summary>
    ''' Assigning the list does not redraw anything; call RefreshReport or ExportToFile afterwards.
    ''' </summary>
    Public Property Text() As IList(Of PrintingViewItem)
        Set(ByVal value As IList(Of PrintingViewItem))
            _text = value
        End Set
        Get
            Return _text
        End Get
    End Property

    ''' <summary>
    ''' Read during drawing. When False, neither layout prints group headings, although the
    ''' multi-column layout still tracks type and group changes.
    ''' </summary>
    Public Property ShowSettingGroupHeaders() As Boolean
        Get
            Return _showSettingGroupHeaders
        End Get
        Set(ByVal value As Boolean)
            _showSettingGroupHeaders = value
        End Set
    End Property

#End Region 'Properties

#Region "Constructor/Destructor"

    Public Sub New()
        _link = New Link
        _ps = New PrintingSystem
        _header = String.Empty
        _footer = String.Empty
        _includeSettings = False
        _includeDisabledSettings = False
        _includeDNP = False
        _includeModbus = False
        _showSettingGroupHeaders = False
        _twoColumnFmt = False

        'Initialize the printing system
        _ps.SetCommandVisibility( _
            New PrintingSystemCommand() {CType(36, PrintingSystemCommand), CType(46, PrintingSystemCommand)}, _
            CommandVisibility.All)

        ' Preview command visibility is set once here. The detail handler later toggles a further
        ' group of commands depending on the chosen layout.
        _ps.SetCommandVisibility( _
            New PrintingSystemCommand() {CType(29, PrintingSystemCommand), CType(39, PrintingSystemCommand)}, _
            CommandVisibility.None)

        ' Keeps the report font out of exported PDF files rather than embedding it.
        _ps.ExportOptions.Pdf.NeverEmbeddedFonts = FONT_TYPE

        'Initialize the link
        With _link.Margins
            ' The same margin of 50 applies on all four sides.
            .Left = 50
            .Right = 50
            .Top = 50
            .Bottom = 50
        End With
        ' The footer handler appends {0} to this text, so the page number follows the single
        ' space.
        _footer = MLString.ml_string(653, "Page") & Space(1)

    End Sub

#End Region 'Constructor/Destructor

#Region "Public Methods"

    ''' <summary>
    ''' Stores the options and rebuilds the document through the Link's area events. The stored
    ''' options stay in effect for any later rebuild caused by margin or page setting changes.
    ''' </summary>
    Public Sub RefreshReport(ByVal header As String, Optional ByVal twoColumnFormat As Boolean = False, _
                             Optional ByVal includeSettings As Boolean = True, Optional ByVal excludeDisabledSettings As Boolean = True, _
                             Optional ByVal includeDNP As Boolean = False, Optional ByVal includeModbus As Boolean = False)

        _header = header
        _twoColumnFmt = twoColumnFormat
        _includeSettings = includeSettings
        ' The parameter is inverted here, so its default of True means disabled settings are left
        ' out.
        _includeDisabledSettings = Not excludeDisabledSettings
        ' The DNP and Modbus flags are read only by the multi-column layout.
        _includeDNP = includeDNP
        _includeModbus = includeModbus

        'Create the document
        _link.CreateDocument(_ps)
    End Sub

    ''' <summary>
    ''' Returns False when the user cancels the dialog or anything throws. PDF and RTF exports use
    ''' the multi-column layout, while CSV, XLS and XLSX use the two-column grid. All other options
    ''' take RefreshReport's defaults: settings included, disabled settings excluded, DNP and Modbus
    ''' sections excluded.
    ''' </summary>
    Public Function ExportToFile(ByVal header As String, ByVal initialDirectory As String, ByVal fileName As String) As Boolean
        Dim fileMenu As SaveFileDialog
        Dim f As FileInfo
        Dim extension As String
        Dim success As Boolean = True

        Try
            'get a filename
            If fileName = String.Empty Then

                'If no filename, present a Save dialog to the user
                fileMenu = New SaveFileDialog
                ' FilterIndex 1 preselects PDF. The extension of the chosen name, not the selected
                ' filter, later decides the export format.
                fileMenu.Filter = "PDF (*.pdf)|*.pdf|Rich Text Files (*.rtf)|*.rtf|CSV (*.csv)|*.csv|XLS (*.xls)|*.xls|XLSX (*.xlsx)|*.xlsx"
                fileMenu.FilterIndex = 1
                fileMenu.RestoreDirectory = True
                fileMenu.InitialDirectory = initialDirectory
                fileMenu.AddExtension = True
                fileMenu.Title = MLString.ml_string(4824, "Export To a File...")

                ' If the dialog closes any other way, fileName stays empty and the cancel branch
                ' below runs.
                If fileMenu.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    fileName = fileMenu.FileName
                End If

            End If

            If fileName <> String.Empty Then
                'we have a filename. get the extension
                f = New FileInfo(fileName)
                ' Lower-cased so .PDF and .pdf export alike. Only these five extensions trigger a
                ' refresh and export.
                extension = f.Extension.ToLowerInvariant()

                'Based on the file extension, do a save of the appropriate type
                If extension = ".pdf" Then
                    RefreshReport(header)
                    _ps.ExportToPdf(fileName)
                ElseIf extension = ".rtf" Then
                    RefreshReport(header)
                    _ps.ExportToRtf(fileName)
                ElseIf extension = ".csv" Then
                    RefreshReport(header, True)
                    _ps.ExportToCsv(fileName)
                ElseIf extension = ".xls" Then
                    RefreshReport(header, True)
                    _ps.ExportToXls(fileName)
                ElseIf extension = ".xlsx" Then
                    RefreshReport(header, True)
                    _ps.ExportToXlsx(fileName)
                End If

                ' Logged for any non-empty name, prefixed with the header that RefreshReport just
                ' stored.
                RaiseEvent UpdateLog(_header & " " & fileName)
            Else
                success = False
                RaiseEvent UpdateLog("Export To File Cancelled")
            End If

        Catch ex As Exception
            ' Exceptions from the dialog, FileInfo, the refresh or the export all land here. The
            ' details go to the log, and the user sees only a general message box.
            success = False
            RaiseEvent UpdateLog("   ==> " & ex.Message & vbNewLine & ex.StackTrace)

            MessageBox.Show(MLString.ml_string(4826, "Error Exporting to File."), MLString.ml_string(4825, "Export To File Error"), _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return success
    End Function

#End Region 'Public Methods

#Region "Private Methods"

    ' This method is used to draw the items on the specified graph with a two column format.
    Private Sub CreateTwoColumnDetail(ByVal graph As BrickGraphics)
        ' Here xBuffer is a vertical gap of 2 below a group heading, and yBuffer is both the row
        ' height and the step between rows.
        Dim xBuffer As Single = 2
        Dim yBuffer As Single = 20

        Dim colWidth As Single
        Dim pageWidth As Single

        Dim strFmt As StringFormat
        ' -2 matches no real group, so the first Setting section always gets a heading when
        ' headings are on.
        Dim group As Integer = -2

        Dim listDesc() As String = Nothing
        Dim listData() As String = Nothing
        Dim listPrefix As String = String.Empty

        ' Counts MatchData entries since the last MatchColumns and selects the matching name from
        ' listData, the second name list.
        Dim matchCount As Integer = 0

        Dim x1 As Single = 0
        ' Starts one row above zero because each drawn Setting row first adds yBuffer, so the
        ' first row lands at 0.
        Dim y1 As Single = -yBuffer

        Dim groupFont As New Font(FONT_TYPE, 13, FontStyle.Bold Or FontStyle.Italic Or FontStyle.Underline)
        Dim headerFont As New Font(FONT_TYPE, 10, FontStyle.Bold)
        Dim descFont As New Font(FONT_TYPE, 9, FontStyle.Bold)
        Dim dataFont As New Font(FONT_TYPE, 9, FontStyle.Regular)

        Dim siblingBrick As TextBrick
        pageWidth = graph.ClientPageSize.Width - 2
        ' The page is split in half: descriptions go in the left column and values in the right.
        colWidth = graph.ClientPageSize.Width / 2
        strFmt = New StringFormat

        graph.BorderColor = Color.Gray
        graph.StringFormat = New BrickStringFormat(strFmt)

        ' Only Header and Setting sections are drawn here, so DNP and Modbus sections never appear
        ' in the two-column layout.
        For Each view As PrintingViewItem In _text

            'Filter Settings & DNP categories.
            If (view.Type = PrintingViewType.Header) _
            OrElse (view.Type = PrintingViewType.Setting AndAlso _includeSettings) Then

                ' A disabled section is skipped entirely unless disabled settings are included. An
                ' enabled section may still hide its individual disabled entries.
                If view.Enable OrElse _includeDisabledSettings Then
                    ' For example, sections in groups -1, -1, 2 produce Global Settings once, then
                    ' Group 2 Settings.
                    If _showSettingGroupHeaders AndAlso view.Type <> PrintingViewType.Header AndAlso view.Group <> group Then
                        Dim groupText As String = String.Empty
                        group = view.Group

                        If group = -1 Then
                            groupText = "Global Settings"
                        Else
                            groupText = "Group " & group & " Settings"
                        End If

                        graph.Font = groupFont
                        graph.DrawString(groupText, Color.Blue, New RectangleF(0, y1, colWidth, graph.Font.Height), BorderSide.None)

                        y1 += graph.Font.Height
                        y1 += xBuffer
                    End If

                    ' x1 is reused to remember the y position before this section's rows. If y1
                    ' has grown past it at the end, rows were drawn, and the section title goes in
                    ' the row at that remembered position.
                    x1 = y1

                    'Process each item and place it on the graph
                    For k As Integer = 0 To view.Items.Count - 1
                        Dim item As PrintingControlItem = view.Items(k)
                        Dim nextItem As PrintingControlItem = Nothing
                        Dim isEnabled As Boolean = (item.enabled = Boolean.TrueString)

                        ' nextItem stays Nothing for the last entry.
                        If k <> (view.Items.Count - 1) Then nextItem = view.Items(k + 1)

                        'Process each item type as appropriate
                        Select Case item.type
                            Case PrintingControlType.Setting
                                If isEnabled OrElse _includeDisabledSettings Then
                                    y1 += yBuffer
                                    graph.Font = dataFont
                                    graph.DrawString(item.description, Color.Black, New RectangleF(0, y1, colWidth, yBuffer), BorderSide.All)
                                    graph.DrawString(item.data, Color.Black, New RectangleF(colWidth, y1, colWidth, yBuffer), BorderSide.All)
                                End If

                            Case PrintingControlType.MatchColumns
                                ' Both name lists are kept for the MatchData entries that follow:
                                ' listDesc is indexed by cell position and listData by the count
                                ' of MatchData entries.
                                listDesc = item.data.Split(SPLITTER)
                                ' The following entry supplies the second list of names rather
                                ' than cell values, so it is read here and then skipped.
                                listData = nextItem.data.Split(SPLITTER)

                                If item.description <> String.Empty Then
                                    ' A non-empty description becomes a prefix joined with
                                    ' SPLITTER, so a row label reads prefix~name~name.
                                    listPrefix = item.description & SPLITTER
                                Else
                                    listPrefix = String.Empty
                                End If

                                'Increment because next command is the MatchData
                                k += 1
                                ' Reset so the first MatchData entry after this one uses
                                ' listData(0).
                                matchCount = 0

                            Case PrintingControlType.MatchData
                                Dim matchData() As String = item.data.Split(SPLITTER)
                                Dim matchEnabled() As String = item.enabled.Split(SPLITTER)

                                ' One row per shown cell. For example, with listDesc {A,B} and
                                ' listData {X,Y}, a second MatchData entry with data {1,2} gives
                                ' rows A~Y = 1 and B~Y = 2, plus any prefix.
                                For m As Integer = 0 To matchData.Length - 1
                                    If (_includeDisabledSettings) OrElse (matchEnabled(m) = Boolean.TrueString) Then
                                        y1 += yBuffer

                                        graph.Font = dataFont
                                        graph.DrawString(listPrefix & listDesc(m) & SPLITTER & listData(matchCount), Color.Black, New RectangleF(0, y1, colWidth, yBuffer), BorderSide.All)
                                        graph.DrawString(matchData(m), Color.Black, New RectangleF(colWidth, y1, colWidth, yBuffer), BorderSide.All)
                                    End If
                                Next

                                ' Counted even when every cell was hidden, so the names stay
                                ' aligned with the MatchData entries.
                                matchCount += 1
                        End Select
                    Next

                    ' Only a section that drew at least one row gets its title and the trailing
                    ' gap.
                    If y1 > x1 Then
                        If view.Type <> PrintingViewType.Header Then
                            graph.Font = descFont
                            x1 -= 1
                            ' ParentDescription goes right-aligned in the value column and the
                            ' section description goes in blue in the left column. Both sit one
                            ' point above the row left free before the first entry.
                            siblingBrick = graph.DrawString(view.ParentDescription.Replace(SPLITTER, " | "), Color.Gray, New RectangleF(colWidth, x1, colWidth, yBuffer), BorderSide.None)
                            siblingBrick.HorzAlignment = DevExpress.Utils.HorzAlignment.Far

                            graph.Font = headerFont
                            graph.DrawString(view.Description, Color.Blue, New RectangleF(0, x1, colWidth, yBuffer), BorderSide.None)
                        End If

                        ' One and a half rows (30) of space separate sections.
                        y1 += yBuffer
                        y1 += yBuffer / 2
                    End If
                End If
            End If
        Next
    End Sub

    ' This method is used to draw the items on the specified graph with multiple columns.
    Private Sub CreateMultiColumnDetail(ByVal graph As BrickGraphics)

        ' xBuffer (5) serves as margin, indent unit and small vertical gap; yBuffer (20) is the
        ' line height.
        Dim xBuffer As Single = 5
        Dim yBuffer As Single = 20

        Dim colWidth As Single
        Dim pageWidth As Single

        Dim tempString As String
        Dim rowData As String
        Dim rowCount As Integer
        Dim dataWidth As Single
        Dim sf As StringFormat
        Dim canAddColumns As Boolean
        Dim descFont As Font
        Dim colDescFont As Font
        Dim colFont As Font
        Dim mcFont As Font
        Dim listFont As Font
        Dim dataFont As Font
        Dim headerFont As Font

        ' Table state carries across entries. A MatchColumns or ListColumns entry sizes these
        ' arrays, the data entries after it fill them, and the last data entry draws the table.
        Dim listData(,) As String = Nothing
        Dim listColDesc() As String = Nothing
        Dim listRowDesc() As String = Nothing
        Dim listEnabled() As Boolean = Nothing
        Dim colEnabled() As Boolean = Nothing
        ' True when each data entry fills one row, with cell position as the column. False when
        ' each data entry fills one column.
        Dim isColumnList As Boolean = False
        Dim listDesc As String
        Dim listLength As Single
        ' group starts at 0 and type at Header, so the first Setting, DNP or Modbus section always
        ' counts as a change.
        Dim group As Integer
        Dim type As PrintingViewType = PrintingViewType.Header

        Dim x1 As Single
        Dim y1 As Single
        ' detailYVal is the running y position of the next line, and y1 holds the top of the
        ' current section.
        Dim detailYVal As Single
        Dim listVal As Integer
        Dim listStartY As Single
        Dim x2 As Single
        Dim listItem As Integer

        Dim siblingBrick As TextBrick

        y1 = 0
        x1 = xBuffer
        detailYVal = xBuffer

        pageWidth = graph.ClientPageSize.Width - 2
        colWidth = graph.ClientPageSize.Width / 2
        sf = New StringFormat

        listRowDesc = Nothing
        listColDesc = Nothing
        colEnabled = Nothing
        listEnabled = Nothing
        listData = Nothing
        isColumnList = False
        listDesc = String.Empty
        tempString = String.Empty
        rowData = String.Empty
        canAddColumns = False
        rowCount = 0
        type = PrintingViewType.Header

        graph.BorderColor = Color.Gray
        graph.StringFormat = New BrickStringFormat(sf)

        colFont = New Font(FONT_TYPE, 9, FontStyle.Regular)
        colDescFont = New Font(FONT_TYPE, 9, FontStyle.Underline)
        descFont = New Font(FONT_TYPE, 9, FontStyle.Bold)
        mcFont = New Font(FONT_TYPE, 10, FontStyle.Bold)
        listFont = New Font(FONT_TYPE, 9, FontStyle.Italic)
        dataFont = New Font(FONT_TYPE, 9, FontStyle.Italic Or FontStyle.Underline)
        headerFont = New Font(FONT_TYPE, 13, FontStyle.Bold Or FontStyle.Italic Or FontStyle.Underline)

        ' Unlike the two-column layout, DNP and Modbus sections are drawn when their flags are
        ' set.
        For Each view As PrintingViewItem In _text

            'Filter Settings & DNP categories.
            If (view.Type = PrintingViewType.Header) _
               OrElse (view.Type = PrintingViewType.Setting AndAlso _includeSettings) _
               OrElse (view.Type = PrintingViewType.DNP AndAlso _includeDNP) _
               OrElse (view.Type = PrintingViewType.Modbus AndAlso _includeModbus) Then

                'Create a new header if the detail type or group changed
                If view.Enable OrElse _includeDisabledSettings Then
                    ' A heading is considered whenever the type or group differs from the previous
                    ' drawn section. A Header section updates the tracked type and group without
                    ' printing anything.
                    If (view.Type <> type OrElse view.Group <> group) Then
                        Dim groupText As String = String.Empty
                        type = view.Type
                        group = view.Group

                        Select Case type
                            Case PrintingViewType.Setting
                                If group = -1 Then
                                    groupText = "Global Settings"
                                Else
                                    groupText = "Group " & group & " Settings"
                                End If

                            Case PrintingViewType.DNP
                                groupText = "DNP Options / Mappings"

                            Case PrintingViewType.Modbus
                                groupText = "Modbus Options / Mappings"
                        End Select

                        If _showSettingGroupHeaders AndAlso type <> PrintingViewType.Header Then
                            graph.Font = headerFont
                            ' The heading spans half the page and pushes later content down by its
                            ' font height plus 10.
                            graph.DrawString(groupText, Color.Blue, New RectangleF(xBuffer, detailYVal, pageWidth / 2, graph.Font.Height), BorderSide.None)

                            'Update details Y val
                            detailYVal += graph.Font.Height
                            detailYVal += xBuffer * 2
                        End If
                    End If

                    'Create a new row if not first item
                    If view.Type <> PrintingViewType.Header Then
                        ' Starting x1 at the right edge forces the first Setting to wrap. The wrap
                        ' moves down one line and leaves the line at y1 free for the section title
                        ' drawn after the loop. Header sections start at the left and have no
                        ' title line.
                        x1 = pageWidth
                    Else
                        x1 = xBuffer
                    End If

                    'Initialize row
                    y1 = detailYVal
                    ' The title and parent description are held here and drawn only after the
                    ' entries, once it is known whether anything was drawn.
                    tempString = view.Description
                    rowData = view.ParentDescription
                    ' Width of one slot; entries snap to slot boundaries. With a single slot,
                    ' every later entry wraps to a new line, because x1 ends past pageWidth.
                    dataWidth = pageWidth / view.ColumnCount
                    rowCount = 0

                    'Process each item and place it on the graph
                    For k As Integer = 0 To view.Items.Count - 1
                        Dim item As PrintingControlItem = view.Items(k)
                        Dim nextItem As PrintingControlItem = Nothing
                        ' Compared with the literal True, which is the same text as
                        ' Boolean.TrueString.
                        Dim isEnabled As Boolean = (item.enabled = "True")

                        If k <> (view.Items.Count - 1) Then nextItem = view.Items(k + 1)

                        'Process each item type as appropriate
                        Select Case item.type
                            Case PrintingControlType.Setting
                                If isEnabled OrElse _includeDisabledSettings Then
                                    ' Measured with unlimited width, so the sizes are single-line
                                    ' widths used both for wrapping and for the rectangle widths.
                                    Dim descSize As SizeF = BrickGraphics.MeasureString(item.description & " :  ", colFont, Int32.MaxValue, sf, graph.PageUnit)
                                    Dim dataSize As SizeF = BrickGraphics.MeasureString(item.data, dataFont, Int32.MaxValue, sf, graph.PageUnit)
                                    Dim lastX2 As Single = 0

                                    x2 = descSize.Width + dataSize.Width

                                    ' Wraps when the pair would run past the page. For example,
                                    ' with pageWidth 600, x1 405 and x2 250, the total of 655
                                    ' moves the entry to x1 5 on the next line.
                                    If x1 + x2 > pageWidth Then
                                        rowCount = 0
                                        x1 = xBuffer
                                        detailYVal += yBuffer
                                    End If

                                    graph.Font = colFont
                                    graph.DrawString(item.description & " :  ", Color.Black, New RectangleF(x1, detailYVal, descSize.Width, yBuffer), BorderSide.None)
                                    graph.Font = dataFont
                                    graph.DrawString(item.data, Color.Black, New RectangleF(x1 + descSize.Width, detailYVal, dataSize.Width, yBuffer), BorderSide.None)

                                    lastX2 = x1 + x2

                                    ' Advances to the first slot boundary past the end of the
                                    ' text. With dataWidth 200 and text ending at 255, x1 tries
                                    ' 205 then 405, so the next entry starts in the third slot. A
                                    ' long entry can use several slots.
                                    Do
                                        rowCount += 1
                                        x1 = xBuffer + rowCount * dataWidth
                                    Loop Until x1 > lastX2
                                End If

                            Case PrintingControlType.RichTextData
                                If isEnabled OrElse _includeDisabledSettings Then
                                    ' CRLF pairs become a single LF first, so splitting on both CR
                                    ' and LF yields no empty pieces between them. Each piece is
                                    ' drawn as its own line.
                                    Dim description() As String = item.data.Replace(vbCrLf, vbLf).Split(vbNewLine.ToCharArray)

                                    ' If the current line already holds entries, the code moves
                                    ' below it first.
                                    If x1 > xBuffer Then
                                        detailYVal += yBuffer
                                    End If

                                    'Store the top Y position
                                    listStartY = detailYVal

                                    ' Text is indented 15, inside a light grey box that starts at
                                    ' 10 and ends 15 short of the right edge.
                                    x1 = xBuffer * 3 'indent the text
                                    detailYVal += xBuffer

                                    graph.Font = listFont
                                    For listVal = 0 To description.Length - 1
                                        Dim size As SizeF = BrickGraphics.MeasureString(description(listVal), listFont, Int32.MaxValue, New StringFormat, graph.PageUnit)
                                        listLength = size.Width
                                        graph.DrawString(description(listVal), Color.Black, New RectangleF(x1, detailYVal, listLength, yBuffer), BorderSide.None)
                                        detailYVal += yBuffer
                                    Next

                                    'Draw the table border
                                    DrawTableBorder(graph, Color.LightGray, xBuffer * 2, listStartY, pageWidth - (xBuffer * 3), detailYVal)
                                    ' Leaves a small gap below the box and returns to the left
                                    ' edge, so the next entry starts a fresh line.
                                    detailYVal += xBuffer
                                    x1 = xBuffer
                                End If

                            Case PrintingControlType.LongSetting
                                If isEnabled OrElse _includeDisabledSettings Then
                                    If x1 > xBuffer Then
                                        detailYVal += yBuffer
                                    End If

                                    ' Uses the same indent as rich text. The underlined
                                    ' description takes a line of its own, and the
                                    ' SPLITTER-separated values flow beneath it.
                                    x1 = xBuffer * 3 'indent the text
                                    detailYVal += xBuffer

                                    'Store the top Y position
                                    listStartY = detailYVal

                                    graph.Font = colDescFont
                                    graph.DrawString(item.description, Color.Black, New RectangleF(x1, detailYVal, pageWidth / 2, yBuffer), BorderSide.None)

                                    graph.Font = listFont
                                    detailYVal += yBuffer

                                    ' An empty data string adds no value line, so the box holds
                                    ' only the description.
                                    If item.data <> String.Empty Then
                                        Dim dataItems() As String = item.data.Split(SPLITTER)

                                        rowCount = 0

                                        For m As Integer = 0 To dataItems.Length - 1
                                            Dim lastX2 As Single = 0

                                            Dim size As SizeF = BrickGraphics.MeasureString(dataItems(m), colFont, Int32.MaxValue, New StringFormat, graph.PageUnit)
                                            listLength = size.Width

                                            'Check if width will extend past the column
                                            If ((x1 + listLength) + (xBuffer * 2) > pageWidth) Then
                                                ' Wraps back to the indent when a value plus a 10
                                                ' margin would pass the page edge.
                                                rowCount = 0
                                                x1 = xBuffer * 3
                                                detailYVal += yBuffer
                                            End If

                                            graph.DrawString(dataItems(m), Color.Black, New RectangleF(x1, detailYVal, listLength, yBuffer), BorderSide.None)
                                            lastX2 = x1 + listLength

                                            ' Like Setting entries, values snap to the section's
                                            ' slot boundaries, measured from xBuffer rather than
                                            ' from the indent.
                                            Do
                                                rowCount += 1
                                                x1 = xBuffer + (rowCount * dataWidth)
                                            Loop Until x1 > lastX2
                                        Next

                                        ' Moves past the last value line.
                                        detailYVal += yBuffer
                                    End If

                                    'Draw the table border
                                    DrawTableBorder(graph, Color.LightGray, xBuffer * 2, listStartY, pageWidth - (xBuffer * 3), detailYVal)
                                    detailYVal += xBuffer
                                    x1 = xBuffer
                                End If

                            Case PrintingControlType.ListColumns
                                ' Column headers come from data, and the table is sized by
                                ' listLength rows and listWidth columns.
                                Dim listADesc() As String = item.data.Split(SPLITTER)

                                ReDim listColDesc(item.listWidth - 1)
                                ReDim listData(item.listLength - 1, item.listWidth - 1)

                                Array.Copy(listADesc, listColDesc, listADesc.Length)
                                ' Each following ListData entry fills one row. The table has no
                                ' row labels, and every row and column is shown regardless of
                                ' enabled flags.
                                isColumnList = True
                                listRowDesc = Nothing
                                listDesc = item.description
                                listItem = 0
                                canAddColumns = True

                            Case PrintingControlType.MatchColumns
                                Dim listADesc() As String = item.data.Split(SPLITTER)
                                Dim listBDesc() As String = nextItem.data.Split(SPLITTER)

                                ' The longer list becomes the row labels only if it has more than
                                ' two names. For example, 4 names against 2 gives a 4-row,
                                ' 2-column table filled one column per data entry. 2 against 3, or
                                ' 3 against 3, keeps this entry's list as column headers and fills
                                ' one row per data entry.
                                If listADesc.Length > listBDesc.Length AndAlso listADesc.Length > 2 Then
                                    listRowDesc = listADesc
                                    listColDesc = listBDesc
                                    isColumnList = False
                                Else
                                    listRowDesc = listBDesc
                                    listColDesc = listADesc
                                    isColumnList = True
                                End If

                                ReDim listEnabled(listRowDesc.Length - 1)
                                ReDim colEnabled(listColDesc.Length - 1)
                                listDesc = item.description
                                listItem = 0
                                ' The following entry is the second name list, already read above,
                                ' so it is skipped.
                                k += 1
                                ' A match table shows a row or column only if some cell in it is
                                ' enabled, unless disabled settings are included.
                                canAddColumns = _includeDisabledSettings

                                ReDim listData(listRowDesc.Length - 1, listColDesc.Length - 1)

                            Case PrintingControlType.ListData, PrintingControlType.MatchData
                                ' listEn must have an entry for every cell, matched by position to
                                ' listRow.
                                Dim listRow() As String = item.data.Split(SPLITTER)
                                Dim listEn() As String = item.enabled.Split(SPLITTER)
                                Dim rowNum As Integer
                                Dim colNum As Integer

                                For m As Integer = 0 To listRow.Length - 1
                                    If isColumnList Then
                                        rowNum = listItem
                                        colNum = m
                                    Else
                                        rowNum = m
                                        colNum = listItem
                                    End If

                                    ' When canAddColumns is True the flags are never read, so
                                    ' ListColumns tables do not need listEnabled or colEnabled.
                                    If Not canAddColumns AndAlso listEn(m) = "True" Then
                                        listEnabled(rowNum) = True
                                        colEnabled(colNum) = True
                                    End If

                                    listData(rowNum, colNum) = listRow(m)
                                Next

                                ' While more data entries follow, only the row or column index
                                ' advances; the table is drawn at the last data entry.
                                If Not (nextItem Is Nothing) AndAlso (nextItem.type = PrintingControlType.ListData OrElse nextItem.type = PrintingControlType.MatchData) Then
                                    listItem += 1

                                ElseIf canAddColumns OrElse Array.IndexOf(Of Boolean)(listEnabled, True) <> -1 OrElse Array.IndexOf(Of Boolean)(colEnabled, True) <> -1 Then
                                    'Draw the list
                                    Dim dataListWidth As Single
                                    Dim stringSize As SizeF
                                    Dim col As Integer
                                    Dim row As Integer
                                    Dim cw As Single
                                    Dim listYPos As Single
                                    Dim tempXVal As Single

                                    ' dataListWidth first becomes the width of the row-label
                                    ' column, then the width of each data column in turn.
                                    dataListWidth = 0

                                    ' Finishes a partly filled line before starting the table.
                                    If x1 > xBuffer Then
                                        x1 = xBuffer
                                        detailYVal += yBuffer
                                    End If

                                    x1 = xBuffer * 3 'indent the text
                                    detailYVal += xBuffer

                                    'Store the top Y position
                                    listYPos = detailYVal

                                    'Draw the list description
                                    If listDesc <> String.Empty Then
                                        ' The table caption takes its own line above the column
                                        ' headers.
                                        stringSize = BrickGraphics.MeasureString(listDesc, colFont, Int32.MaxValue, sf, graph.PageUnit)
                                        tempXVal = stringSize.Width + xBuffer

                                        graph.Font = colFont
                                        graph.DrawString(listDesc, Color.Black, New RectangleF(x1, detailYVal, tempXVal, yBuffer), BorderSide.None)
                                        detailYVal += yBuffer
                                    End If

                                    listVal = 0

                                    ' Row labels start one line below the current position,
                                    ' leaving that line for the column headers. Only shown rows
                                    ' advance listVal.
                                    If Not (listRowDesc Is Nothing) Then
                                        'Draw the row descriptions
                                        For row = 0 To listRowDesc.Length - 1
                                            If canAddColumns OrElse listEnabled(row) Then
                                                stringSize = BrickGraphics.MeasureString(listRowDesc(row), colFont, Int32.MaxValue, sf, graph.PageUnit)
                                                tempXVal = stringSize.Width + xBuffer

                                                If tempXVal > dataListWidth Then
                                                    dataListWidth = tempXVal
                                                End If

                                                graph.Font = colFont
                                                graph.DrawString(listRowDesc(row), Color.Black, _
                                                                 New RectangleF(x1, detailYVal + (listVal + 1) * yBuffer, tempXVal, yBuffer), BorderSide.None)

                                                listVal += 1
                                            End If
                                        Next
                                    End If

                                    'Increment X value to offset the width of the data
                                    x1 += dataListWidth

                                    'Draw the data
                                    For col = 0 To listData.GetLength(1) - 1
                                        ' Column width is the header width plus cw, widened to the
                                        ' widest cell. cw is 15 between columns and 5 after the
                                        ' last column.
                                        If canAddColumns OrElse colEnabled(col) Then
                                            cw = xBuffer

                                            'Increase buffer for all except the last
                                            If col < listData.GetLength(1) - 1 Then
                                                cw = xBuffer + 10
                                            End If

                                            stringSize = BrickGraphics.MeasureString(listColDesc(col), colFont, Int32.MaxValue, sf, graph.PageUnit)
                                            dataListWidth = stringSize.Width + cw

                                            'Draw the column header
                                            graph.Font = colFont
                                            graph.DrawString(listColDesc(col), Color.Black, _
                                                             New RectangleF(x1, detailYVal, dataListWidth, yBuffer), BorderSide.None)
                                            ' listVal is recounted for each column. Every column
                                            ' shows the same rows, so its final value is the
                                            ' number of shown rows.
                                            listVal = 0
                                            graph.Font = dataFont

                                            For row = 0 To listData.GetLength(0) - 1
                                                If canAddColumns OrElse listEnabled(row) Then
                                                    stringSize = BrickGraphics.MeasureString(listData(row, col), colFont, Int32.MaxValue, sf, graph.PageUnit)
                                                    tempXVal = stringSize.Width + cw

                                                    If tempXVal > dataListWidth Then
                                                        dataListWidth = tempXVal
                                                    End If

                                                    graph.DrawString(listData(row, col), Color.Black, _
                                                                     New RectangleF(x1, detailYVal + (listVal + 1) * yBuffer, dataListWidth, yBuffer), BorderSide.None)
                                                    listVal += 1
                                                End If
                                            Next
                                            x1 += dataListWidth
                                        End If
                                    Next
                                    ' Adds the header line plus one line per shown row; for
                                    ' example, 3 shown rows add 80.
                                    detailYVal += ((listVal + 1) * yBuffer)

                                    ' The box runs from the indent to the right edge of the last
                                    ' drawn column, so its width follows the content rather than
                                    ' the page.
                                    DrawTableBorder(graph, _
                                                    Color.LightGray, _
                                                    xBuffer * 2, _
                                                    listYPos, _
                                                    x1, _
                                                    detailYVal)

                                    detailYVal += xBuffer
                                    x1 = xBuffer
                                Else
                                    ' Nothing is enabled and no more data entries follow, so no
                                    ' table is drawn and only the index advances.
                                    listItem += 1
                                End If
                        End Select
                    Next

                    ' Only sections that moved detailYVal get a title and an outer border. A
                    ' section whose entries were all hidden leaves nothing except a possible group
                    ' heading.
                    If detailYVal > y1 Then
                        If view.Type <> PrintingViewType.Header Then
                            graph.Font = descFont
                            ' The title row was reserved by the first wrap. Parent parts go
                            ' right-aligned in grey and the description in blue at the left, both
                            ' at y1.
                            siblingBrick = graph.DrawString(rowData.Replace(SPLITTER, " | "), Color.Gray, New RectangleF(0, y1, pageWidth - xBuffer, yBuffer), BorderSide.None)
                            siblingBrick.HorzAlignment = DevExpress.Utils.HorzAlignment.Far

                            graph.Font = mcFont
                            listLength = BrickGraphics.MeasureString(tempString, graph.Font, Int32.MaxValue, sf, graph.PageUnit).Width + xBuffer + 10

                            graph.DrawString(tempString, Color.Blue, New RectangleF(xBuffer, y1, listLength, yBuffer), BorderSide.None)
                        End If

                        ' Closes a partly filled last line before the border.
                        If x1 > xBuffer Then
                            detailYVal += yBuffer
                        End If
                        detailYVal += xBuffer

                        ' The grey outer border spans the full width, from just above the title to
                        ' the end of the section, and is followed by a one-line gap.
                        DrawTableBorder(graph, _
                                            Color.Gray, _
                                            0, _
                                            y1 - xBuffer, _
                                            pageWidth, _
                                            detailYVal)

                        detailYVal += yBuffer
                    End If
                End If
            End If
        Next
    End Sub

    ' Draws the table border around the current column entry
    Private Sub DrawTableBorder(ByVal graph As BrickGraphics, ByVal color As Color, ByVal x1 As Single, ByVal y1 As Single, _
                                ByVal x2 As Single, ByVal y2 As Single)

        ' x2 and y2 are the opposite corner, not a width and height. The four lines form a
        ' one-unit rectangle in the given colour.
        graph.BorderColor = color
        graph.DrawLine(New PointF(x1, y1), New PointF(x2, y1), color, 1) ' Top Line
        graph.DrawLine(New PointF(x1, y2), New PointF(x2, y2), color, 1) ' Bottom Line
        graph.DrawLine(New PointF(x2, y1), New PointF(x2, y2), color, 1) ' Right Line
        graph.DrawLine(New PointF(x1, y1), New PointF(x1, y2), color, 1) ' Left Line
    End Sub

    ''' <summary>
    ''' Rebuilds with the options stored by the last RefreshReport, so widths follow the new page
    ''' size or margins.
    ''' </summary>
    Private Sub PrintOptionsChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles _ps.AfterMarginsChange, _ps.PageSettingsChanged

        _link.CreateDocument(_ps)
    End Sub

    ' Event handler for the CreateDetailArea event, which is raised when the document is being created.
    ' In this handler is inserted a code to draw custom content on the document detail band.
    Private Sub Link_CreateDetailArea(ByVal sender As Object, ByVal e As CreateAreaEventArgs) Handles _link.CreateDetailArea
        ' The same group of preview commands is switched in both branches: shown for the
        ' two-column layout and hidden for the multi-column one.
        If _twoColumnFmt Then
            _ps.SetCommandVisibility( _
                New PrintingSystemCommand() {CType(35, PrintingSystemCommand), CType(34, PrintingSystemCommand), _
                                             CType(32, PrintingSystemCommand), CType(45, PrintingSystemCommand), _
                                             CType(44, PrintingSystemCommand), CType(42, PrintingSystemCommand)}, _
                CommandVisibility.All)


            CreateTwoColumnDetail(e.Graph)
        Else

            _ps.SetCommandVisibility( _
                New PrintingSystemCommand() {CType(35, PrintingSystemCommand), CType(34, PrintingSystemCommand), _
                                             CType(32, PrintingSystemCommand), CType(45, PrintingSystemCommand), _
                                             CType(44, PrintingSystemCommand), CType(42, PrintingSystemCommand)}, _
                CommandVisibility.None)

            CreateMultiColumnDetail(e.Graph)
        End If
    End Sub

    ' Event handler for the CreateMarginalHeaderArea event, which is
    ' raised when the document is being created.
    ' The PageInfoBrick prints the report header text at the marginal header.
    Private Sub Link_CreateMarginalHeaderArea(ByVal sender As Object, ByVal e As CreateAreaEventArgs) Handles _link.CreateMarginalHeaderArea
        Dim pageHeader As PageInfoBrick
        Dim graph As BrickGraphics = e.Graph
        Dim headerText As String = _header
        Dim headerFont As New Font(FONT_TYPE, 13, FontStyle.Bold Or FontStyle.Underline)

        graph.Font = headerFont
        ' PageInfo.None prints the fixed header text on every page, in a full-width brick that is
        ' centred.
        pageHeader = graph.DrawPageInfo(PageInfo.None, headerText, Color.Blue, _
                    New RectangleF(0, 0, graph.ClientPageSize.Width, graph.Font.Height), _
                    BorderSide.None)

        pageHeader.HorzAlignment = DevExpress.Utils.HorzAlignment.Center
    End Sub

    ' Event handler for the CreateMarginalFooterArea event, which is raised when the document is being created.
    ' The PageInfoBrick prints the current page number at the marginal footer.
    Private Sub Link_CreateMarginalFooterArea(ByVal sender As Object, ByVal e As CreateAreaEventArgs) Handles _link.CreateMarginalFooterArea
        Dim pageFooter As PageInfoBrick
        Dim graph As BrickGraphics = e.Graph
        ' {0} is replaced by the page number, so page 3 prints the footer prefix followed by 3.
        Dim footerText As String = _footer & "{0}"
        Dim footerFont As New Font(FONT_TYPE, 8, FontStyle.Italic)

        graph.Font = footerFont
        pageFooter = graph.DrawPageInfo(PageInfo.Number, footerText, Color.Black, _
                    New RectangleF(0, 0, graph.ClientPageSize.Width, graph.Font.Height), _
                    BorderSide.None)

        pageFooter.HorzAlignment = DevExpress.Utils.HorzAlignment.Center

    End Sub

#End Region 'Private Methods

End Class
