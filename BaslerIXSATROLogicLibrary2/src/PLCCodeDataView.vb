' Shows the results of one logic compilation in six docked, non-closable tabs and lets the user
' copy or export them. On load the form builds its six views, then attaches UpdateView to the
' UpdatePLCCodeDataView event of the ILogicEvents it was given. Each event rebuilds every view
' from the compiler data and the decoder. Closing the form detaches the handler and stores the
' window position in the user settings. Copying reads the active tab's list box. Saving rereads
' all six views (list boxes, the diagram list view and the debug grid) into an Excel workbook with
' one worksheet per tab, so the export shows only what the last update displayed.
Option Strict On

Imports System.ComponentModel
Imports System.IO
Imports System.Drawing
Imports System.Text
Imports OfficeOpenXml
Imports OfficeOpenXml.Style
Imports Basler.ConfigSettings
Imports Basler.Utilities

Friend Class PLCCodeDataView

    Private _deviceName As String
    ''' <summary>
    ''' Event source handed in by the caller. The handler for its PLC update event is attached on
    ''' load and removed on closing through AddHandler/RemoveHandler, not through a Handles clause.
    ''' </summary>
    Private WithEvents _logicEvents As ILogicEvents

    ''' <summary>
    ''' AddDockPanels creates and assigns each of these six views on load; until then they are
    ''' Nothing, so UpdateView and the export depend on the form having loaded first.
    ''' </summary>
    Private _pathsView As PLCCodeDataViewControl
    Private _feedbacksView As PLCCodeDataViewControl
    Private _diagramView As PLCCodeDataViewControl
    Private _plcCodeView As PLCCodeDataViewControl
    Private _plcCodeDebugView As PLCCodeDataViewControl
    Private _plcDecoderView As PLCCodeDataViewControl

    Public Sub New(deviceName As String, events As ILogicEvents)

        ' This call is required by the designer.
        InitializeComponent()

        _deviceName = deviceName

        ' Save the reference to the subscription service.
        _logicEvents = events

        ' Exporting builds the workbook with EPPlus, so the save command is disabled when that
        ' library is not beside the executable; copying stays available.
        If Not File.Exists(Path.Combine(Application.StartupPath, "EPPlus.dll")) Then
            Me.uiSaveData.Enabled = False
        End If


    End Sub

    ' This method will add the current PLC data to the class-scoped UI elements
    Public Sub UpdateView(compilerData As ICompilerData, plcDecoder As LogicCompiler2.PLCDecoder)
        ' Every view is cleared and rebuilt on each call, so repeated events replace the shown
        ' data rather than add to it. The decoded view is derived again from the same PLC code
        ' text shown in the PLC Code tab.
        UpdatePathsView(compilerData.PathFinderData)
        UpdateFeedbackPaths(compilerData.PathDiagram.FeedbackPaths)
        UpdateDiagramView(compilerData.PathDiagram)
        UpdatePLCCodeView(compilerData.PLCCode)
        UpdatePLCCodeDebugView(compilerData.PLCDiagram)
        UpdateDecodedPLCCodeView(plcDecoder, compilerData.PLCCode)
    End Sub

    ''' <summary>
    ''' Detaching the handler here stops the event source from calling UpdateView on a closed form.
    ''' The Load handler restores the position saved here the next time the form opens.
    ''' </summary>
    Private Sub PLCCodeDataView_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Unsubscribe from the logic events.
        RemoveHandler _logicEvents.UpdatePLCCodeDataView, AddressOf UpdateView

        ' Update the screen size and location in the UserSettings
        Dim loc As MonitorUtils.LocationDetails = MonitorUtils.SaveScreenLocation(Me)
        UserSettings.Get().LogicLibrary.TestWindows.PLCCodeDataView.ScreenNumber = loc.ScreenNum
        UserSettings.Get().LogicLibrary.TestWindows.PLCCodeDataView.PositionX = loc.LocationX
        UserSettings.Get().LogicLibrary.TestWindows.PLCCodeDataView.PositionY = loc.LocationY
    End Sub

    ''' <summary>
    ''' AddDockPanels runs before the handler is attached so that the six view fields exist before
    ''' any update can arrive. A saved screen number of -1 counts as no saved position and leaves
    ''' the form at its default placement.
    ''' </summary>
    Private Sub PLCDataView_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Add the panels and docking windows.
        AddDockPanels()

        ' Subscribe to the logic events.
        AddHandler _logicEvents.UpdatePLCCodeDataView, AddressOf UpdateView

        ' Restore the screen size and location
        Dim loc As New MonitorUtils.LocationDetails
        loc.ScreenNum = UserSettings.Get().LogicLibrary.TestWindows.PLCCodeDataView.ScreenNumber
        loc.LocationX = UserSettings.Get().LogicLibrary.TestWindows.PLCCodeDataView.PositionX
        loc.LocationY = UserSettings.Get().LogicLibrary.TestWindows.PLCCodeDataView.PositionY
        If loc.ScreenNum <> -1 Then
            MonitorUtils.SetScreenLocation(Me, loc)
        End If
    End Sub

    ''' <summary>
    ''' Copying reads only the active tab's list box, so it is enabled just for the four list-box
    ''' tabs; the diagram tab uses a list view and the debug tab a grid. These captions must match
    ''' those set in AddDockPanels. A document with an empty caption leaves the button as it was.
    ''' </summary>
    Private Sub uiDockPanel_DocumentActivated(sender As Object, e As DevExpress.XtraBars.Docking2010.Views.DocumentEventArgs) Handles uiDockPanel.DocumentActivated
        If Not String.IsNullOrEmpty(e.Document.Caption) Then
            Select Case e.Document.Caption
                Case "Paths Found", "Feedback Paths", "PLC Code", "Decoded PLC"
                    Me.uiCopyClipboard.Enabled = True
                Case "Diagram Details", "PLC Code Debug View"
                    Me.uiCopyClipboard.Enabled = False

                Case Else
                    Me.uiCopyClipboard.Enabled = False
            End Select
        End If
    End Sub

    Private Sub uiCopyClipboard_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiCopyClipboard.ItemClick
        ' Each list-box item becomes one line of the clipboard text, and an empty list leaves the
        ' clipboard untouched. The cast relies on every docked document hosting a
        ' PLCCodeDataViewControl, which AddDockPanels provides.
        Dim currentView As PLCCodeDataViewControl = CType(uiDockPanel.ActiveDocument.Control, PLCCodeDataViewControl)
        Dim strBuilder As New StringBuilder

        For ii As Integer = 0 To currentView.uiListBox.Items.Count - 1
            strBuilder.AppendLine(currentView.uiListBox.Items(ii).ToString)
        Next
        If strBuilder.Length > 0 Then
            Clipboard.SetDataObject(strBuilder.ToString)
        End If
    End Sub

    Private Sub uiSaveData_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiSaveData.ItemClick
        Dim saveFileDialog As SaveFileDialog = New SaveFileDialog()
        Dim saveFileName As String

        saveFileDialog.Filter = "Excel Files (*.xlsx)|*.xlsx"
        saveFileDialog.FilterIndex = 1
        saveFileDialog.Title = String.Format("Save PLC Data As...", "IXSATROPlus")
        ' The folder offered is the last one stored for this device under the oscillographic-files
        ' key. It is updated below once a file name has been chosen.
        saveFileDialog.InitialDirectory = DeviceMRUList.GetMRUPath(_deviceName, DeviceMRUList.KeyTypes.OscillographicFiles)

        Using saveDialog As SaveFileDialog = saveFileDialog
            If saveDialog.ShowDialog() = DialogResult.Cancel Then
                Exit Sub
            End If
            ' 'data' becomes 'data.xlsx'. Any other extension, including a differently cased
            ' .xlsx, gets .xlsx appended.
            If Path.GetExtension(saveDialog.FileName) <> ".xlsx" Then
                saveFileName = String.Format("{0}.xlsx", saveDialog.FileName)
            Else
                saveFileName = saveDialog.FileName
            End If
        End Using

        ' Reached only after a file was chosen; cancelling returns above without changing the
        ' stored folder.
        DeviceMRUList.UpdateMRUPath(_deviceName, DeviceMRUList.KeyTypes.OscillographicFiles, Path.GetDirectoryName(saveFileName))

        SavePLCDataToSpreadsheet(saveFileName)
    End Sub

    ''' <summary>
    ''' Creates six documents in a fixed order, indexed 0 to 5. The index picks the caption, which
    ''' of the control's three inner views is shown and fills the tab, and which field keeps the
    ''' control. Index 5 ends the loop. Every tab is made non-closable and non-floating, so the
    ''' fields keep pointing at docked controls. The first document, Paths Found, is activated at
    ''' the end.
    ''' </summary>
    Private Sub AddDockPanels()
        uiDockPanel.BeginUpdate()
        Dim allDocsCreated As Boolean = False
        Dim docIndex As Integer = 0

        While allDocsCreated = False
            Dim NewDock As New PLCCodeDataViewControl
            ' All three inner views start hidden so that only the one chosen below is visible.
            NewDock.uiDataGrid.Visible = False
            NewDock.uiListBox.Visible = False
            NewDock.uiListView.Visible = False

            Dim NewPanel As DevExpress.XtraBars.Docking2010.Views.BaseDocument = uiDockPanel.AddDocument(NewDock)
            Select Case docIndex
                Case 0
                    ' Add a new panel for the Paths Found UI
                    NewPanel.Caption = "Paths Found"
                    NewDock.uiListBox.Visible = True
                    NewDock.uiListBox.Dock = DockStyle.Fill
                    _pathsView = NewDock
                Case 1
                    ' Add a new panel for the Feedback Paths Found UI
                    NewPanel.Caption = "Feedback Paths"
                    NewDock.uiListBox.Visible = True
                    NewDock.uiListBox.Dock = DockStyle.Fill
                    _feedbacksView = NewDock
                Case 2
                    ' Add a new panel for the Diagram Data UI
                    NewPanel.Caption = "Diagram Details"
                    NewDock.uiListView.Visible = True
                    NewDock.uiListView.Dock = DockStyle.Fill
                    _diagramView = NewDock
                Case 3
                    ' Add a new panel for the PLC Code UI
                    NewPanel.Caption = "PLC Code"
                    NewDock.uiListBox.Visible = True
                    NewDock.uiListBox.Dock = DockStyle.Fill
                    _plcCodeView = NewDock
                Case 4
                    ' Add a new panel for the PLC Code Data UI in debug mode
                    NewPanel.Caption = "PLC Code Debug View"
                    NewDock.uiDataGrid.Visible = True
                    NewDock.uiDataGrid.Dock = DockStyle.Fill
                    _plcCodeDebugView = NewDock
                Case 5
                    ' Add a new panel for the Decoded PLC Code UI
                    NewPanel.Caption = "Decoded PLC"
                    NewDock.uiListBox.Visible = True
                    NewDock.uiListBox.Dock = DockStyle.Fill
                    _plcDecoderView = NewDock
                    allDocsCreated = True
            End Select
            NewPanel.Properties.AllowClose = DevExpress.Utils.DefaultBoolean.False
            NewPanel.Properties.AllowFloat = DevExpress.Utils.DefaultBoolean.False
            docIndex = docIndex + 1
        End While
        uiDockPanel.Controller.Activate(uiDockPanel.Documents(0))
        uiDockPanel.EndUpdate()
    End Sub

    ''' <summary>
    ''' Returns the largest node count of any column in the diagram: inputs, outputs and each
    ''' internal level. For example, 3 inputs, 5 outputs and levels of 2 and 7 nodes give 7. The
    ''' function name serves as the running maximum.
    ''' </summary>
    Private Function GetDiagramDataMaxRowCount(diagram As DiagramData.PathDiagram) As Integer
        ' Get the max number of rows
        GetDiagramDataMaxRowCount = diagram.InputNodes.Count
        GetDiagramDataMaxRowCount = Math.Max(GetDiagramDataMaxRowCount, diagram.OutputNodes.Count)
        For ii As Integer = 0 To diagram.InternalNodes.Count - 1
            GetDiagramDataMaxRowCount = Math.Max(GetDiagramDataMaxRowCount, diagram.InternalNodes(ii).Count)
        Next
        Return GetDiagramDataMaxRowCount
    End Function

    ''' <summary>
    ''' Columns are sized to their cells, centered and made unsortable. Sorting would move the level
    ''' title row out of row 0 and reorder the rows that the export reads in sequence.
    ''' </summary>
    Private Sub PLCDebugViewAddColumn(columnName As String, headerText As String)
        _plcCodeDebugView.uiDataGrid.Columns.Add(columnName, headerText)
        _plcCodeDebugView.uiDataGrid.Columns(columnName).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        _plcCodeDebugView.uiDataGrid.Columns(columnName).SortMode = DataGridViewColumnSortMode.NotSortable
        _plcCodeDebugView.uiDataGrid.Columns(columnName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
    End Sub

    ''' <summary>
    ''' Lays out the grid as consecutive three-column blocks (Input, Node Name, Output): one for
    ''' inputs, one per internal level and one for outputs. A diagram with L levels therefore gets 3
    ''' × (L + 2) columns, 12 for two levels. Column names are unique per block ('Inputs_', '1_',
    ''' '2_', 'Outputs_'), which the name-based lookups in PLCDebugViewAddColumn need. Row 0 then
    ''' holds each block's title in its middle column.
    ''' </summary>
    Private Sub PLCDebugViewAddColumns(plcDiagram As LogicCompiler2.PLCDiagram)
        ' Add the columns for the Inputs
        PLCDebugViewAddColumn("Inputs_Input", "Input")
        PLCDebugViewAddColumn("Inputs_Name", "Node Name")
        PLCDebugViewAddColumn("Inputs_Output", "Output")

        ' Add the columns for each PLC level
        Dim plcLevelCnt As Integer = 1
        For ii As Integer = 0 To plcDiagram.InternalLevels.Count - 1
            PLCDebugViewAddColumn(String.Format("{0}_Input", plcLevelCnt), "Input")
            PLCDebugViewAddColumn(String.Format("{0}_Name", plcLevelCnt), "Node Name")
            PLCDebugViewAddColumn(String.Format("{0}_Output", plcLevelCnt), "Output")
            plcLevelCnt += 1
        Next


        ' Add the column for the Outputs
        PLCDebugViewAddColumn("Outputs_Input", "Input")
        PLCDebugViewAddColumn("Outputs_Name", "Node Name")
        PLCDebugViewAddColumn("Outputs_Output", "Output")

        Dim rowIndex As Integer = _plcCodeDebugView.uiDataGrid.Rows.Add()
        Dim theRow As DataGridViewRow = _plcCodeDebugView.uiDataGrid.Rows(rowIndex)
        theRow.Cells(1).Value = "Inputs"

        Dim plcBoldFont As Font = New System.Drawing.Font(_plcCodeDebugView.uiDataGrid.DefaultCellStyle.Font.Name, _plcCodeDebugView.uiDataGrid.DefaultCellStyle.Font.Size, FontStyle.Bold)
        theRow.Cells(1).Style.Font = plcBoldFont

        ' Add the PLC level headers to the data grid view
        For ii As Integer = 0 To plcDiagram.InternalLevels.Count - 1
            ' Level ii sits in block ii + 1, whose middle column is 3 × (ii + 1) + 1 = 4 + 3 × ii.
            ' Level 1 therefore lands in column 4 and level 2 in column 7.
            theRow.Cells(4 + (3 * ii)).Value = String.Format("Level {0}", ii + 1)
            theRow.Cells(4 + (3 * ii)).Style.Font = plcBoldFont
        Next

        ' Add the output column
        theRow.Cells(4 + (3 * plcDiagram.InternalLevels.Count)).Value = "Outputs"
        theRow.Cells(4 + (3 * plcDiagram.InternalLevels.Count)).Style.Font = plcBoldFont


    End Sub

    Private Sub UpdateDecodedPLCCodeView(plcDecoder As LogicCompiler2.PLCDecoder, plcCode As String)
        _plcDecoderView.uiListBox.Items.Clear()
        _plcDecoderView.uiListBox.BeginUpdate()
        ' Blank lines in the decoder's output are dropped, so each listed item is one non-empty
        ' line.
        Dim equations() As String = plcDecoder.GenerateEquations(plcCode).Split(New String() {Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)

        For Each eq As String In equations
            _plcDecoderView.uiListBox.Items.Add(eq)
        Next
        _plcDecoderView.uiListBox.EndUpdate()
    End Sub

    ''' <summary>
    ''' Rebuilds the list view as a table: an Inputs column, one column per internal level and an
    ''' Outputs column, each listing its node names from the top down. Only the input pass creates
    ''' rows; the later passes append subitems to existing rows, so the columns must be filled in
    ''' order from left to right.
    ''' </summary>
    Private Sub UpdateDiagramView(diagram As DiagramData.PathDiagram)
        Dim theView As ListView = _diagramView.uiListView
        theView.BeginUpdate()
        theView.Columns.Clear()
        theView.Items.Clear()
        theView.Columns.Add("Inputs", 200, HorizontalAlignment.Left)

        ' Generate the column data
        For ii As Integer = 0 To diagram.InternalNodes.Count - 1
            theView.Columns.Add(String.Format("Level {0}", (ii + 1).ToString), 200, HorizontalAlignment.Left)
        Next
        theView.Columns.Add("Outputs", 200, HorizontalAlignment.Left)

        ' Get the max number of rows
        Dim maxRowCount As Integer = GetDiagramDataMaxRowCount(diagram)

        ' Generate the data
        Dim rowIndex As Integer

        ' Add the input nodes
        For Each aNode As DiagramData.PathDiagramNode In diagram.InputNodes.Values
            theView.Items.Add(aNode.NodeName)
        Next
        ' The padding runs from the column's count up to maxRowCount inclusive, so every column
        ' ends with exactly maxRowCount + 1 entries. With 3 inputs and a maximum of 7, 3 names
        ' plus 5 blanks give 8 rows. Every later column also fills maxRowCount + 1 rows, so
        ' rowIndex never passes the rows created here.
        For kk As Integer = diagram.InputNodes.Count To maxRowCount
            theView.Items.Add("")
        Next

        ' Add the internal path nodes
        For ii As Integer = 0 To diagram.InternalNodes.Count - 1
            ' rowIndex restarts at row 0 for each level so that every column lines up from the
            ' top.
            rowIndex = 0
            For Each aNode As DiagramData.PathDiagramNode In diagram.InternalNodes(ii).Values
                theView.Items(rowIndex).SubItems.Add(aNode.NodeName)
                rowIndex += 1
            Next
            For kk As Integer = diagram.InternalNodes(ii).Count To maxRowCount
                theView.Items(rowIndex).SubItems.Add("")
                rowIndex += 1
            Next
        Next

        ' Add the output nodes
        rowIndex = 0
        For Each aNode As DiagramData.PathDiagramNode In diagram.OutputNodes.Values
            theView.Items(rowIndex).SubItems.Add(aNode.NodeName)
            rowIndex += 1
        Next
        For kk As Integer = diagram.OutputNodes.Count To maxRowCount
            theView.Items(rowIndex).SubItems.Add("")
            rowIndex += 1
        Next

        ' Sizing to content happens after all subitems exist, so every column is measured with its
        ' final text.
        theView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)

        ' Add some extra padding to the columns in case the widest entry is in the last column
        For ii As Integer = 0 To theView.Columns.Count - 1
            theView.Columns(ii).Width = theView.Columns(ii).Width + 20
        Next

        theView.EndUpdate()
        theView = Nothing
    End Sub

    Private Sub UpdateFeedbackPaths(feedbackPaths As List(Of DiagramData.PathDetails))
        ' Lists each feedback path by its ToString text and replaces the previous contents.
        _feedbacksView.uiListBox.Items.Clear()

        Dim maxWidth As Single
        With _feedbacksView.uiListBox
            .BeginUpdate()
            For Each aPath As DiagramData.PathDetails In feedbackPaths
                Dim curSize As SizeF
                Using g As Graphics = .CreateGraphics()
                    curSize = g.MeasureString(aPath.ToString, .Font)
                End Using
                .Items.Add(aPath.ToString)
                maxWidth = Math.Max(maxWidth, curSize.Width)
            Next
            .EndUpdate()
        End With
    End Sub

    Private Sub UpdatePathsView(data As String)
        _pathsView.uiListBox.Items.Clear()
        ' Splits the path finder text on the platform newline and drops empty lines, giving one
        ' list item per line.
        Dim lines() As String = data.Split(New String() {Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)

        With _pathsView.uiListBox
            .BeginUpdate()
            For ii As Integer = 0 To lines.Length - 1
                .Items.Add(lines(ii))
            Next
            .EndUpdate()
        End With
    End Sub

    Private Sub UpdatePLCCodeDebugView(plcDiagram As LogicCompiler2.PLCDiagram)
        ' Rows and columns are both cleared because the column count depends on the number of
        ' internal levels, which can change between updates. Drawing is suspended while the grid
        ' is rebuilt and resumed at the end.
        _plcCodeDebugView.uiDataGrid.Rows.Clear()
        _plcCodeDebugView.uiDataGrid.Columns.Clear()

        ControlExtensions.SuspendDrawing(_plcCodeDebugView.uiDataGrid)
        PLCDebugViewAddColumns(plcDiagram)

        ' Row 0 already holds the block titles, so this added row has index 1. Every level starts
        ' writing at it, which puts all blocks on the same starting grid row.
        Dim startRow As Integer = _plcCodeDebugView.uiDataGrid.Rows.Add()

        plcDiagram.InputLevel.ToPLCDebugData(_plcCodeDebugView.uiDataGrid, 0, startRow)

        ' Add the PLC Levels
        Dim startColumn As Integer
        For ii As Integer = 0 To plcDiagram.InternalLevels.Count - 1
            ' Level ii gets block ii + 1, starting at column 3 + 3 × ii: column 3 for level 1 and
            ' column 6 for level 2. The outputs block starts right after the last level, at 3 + 3
            ' × L.
            startColumn = 3 + (3 * ii)
            plcDiagram.InternalLevels(ii).ToPLCDebugData(_plcCodeDebugView.uiDataGrid, startColumn, startRow)
        Next

        ' Add the output nodes
        plcDiagram.OutputLevel.ToPLCDebugData(_plcCodeDebugView.uiDataGrid, 3 + (3 * plcDiagram.InternalLevels.Count), startRow)

        ControlExtensions.ResumeDrawing(_plcCodeDebugView.uiDataGrid)
    End Sub

    Private Sub UpdatePLCCodeView(plcCode As String)
        _plcCodeView.uiListBox.Items.Clear()
        ' Same split as the paths view: one item per non-empty line of the PLC code text.
        Dim lines() As String = plcCode.Split(New String() {Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)

        With _plcCodeView.uiListBox
            .BeginUpdate()
            For ii As Integer = 0 To lines.Length - 1
                .Items.Add(lines(ii))
            Next
            .EndUpdate()
        End With
    End Sub

    ''' <summary>
    ''' Writes one worksheet per tab, in tab order and named after the tab captions, reading from
    ''' the views rather than from compiler data. An existing file is deleted first so that EPPlus
    ''' starts a new workbook instead of opening the old one. If the deletion fails, an error box is
    ''' shown and nothing is written.
    ''' </summary>
    Private Sub SavePLCDataToSpreadsheet(saveFileName As String)

        ' Create the spreadsheet
        Dim NewWB As FileInfo = New FileInfo(saveFileName)
        If NewWB.Exists Then
            Try
                NewWB.Delete()
                ' FileInfo caches the file's state, so a fresh instance is created after the
                ' delete to reflect that the file is gone.
                NewWB = New FileInfo(saveFileName)
            Catch ex As Exception
                MessageBox.Show(String.Format("An error was generated trying to delete {0},", saveFileName), "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If

        Using pck As ExcelPackage = New ExcelPackage(NewWB)
            Dim irow As Integer = 1

            Dim aWorksheet As ExcelWorksheet = pck.Workbook.Worksheets.Add("Paths Found")

            For ii As Integer = 0 To _pathsView.uiListBox.Items.Count - 1
                ' Items are written one per row from row 1 in column A. AutoFit is skipped for an
                ' empty list.
                aWorksheet.Cells(irow, 1).Value = _pathsView.uiListBox.Items(ii)
                irow += 1
            Next
            If _pathsView.uiListBox.Items.Count > 0 Then
                aWorksheet.Column(1).AutoFit
            End If

            irow = 1
            aWorksheet = pck.Workbook.Worksheets.Add("Feedback Paths")

            For ii As Integer = 0 To _feedbacksView.uiListBox.Items.Count - 1
                aWorksheet.Cells(irow, 1).Value = _feedbacksView.uiListBox.Items(ii)
                irow += 1
            Next
            If _feedbacksView.uiListBox.Items.Count > 0 Then
                aWorksheet.Column(1).AutoFit
            End If

            irow = 1
            aWorksheet = pck.Workbook.Worksheets.Add("Diagram Details")
            ' Add the headers
            For ii As Integer = 0 To _diagramView.uiListView.Columns.Count - 1
                ' Row 1 holds the list view's column headers. Each list-view row then fills one
                ' sheet row with a subitem for every column, which UpdateDiagramView provides by
                ' padding every column to the same length.
                aWorksheet.Cells(irow, ii + 1).Value = _diagramView.uiListView.Columns(ii).Text
            Next

            irow += 1
            For ii As Integer = 0 To _diagramView.uiListView.Items.Count - 1
                For jj As Integer = 0 To _diagramView.uiListView.Columns.Count - 1
                    aWorksheet.Cells(irow, jj + 1).Value = _diagramView.uiListView.Items(ii).SubItems(jj).Text
                Next
                irow += 1
            Next
            ' Auto fit the column widths
            For ii As Integer = 0 To _diagramView.uiListView.Columns.Count - 1
                aWorksheet.Column(ii + 1).AutoFit
            Next
            ' Freezing at row 2 keeps the header row visible while scrolling.
            aWorksheet.View.FreezePanes(2, 1)

            irow = 1
            aWorksheet = pck.Workbook.Worksheets.Add("PLC Code")

            For ii As Integer = 0 To _plcCodeView.uiListBox.Items.Count - 1
                aWorksheet.Cells(irow, 1).Value = _plcCodeView.uiListBox.Items(ii)
                irow += 1
            Next
            If _plcCodeView.uiListBox.Items.Count > 0 Then
                aWorksheet.Column(1).AutoFit
            End If

            ' Save the PLC Code Debug View data
            aWorksheet = pck.Workbook.Worksheets.Add("PLC Code Debug View")
            ' Two header rows come first (block titles, then Input/Node Name/Output), so data
            ' starts at row 3, and the freeze at (3, 1) keeps both header rows in view.
            ' ColumnCount \ 3 is the number of three-column blocks, L + 2 for L levels.
            PLCDebugViewAddHeaders(aWorksheet)
            Dim numPLCLevels As Integer = _plcCodeDebugView.uiDataGrid.ColumnCount \ 3
            For dataCol As Integer = 1 To numPLCLevels
                PLCDebugViewWriteOutput(aWorksheet, dataCol)
            Next

            For ii As Integer = 1 To _plcCodeDebugView.uiDataGrid.ColumnCount
                aWorksheet.Column(ii).AutoFit
            Next
            aWorksheet.View.FreezePanes(3, 1)

            irow = 1
            aWorksheet = pck.Workbook.Worksheets.Add("Decoded PLC")

            For ii As Integer = 0 To _plcDecoderView.uiListBox.Items.Count - 1
                aWorksheet.Cells(irow, 1).Value = _plcDecoderView.uiListBox.Items(ii)
                irow += 1
            Next
            If _plcDecoderView.uiListBox.Items.Count > 0 Then
                aWorksheet.Column(1).AutoFit
            End If

            ' The workbook is written to saveFileName only here, after all sheets are filled.
            pck.Save()
        End Using
    End Sub

    Private Sub PLCDebugViewAddHeaders(worksheet As ExcelWorksheet)
        ' (ColumnCount + 1) \ 3 gives the block count: L levels make 3L + 6 columns, and (3L + 7)
        ' \ 3 = L + 2. The loop from 2 to count − 1 runs once per level. With 2 levels (12
        ' columns, count 4) it writes Inputs at column 1, Level 1 at 4, Level 2 at 7 and Outputs
        ' at 10.
        Dim numPLCLevels As Integer = ((_plcCodeDebugView.uiDataGrid.ColumnCount) + 1) \ 3
        Dim curColumn As Integer = 1

        ' Start the inputs
        PLCDebugViewAddHeader(worksheet, "Inputs", curColumn)
        curColumn += 3

        For ii As Integer = 2 To numPLCLevels - 1
            PLCDebugViewAddHeader(worksheet, String.Format("Level {0}", ii - 1), curColumn)
            curColumn += 3
        Next

        PLCDebugViewAddHeader(worksheet, "Outputs", curColumn)
    End Sub

    Private Sub PLCDebugViewAddHeader(worksheet As ExcelWorksheet, headerText As String, startColumn As Integer)

        ' Writes a block title merged across three cells of row 1, then three bold, centered
        ' sub-headers in row 2. startColumn is 1-based.
        worksheet.Cells(1, startColumn).Value = headerText
        worksheet.Cells(1, startColumn).Style.Font.Bold = True
        worksheet.Cells(1, startColumn).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
        worksheet.Cells(1, startColumn, 1, startColumn + 2).Merge = True

        worksheet.Cells(2, startColumn).Value = "Input"
        worksheet.Cells(2, startColumn).Style.Font.Bold = True
        worksheet.Cells(2, startColumn).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center

        worksheet.Cells(2, startColumn + 1).Value = "Node Name"
        worksheet.Cells(2, startColumn + 1).Style.Font.Bold = True
        worksheet.Cells(2, startColumn + 1).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center

        worksheet.Cells(2, startColumn + 2).Value = "Output"
        worksheet.Cells(2, startColumn + 2).Style.Font.Bold = True
        worksheet.Cells(2, startColumn + 2).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
    End Sub

    Private Sub PLCDebugViewWriteOutput(worksheet As ExcelWorksheet, dataCol As Integer)

        ' Copies one three-column block (dataCol is 1-based) from the grid to the sheet and draws
        ' thin boxes around groups of rows. Grid columns are 0-based, so the matching sheet column
        ' is one higher. Grid row 1 maps to sheet row 3, below the two header rows, and the grid's
        ' title row 0 is skipped.
        Dim curDataRow As Integer = 1
        Dim startDataColumn As Integer = (dataCol - 1) * 3
        Dim curRow As Integer = 3
        Dim curColumn As Integer = startDataColumn + 1

        Dim curBufferStartRow As Integer = -1
        Dim curBufferEndRow As Integer = -1
        Dim theRow As DataGridViewRow
        Dim inputData, logicData, outputData As String
        Dim inBufferData As Boolean = False
        Dim rangeChange As Boolean = False
        Dim lastRow As Boolean = False

        ' A two-row grid holds only the title row and the start row added before the level data,
        ' so no block is written.
        If _plcCodeDebugView.uiDataGrid.RowCount = 2 Then
            Exit Sub
        End If

        Do
            theRow = _plcCodeDebugView.uiDataGrid.Rows(curDataRow)
            inputData = If(theRow.Cells(startDataColumn).Value IsNot Nothing, theRow.Cells(startDataColumn).Value.ToString, String.Empty)
            logicData = If(theRow.Cells(startDataColumn + 1).Value IsNot Nothing, theRow.Cells(startDataColumn + 1).Value.ToString, String.Empty)
            outputData = If(theRow.Cells(startDataColumn + 2).Value IsNot Nothing, theRow.Cells(startDataColumn + 2).Value.ToString, String.Empty)

            ' Add the data to the excel table
            worksheet.Cells(curRow, curColumn).Value = inputData
            worksheet.Cells(curRow, curColumn).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
            worksheet.Cells(curRow, curColumn + 1).Value = logicData
            worksheet.Cells(curRow, curColumn + 1).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
            worksheet.Cells(curRow, curColumn + 2).Value = outputData
            worksheet.Cells(curRow, curColumn + 2).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center

            ' Check if we have a Buffer Data row
            If logicData = "Buffer Data" Then
                ' Done with the stuff prior to buffer data, drawing the box around that goes in before this
                inBufferData = False
                ' A 'Buffer Data' row ends buffer mode. If a box is open, it closes at the row
                ' above; otherwise a box opens at the row below the marker.
                worksheet.Cells(curRow, curColumn + 1).Style.Font.Bold = True

                ' Set our flag that we have to draw the box around the buffer data
                If curBufferStartRow <> -1 Then
                    curBufferEndRow = curRow - 1
                    rangeChange = True
                Else
                    curBufferStartRow = curRow + 1
                End If
                ' Check if we have an "Internal Nodes" keyword row with the buffer data
            ElseIf logicData = "Internal Nodes" Then
                ' An 'Internal Nodes' row switches to buffer mode, where each row with a non-empty
                ' output starts a new box.
                inBufferData = True
                worksheet.Cells(curRow, curColumn + 1).Style.Font.Bold = True
            Else
                ' Check if we have a buffer data row with output data
                If inBufferData AndAlso Not String.IsNullOrEmpty(outputData) Then
                    ' In buffer mode, a row with output closes the open box at the row above, and
                    ' the reset below opens the next box at this row.
                    worksheet.Cells(curRow, curColumn + 1).Style.Font.Bold = True
                    If curBufferStartRow <> -1 Then
                        rangeChange = True
                        curBufferEndRow = curRow - 1
                    Else
                        curBufferStartRow = curRow
                    End If
                End If
            End If

            curDataRow += 1
            curRow += 1

            ' Check if we hit the last data row
            If String.IsNullOrEmpty(logicData) OrElse _plcCodeDebugView.uiDataGrid.RowCount = curDataRow Then
                ' Copying stops at the first row with an empty node name or at the end of the
                ' grid. Because curRow has already advanced, curRow − 2 leaves out the empty row
                ' just written, while curRow − 1 keeps the final data row. For example, an empty
                ' name at sheet row 9 leaves curRow at 10 and ends the box at row 8.
                If String.IsNullOrEmpty(logicData) Then
                    curBufferEndRow = curRow - 2
                Else
                    curBufferEndRow = curRow - 1
                End If
                rangeChange = True
                lastRow = True
            End If

            ' Add the PLC Level bordering for the buffer data
            If rangeChange Then
                ' The box spans the block's three sheet columns. In buffer mode the next box
                ' starts at the row just written, because that row triggered the close; otherwise
                ' it starts at the row after it. For example, after a 'Buffer Data' marker at row
                ' 6 the next box starts at row 7.
                worksheet.Cells(curBufferStartRow, startDataColumn + 1, curBufferEndRow, startDataColumn + 3).Style.Border.BorderAround(ExcelBorderStyle.Thin)
                If inBufferData Then
                    curBufferStartRow = curRow - 1
                Else
                    curBufferStartRow = curRow
                End If
                rangeChange = False
            End If
        Loop Until lastRow

    End Sub

End Class
