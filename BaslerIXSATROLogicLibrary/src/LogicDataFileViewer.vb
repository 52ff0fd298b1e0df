' Shows one kind of logic data in a dockable viewer, using a mode that is fixed when the viewer is
' constructed. The mode decides which ILogicEvents event the viewer subscribes to, and whether it
' fills a multi-column list view or a plain line list. Initialize attaches the mode's handlers,
' the events then deliver either a BPICollection or a file name, and the Closing handler detaches
' the same handlers. The last BPICollection received is kept in _data, so toolbar toggles can
' redraw without a new event and decoded-PLC mode can swap point indexes for point names.
' Decoded-PLC mode reads a semicolon-separated gate list and rewrites it backwards into readable
' expressions, one per output pair in the last statement. Whatever is displayed can be copied or
' saved as text through GetDataString.
Imports System.IO
Imports DevExpress.XtraBars

Public Class LogicDataFileViewer
#Region "Constructors"
    ''' <summary>
    ''' Builds a viewer for one mode; nothing else assigns _formMode, so the mode cannot change
    ''' after construction.
    ''' </summary>
    Public Sub New(ByVal formMode As FormMode, ByVal events As ILogicEvents)

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()
        ' Both fields are stored before Initialize because Initialize reads them to choose the
        ' caption, the visible control and the events to attach.
        _formMode = formMode
        _logicEvents = events
        ' Add any initialization after the InitializeComponent() call.
        Me.Initialize()
    End Sub
    ''' <summary>
    ''' Handles the dock content closing, unregistering the logic events.
    ''' </summary>
    ''' <param name="sender">The <see cref="LogicDataFileViewer"/> object.</param>
    ''' <param name="e">The event arguments.</param>
    ''' <remarks></remarks>
    Private Sub LogicDataFileViewer_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Each Case here mirrors the AddHandler calls of the same Case in Initialize. A handler
        ' left attached keeps the events source holding a reference to this closed viewer, and the
        ' source keeps calling into the viewer whenever the event fires.
        Select Case _formMode
            Case FormMode.BPIData
                RemoveHandler _logicEvents.BPIDataChanged, AddressOf BPIDataChanged
            Case FormMode.DeviceFileData
                RemoveHandler _logicEvents.BPIDataChanged, AddressOf BPIDataChanged
            Case FormMode.CalcList
                RemoveHandler _logicEvents.CalcListFileChanged, AddressOf DisplayData
            Case FormMode.NetListCalc
                RemoveHandler _logicEvents.NetListCalcFileChanged, AddressOf DisplayData
            Case FormMode.PLCDebug
                RemoveHandler _logicEvents.PLCDebugFileChanged, AddressOf DisplayData
            Case FormMode.PLCText
                RemoveHandler _logicEvents.PLCTextFileChanged, AddressOf DisplayData
            Case FormMode.PLCCode
                RemoveHandler _logicEvents.PLCCodeFileChanged, AddressOf DisplayData
            Case FormMode.NetListPL
                RemoveHandler _logicEvents.NetListPLFileChanged, AddressOf DisplayData
            Case FormMode.PLCDecoded
                ' Decoded mode listens to two events, so both are detached.
                RemoveHandler _logicEvents.PLCCodeFileChanged, AddressOf DisplayDecodePLC
                RemoveHandler _logicEvents.BPIDataChanged, AddressOf BPIDataChanged
            Case FormMode.PLCRaw
                RemoveHandler _logicEvents.PLCRawCodeFileChanged, AddressOf DisplayData
        End Select
    End Sub
#End Region

#Region "Event Handlers"
    ''' <summary>
    ''' Copies the same text that Save writes; the True argument keeps the data on the clipboard
    ''' after the application exits.
    ''' </summary>
    Private Sub uiCopyToClipboard_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiCopyToClipboard.ItemClick
        Clipboard.SetDataObject(Me.GetDataString(), True)
    End Sub

    Private Sub uiDataListView_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles uiDataListView.ColumnClick
        uiDataListView.BeginUpdate()
        ' Every header click first sorts by column 0 with a fresh comparer. As a result, clicks on
        ' column 0 and column 1 both end as an embedded point name sort, in the direction chosen
        ' in uiSortOrderSelector.
        SortListViewByEmbeddedPointName()
        'sort on column if pass through clicks are not made
        If e.Column > 1 Then
            ' Columns beyond the second are then compared as integers. For example, a click on
            ' Database BPI (index 2) places 10 after 9 rather than after 1.
            Me.SortListView(e.Column, Utilities.ListViewItemComparer.SortType.Integer)
        End If
        uiDataListView.EndUpdate()
    End Sub
    ''' <summary>
    ''' The toggle only changes the comparison layout, so redrawing from the cached _data applies it
    ''' without waiting for a new event.
    ''' </summary>
    Private Sub uiDifferencesOnly_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiDifferencesOnly.ItemClick
        DisplayData(_data)
    End Sub
    ''' <summary>
    ''' Writes the current display as text. The CSV filter is only the preselected choice, and
    ''' FileMode.Create replaces any existing file of that name.
    ''' </summary>
    Private Sub uiSaveToFile_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiSaveToFile.ItemClick
        Dim fileName As String = String.Empty
        Using dlg As New SaveFileDialog
            dlg.Filter = "CSV Files (*.csv)|*.csv|All Files (*.*)|*.*"
            dlg.FilterIndex = 1
            dlg.Title = "Save File As..."
            Dim result As DialogResult = dlg.ShowDialog
            ' A cancelled dialog leaves without touching any file, so fileName is only used after
            ' a name was accepted.
            If result = DialogResult.Cancel Then
                Return
            Else
                fileName = dlg.FileName
            End If
        End Using
        Using fs As FileStream = New FileStream(fileName, FileMode.Create, FileAccess.Write)
            Using writer As StreamWriter = New StreamWriter(fs)
                writer.Write(Me.GetDataString)
                writer.Flush()
                writer.Close()
            End Using
        End Using
    End Sub
    Private Sub uiSortOrder_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiSortOrder.SelectedIndexChanged
        ' The toolbar is visible only in BPIData mode. A comparer stays installed only after a
        ' column click, because DisplayData puts back whatever comparer it found. Before that,
        ' changing the selection does nothing.
        If uiBPIDataToolBar.Visible AndAlso Not uiDataListView.ListViewItemSorter Is Nothing Then
            Dim sorter As Utilities.ListViewItemComparer = _
                CType(uiDataListView.ListViewItemSorter, Utilities.ListViewItemComparer)
            ' Flips the installed comparer's direction in place; any other order value is left
            ' unchanged, and the list is re-sorted either way.
            If sorter.CurrentSortOrder = SortOrder.Ascending Then
                sorter.SetSortOrder(SortOrder.Descending)
            ElseIf sorter.CurrentSortOrder = SortOrder.Descending Then
                sorter.SetSortOrder(SortOrder.Ascending)
            End If
            uiDataListView.ListViewItemSorter = sorter
            uiDataListView.Sort()
        End If
    End Sub
    ''' <summary>
    ''' The three view items act as a group in which the clicked item clears the other two. If that
    ''' leaves none checked, DisplayData falls back to the plain database listing.
    ''' </summary>
    Private Sub uiViewMenuItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiDeviceDataDuplicates.ItemClick, uiDatabaseDuplicates.ItemClick, uiComparisonData.ItemClick
        If e.Item Is uiComparisonData Then
            uiDatabaseDuplicates.Checked = False
            uiDeviceDataDuplicates.Checked = False
        ElseIf e.Item Is uiDatabaseDuplicates Then
            uiComparisonData.Checked = False
            uiDeviceDataDuplicates.Checked = False
        ElseIf e.Item Is uiDeviceDataDuplicates Then
            uiComparisonData.Checked = False
            uiDatabaseDuplicates.Checked = False
        End If
        ' Redraws from the cached collection; if no BPICollection has arrived yet, _data is
        ' Nothing and DisplayData only clears the list.
        DisplayData(_data)
    End Sub
#End Region

#Region "Methods"
    ''' <summary>
    ''' One handler serves three modes. The two list modes draw the collection at once, while
    ''' decoded-PLC mode only keeps it, so that DecodePLC can later turn point indexes into point
    ''' names.
    ''' </summary>
    Private Sub BPIDataChanged(ByVal data As BPICollection)
        If _formMode = FormMode.BPIData Then
            DisplayData(data)
        ElseIf _formMode = FormMode.DeviceFileData Then
            DisplayDeviceFileData(data)
        ElseIf _formMode = FormMode.PLCDecoded Then
            ' No redraw happens here; the decoded text changes only when the next PLC code file
            ' event arrives.
            _data = data
        End If
    End Sub
    ''' <summary>
    ''' Fills the list view in one of four layouts chosen by the view items, placing cells in the
    ''' column order set up in Initialize. The collection is stored in _data first, so later toggles
    ''' can redraw it.
    ''' </summary>
    Private Sub DisplayData(ByVal data As BPICollection)
        uiDataListView.Items.Clear()
        _data = data

        If Not _data Is Nothing Then

            ' The current comparer is set aside and the view is left unsorted while rows are
            ' added, so rows are not re-sorted on every insertion; the comparer is put back at the
            ' end.
            Dim sorter As IComparer = uiDataListView.ListViewItemSorter
            uiDataListView.BeginUpdate()
            uiDataListView.ListViewItemSorter = Nothing

            ' Duplicate layouts fill only the name cells and the duplicate count cell, leaving the
            ' index, output and description cells blank.
            If uiDatabaseDuplicates.Checked Then
                If Not _data.DuplicateDatabaseData Is Nothing Then
                    For Each duplicate As BPICollection.DuplicateDataItem In _data.DuplicateDatabaseData.Values
                        Dim item As ListViewItem = uiDataListView.Items.Add(duplicate.EmbeddedPointName)
                        item.SubItems.Add(duplicate.PointName)
                        item.SubItems.Add("")
                        item.SubItems.Add("")
                        item.SubItems.Add("")
                        item.SubItems.Add("")
                        item.SubItems.Add(duplicate.DuplicateCount.ToString)
                    Next
                Else
                    ' A Nothing duplicate dictionary is reported in a message box instead of
                    ' listed, and the list stays cleared.
                    MessageBox.Show("No Database Embedded Point Name Duplicates were found")
                End If
            ElseIf uiDeviceDataDuplicates.Checked Then
                If Not _data.DuplicateDeviceFileData Is Nothing Then
                    For Each duplicate As BPICollection.DuplicateDataItem In _data.DuplicateDeviceFileData.Values
                        Dim item As ListViewItem = uiDataListView.Items.Add(duplicate.EmbeddedPointName)
                        item.SubItems.Add("")
                        item.SubItems.Add("")
                        item.SubItems.Add("")
                        item.SubItems.Add("")
                        item.SubItems.Add("")
                        item.SubItems.Add(duplicate.DuplicateCount.ToString)
                    Next
                Else
                    MessageBox.Show("No Device Data Duplicates were found")
                End If
            ElseIf uiComparisonData.Checked And _data.DeviceFileDataLoaded Then
                ' The comparison layout is reached only when device file data is loaded; otherwise
                ' the plain database listing below is shown even with Comparison checked. Here,
                ' differences mirrors the Differences Only button and only suppresses rows whose
                ' two indexes agree.
                Dim differences As Boolean = False
                If uiDifferencesOnly.Down Then
                    differences = True
                Else
                    differences = False
                End If
                For Each bpiDataItem As BPICollection.BPIDataItem In _data.BPIDataItems
                    Dim dbBPI As BPICollection.BPIItem = bpiDataItem.DataBaseData
                    Dim devBPI As BPICollection.BPIItem = bpiDataItem.DeviceFileData
                    ' Rows fall into three cases. A side whose index equals 99999 gets its index
                    ' cell coloured red. Equal indexes give a plain row. Any other pair colours
                    ' both index cells yellow. For example, database 12 against device 15 is
                    ' yellow, while 12 against 12 is plain and is hidden when Differences Only is
                    ' down.
                    If dbBPI.BinaryPointIndex = 99999 OrElse devBPI.BinaryPointIndex = 99999 Then
                        Dim item As ListViewItem = uiDataListView.Items.Add(bpiDataItem.EmbeddedPointName)
                        item.SubItems.Add(bpiDataItem.PointName)
                        ' Without turning this off, the list view draws every cell with the row's
                        ' style, and the per-cell BackColor set below would not show.
                        item.UseItemStyleForSubItems = False
                        Dim subItem As New ListViewItem.ListViewSubItem(item, dbBPI.BinaryPointIndex.ToString)
                        If dbBPI.BinaryPointIndex = 99999 Then
                            subItem.BackColor = Color.Red
                        End If
                        item.SubItems.Add(subItem)
                        subItem = New ListViewItem.ListViewSubItem(item, devBPI.BinaryPointIndex.ToString)
                        If devBPI.BinaryPointIndex = 99999 Then
                            subItem.BackColor = Color.Red
                        End If
                        item.SubItems.Add(subItem)
                        item.SubItems.Add(devBPI.IsOutput.ToString)
                        item.SubItems.Add(devBPI.Description)
                        item.SubItems.Add("")
                    ElseIf dbBPI.BinaryPointIndex = devBPI.BinaryPointIndex Then
                        If differences = False Then
                            Dim item As ListViewItem = uiDataListView.Items.Add(bpiDataItem.EmbeddedPointName)
                            item.SubItems.Add(bpiDataItem.PointName)
                            item.SubItems.Add(dbBPI.BinaryPointIndex.ToString)
                            item.SubItems.Add(devBPI.BinaryPointIndex.ToString)
                            item.SubItems.Add(devBPI.IsOutput.ToString)
                            item.SubItems.Add(devBPI.Description)
                            item.SubItems.Add("")
                        End If
                    Else
                        Dim item As ListViewItem = uiDataListView.Items.Add(bpiDataItem.EmbeddedPointName)
                        item.SubItems.Add(bpiDataItem.PointName)
                        item.UseItemStyleForSubItems = False
                        Dim subItem As New ListViewItem.ListViewSubItem(item, dbBPI.BinaryPointIndex.ToString)
                        subItem.BackColor = Color.Yellow
                        item.SubItems.Add(subItem)
                        subItem = New ListViewItem.ListViewSubItem(item, devBPI.BinaryPointIndex.ToString)
                        subItem.BackColor = Color.Yellow
                        item.SubItems.Add(subItem)
                        item.SubItems.Add(devBPI.IsOutput.ToString)
                        item.SubItems.Add(devBPI.Description)
                        item.SubItems.Add("")
                    End If
                Next
            Else
                ' The default layout lists every point with its database index only, leaving the
                ' device-side cells empty.
                For Each bpiDataItem As BPICollection.BPIDataItem In _data.BPIDataItems
                    Dim bpiItem As BPICollection.BPIItem = bpiDataItem.DataBaseData
                    Dim item As ListViewItem = uiDataListView.Items.Add(bpiDataItem.EmbeddedPointName)
                    item.SubItems.Add(bpiDataItem.PointName)
                    item.SubItems.Add(bpiItem.BinaryPointIndex.ToString)
                    item.SubItems.Add("")
                    item.SubItems.Add("")
                    item.SubItems.Add("")
                    item.SubItems.Add("")
                    item.SubItems.Add("")
                    item.SubItems.Add("")
                Next
            End If
            ' Rows are first put in embedded point name order. The comparer saved before filling
            ' is then reinstalled and, if there was one, re-applied, so a column sort chosen
            ' earlier survives a redraw.
            Me.SortListViewByEmbeddedPointName()
            uiDataListView.ListViewItemSorter = sorter
            If Not sorter Is Nothing Then
                uiDataListView.Sort()
            End If
            uiDataListView.EndUpdate()
        End If
    End Sub
    ''' <summary>
    ''' Loads a text file line by line into the list box and sets the horizontal extent to the
    ''' widest measured line plus 30 pixels. For example, lines measuring 120 and 340 pixels give
    ''' 370. A missing file leaves the list empty.
    ''' </summary>
    Private Sub DisplayData(ByVal fileName As String)
        uiDataListBox.Items.Clear()
        Dim maxWidth As Single 'Max text width for horizontal scroll bar

        If IO.File.Exists(fileName) Then
            Using fs As New FileStream(fileName, FileMode.Open)
                Using reader As New StreamReader(fs)
                    Dim line As String = reader.ReadLine()
                    While Not line Is Nothing
                        'Get width for horizontal scrollbar
                        Dim stringSize As SizeF
                        ' A Graphics object is created and disposed for each line, so
                        ' MeasureString uses the list box's own font and surface.
                        Using g As Graphics = uiDataListBox.CreateGraphics()
                            stringSize = g.MeasureString(line, uiDataListBox.Font)
                        End Using
                        uiDataListBox.Items.Add(line)
                        line = reader.ReadLine()
                        ' maxWidth starts at 0, so an empty file still sets an extent of 30.
                        maxWidth = Math.Max(maxWidth, stringSize.Width)
                    End While
                    reader.Close()
                End Using
                fs.Close()
            End Using
            'Set horizontal scrollbar total size to fit the longest item
            uiDataListBox.HorizontalExtent = CInt(maxWidth) + 30
        End If
    End Sub

    ''' <summary>
    ''' Handles PLC code file events in decoded mode. The file's lines are joined with no separator
    ''' because DecodePLC splits statements on semicolons, not line breaks; the result is then
    ''' decoded and listed.
    ''' </summary>
    Private Sub DisplayDecodePLC(ByVal fileName As String)
        Dim maxWidth As Single   'Max text width for horizontal scroll bar
        Dim FileContents As String = ""
        uiDataListBox.Items.Clear()
        If IO.File.Exists(fileName) Then
            Using fs As New FileStream(fileName, FileMode.Open)
                Using reader As New StreamReader(fs)
                    Dim line As String = reader.ReadLine()
                    While Not line Is Nothing
                        FileContents = FileContents & line
                        line = reader.ReadLine()
                    End While
                    reader.Close()
                End Using
                fs.Close()
            End Using
            'Decode the PLC into something readable and display
            Dim DecodedString As String = DecodePLC(FileContents)
            ' Each piece of the decoded text becomes one list entry and is measured as in
            ' DisplayData, so the horizontal extent fits the widest entry.
            For Each line As String In DecodedString.Split(vbCr.ToCharArray)
                Dim stringSize As SizeF
                Using g As Graphics = uiDataListBox.CreateGraphics()
                    stringSize = g.MeasureString(line, uiDataListBox.Font)
                End Using
                uiDataListBox.Items.Add(line)
                maxWidth = Math.Max(maxWidth, stringSize.Width)
            Next
            'Set horizontal scrollbar total size to fit the longest item
            uiDataListBox.HorizontalExtent = CInt(maxWidth) + 30
        End If
    End Sub
    ''' <summary>
    ''' Builds the text listing for DeviceFileData mode: a comma-separated header, then one line per
    ''' device index taken from each point's device-side item. A Nothing collection leaves the list
    ''' empty, and an unloaded one gives a single message line.
    ''' </summary>
    Private Sub DisplayDeviceFileData(ByVal data As BPICollection)
        uiDataListBox.Items.Clear()

        If Not data Is Nothing Then
            If data.DeviceFileDataLoaded Then
                ' Rows come out ordered by device index. When two points share a device index,
                ' only the first is listed.
                Dim sortedList As New SortedList
                For Each bpiDataItem As BPICollection.BPIDataItem In data.BPIDataItems
                    Dim bpiItem As BPICollection.BPIItem = bpiDataItem.DeviceFileData
                    ' Points whose device index equals 99999 are left out of this listing.
                    If bpiItem.BinaryPointIndex <> 99999 Then
                        Dim deviceItem As New DeviceFileDataItem
                        deviceItem.PointName = bpiDataItem.PointName
                        deviceItem.DeviceFileData = bpiItem
                        ' The check is required because SortedList.Add throws on a key that is
                        ' already present.
                        If Not sortedList.ContainsKey(bpiItem.BinaryPointIndex) Then
                            sortedList.Add(bpiItem.BinaryPointIndex, deviceItem)
                        End If
                    End If
                Next
                uiDataListBox.Items.Add("BinaryPointIndex,PointName,Description,IsOutput")
                For i As Integer = 0 To sortedList.Count - 1
                    Dim item As DeviceFileDataItem = CType(sortedList.GetByIndex(i), DeviceFileDataItem)
                    ' Fields are joined with bare commas in the header's order. For example, index
                    ' 12 of point P1 with description Pump and a False flag gives
                    ' "12,P1,Pump,False".
                    uiDataListBox.Items.Add(String.Format("{0},{1},{2},{3}", item.DeviceFileData.BinaryPointIndex, item.PointName, item.DeviceFileData.Description, item.DeviceFileData.IsOutput))
                Next
            Else
                uiDataListBox.Items.Add("Data from Device File has not been loaded.")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds the text used by both copy and save. In BPIData mode it writes a header and the first
    ''' six cells of each row, so the duplicate count column is not exported. In every other mode it
    ''' writes each list box entry as one line, including any header entry.
    ''' </summary>
    Private Function GetDataString() As String
        Dim builder As New Text.StringBuilder
        If _formMode = FormMode.BPIData Then
            builder.Append("Embedded Point Name,Point Name,Database BPI,Device Data BPI,Is Output,Description")
            builder.Append(Environment.NewLine)
            For i As Integer = 0 To uiDataListView.Items.Count - 1
                builder.Append(uiDataListView.Items(i).Text)
                builder.Append(",")
                builder.Append(uiDataListView.Items(i).SubItems(1).Text)
                builder.Append(",")
                builder.Append(uiDataListView.Items(i).SubItems(2).Text)
                builder.Append(",")
                builder.Append(uiDataListView.Items(i).SubItems(3).Text)
                builder.Append(",")
                builder.Append(uiDataListView.Items(i).SubItems(4).Text)
                builder.Append(",")
                builder.Append(uiDataListView.Items(i).SubItems(5).Text)
                builder.Append(Environment.NewLine)
            Next
        Else
            For i As Integer = 0 To uiDataListBox.Items.Count - 1
                builder.Append(uiDataListBox.Items(i))
                builder.Append(Environment.NewLine)
            Next
        End If
        Return builder.ToString
    End Function
    ''' <summary>
    ''' Puts the viewer into its mode. It hides all three display controls, then shows and docks the
    ''' one the mode uses, sets the window and tab caption, and attaches the one or two handlers
    ''' that feed the display.
    ''' </summary>
    Private Sub Initialize()
        uiDataListBox.Visible = False
        uiDataListView.Visible = False
        uiBPIDataToolBar.Visible = False
        ' SortListView compares this value with the text "Ascending", so the selector must start
        ' on that value for the first column sort to be ascending.
        uiSortOrderSelector.EditValue = "Ascending"
        Select Case _formMode
            Case FormMode.BPIData
                Me.Text = "BPI Data"
                Me.TabText = "BPI Data"
                AddHandler _logicEvents.BPIDataChanged, AddressOf BPIDataChanged
                uiDataListView.Visible = True
                uiDataListView.Dock = DockStyle.Fill
                uiBPIDataToolBar.Visible = True
                ' Columns are added in the order in which DisplayData fills cells and
                ' GetDataString reads them; reordering them here would misalign both.
                uiDataListView.Columns.Add("Embedded Point Name", 200, HorizontalAlignment.Left)
                uiDataListView.Columns.Add("Point Name", 100, HorizontalAlignment.Left)
                uiDataListView.Columns.Add("Database BPI", 80, HorizontalAlignment.Center)
                uiDataListView.Columns.Add("Device Data BPI", 100, HorizontalAlignment.Center)
                uiDataListView.Columns.Add("Is Output", 60, HorizontalAlignment.Center)
                uiDataListView.Columns.Add("Description", 200, HorizontalAlignment.Left)
                uiDataListView.Columns.Add("Dup Count", 70, HorizontalAlignment.Center)
            Case FormMode.DeviceFileData
                Me.Text = "Device File Data"
                Me.TabText = "Device File Data"
                AddHandler _logicEvents.BPIDataChanged, AddressOf BPIDataChanged
                uiDataListBox.Visible = True
                uiDataListBox.Dock = DockStyle.Fill
            Case FormMode.CalcList
                Me.Text = "Calc List"
                Me.TabText = "Calc List"
                AddHandler _logicEvents.CalcListFileChanged, AddressOf DisplayData
                uiDataListBox.Visible = True
                uiDataListBox.Dock = DockStyle.Fill
            Case FormMode.NetListCalc
                Me.Text = "Net List Calc"
                Me.TabText = "Net List Calc"
                AddHandler _logicEvents.NetListCalcFileChanged, AddressOf DisplayData
                uiDataListBox.Visible = True
                uiDataListBox.Dock = DockStyle.Fill
            Case FormMode.PLCDebug
                Me.Text = "PLC Debug"
                Me.TabText = "PLC Debug"
                AddHandler _logicEvents.PLCDebugFileChanged, AddressOf DisplayData
                uiDataListBox.Visible = True
                uiDataListBox.Dock = DockStyle.Fill
            Case FormMode.PLCText
                Me.Text = "PLC Text"
                Me.TabText = "PLC Text"
                AddHandler _logicEvents.PLCTextFileChanged, AddressOf DisplayData
                uiDataListBox.Visible = True
                uiDataListBox.Dock = DockStyle.Fill
            Case FormMode.PLCCode
                Me.Text = "PLC Code"
                Me.TabText = "PLC Code"
                AddHandler _logicEvents.PLCCodeFileChanged, AddressOf DisplayData
                uiDataListBox.Visible = True
                uiDataListBox.Dock = DockStyle.Fill
            Case FormMode.NetListPL
                Me.Text = "Net List PL"
                Me.TabText = "Net List PL"
                AddHandler _logicEvents.NetListPLFileChanged, AddressOf DisplayData
                uiDataListBox.Visible = True
                uiDataListBox.Dock = DockStyle.Fill
            Case FormMode.PLCDecoded
                Me.Text = "Decoded PLC"
                Me.TabText = "Decoded PLC"
                ' Decoded mode needs two feeds: PLC code file events trigger decoding, and BPI
                ' data events supply the point names that DecodePLC substitutes.
                AddHandler _logicEvents.PLCCodeFileChanged, AddressOf DisplayDecodePLC
                AddHandler _logicEvents.BPIDataChanged, AddressOf BPIDataChanged
                uiDataListBox.Visible = True
                uiDataListBox.Dock = DockStyle.Fill
            Case FormMode.PLCRaw
                Me.Text = "PLC Raw Code"
                Me.TabText = "PLC Raw Code"
                AddHandler _logicEvents.PLCRawCodeFileChanged, AddressOf DisplayData
                uiDataListBox.Visible = True
                uiDataListBox.Dock = DockStyle.Fill
        End Select
        Me.Tag = "TestView"
    End Sub
    ''' <summary>
    ''' Replaces the installed comparer with a new one for the given column, using string comparison
    ''' unless told otherwise. The direction comes from the selector text, and anything other than
    ''' "Ascending" means descending.
    ''' </summary>
    Private Sub SortListView(ByVal columnIndex As Integer, Optional ByVal sortType As Utilities.ListViewItemComparer.SortType = Utilities.ListViewItemComparer.SortType.String)
        uiDataListView.ListViewItemSorter = Nothing
        Dim order As SortOrder
        If uiSortOrderSelector.EditValue.ToString = "Ascending" Then
            order = SortOrder.Ascending
        Else
            order = System.Windows.Forms.SortOrder.Descending
        End If
        uiDataListView.ListViewItemSorter = _
            New Utilities.ListViewItemComparer(columnIndex, order, sortType)
        uiDataListView.Sort()
    End Sub
    ''' <summary>
    ''' Sorts the listview by embeddedPointName first. This emulates a first pass-through
    ''' sort of the column triggered by the column click event. Sortorder toggles with
    ''' each click event.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SortListViewByEmbeddedPointName()
        SortListView(0, Utilities.ListViewItemComparer.SortType.String)
    End Sub
    ''' <summary>
    ''' Turns a PLC program held as one string into readable expressions. Statements are split on
    ''' semicolons and indexes 0 and 1 are skipped. The last statement lists output pairs, and each
    ''' earlier statement, taken from last to first, defines the wires used by the statement after
    ''' it. Wires are written as statementIndex_wire, so equal numbers in different statements stay
    ''' distinct until the prefixes are stripped at the end.
    ''' </summary>
    Private Function DecodePLC(ByVal plc As String) As String
        Dim returned As String = ""
        Dim strError As String
        Dim templist As New List(Of String)

        Try
            If plc <> "" Then
                ' Everything after the last semicolon is dropped. When any semicolon is present,
                ' the split below therefore ends with one empty element, and the last real
                ' statement sits at Length - 2.
                If plc.LastIndexOf(";") >= 0 Then
                    plc = plc.Substring(0, plc.LastIndexOf(";") + 1)
                End If

                ' Walks the statements backwards, stopping at index 2, so the first two statements
                ' are never decoded.
                For i As Integer = plc.Split(";"c).Length - 2 To 2 Step -1
                    If plc.Split(";"c)(i) = "" OrElse plc.Split(";"c)(i)(0) = ";" Then Continue For
                    ' Worked example with "h0;h1;AND:4,5:7;X:7,8:30,31;". Here the last statement
                    ' (i = 3) splits on colons into the device list "30,31" and the embedded list
                    ' "7,8". Pairing them by position gives the entries " 3_30 = 3_7 " and " 3_31
                    ' = 3_8 ".
                    If i = plc.Split(";"c).Length - 2 Then
                        Dim temp As String = plc.Split(";"c)(i).Split(":"c)(2)
                        Dim devbpi(), embedBPI() As String
                        devbpi = temp.Split(","c)
                        temp = plc.Split(";"c)(i).Split(":"c)(1)
                        embedBPI = temp.Split(","c)
                        For ii As Integer = 0 To devbpi.Length - 1
                            templist.Add(String.Format(" {2}_{0} = {2}_{1} ", devbpi(ii), embedBPI(ii), i))
                        Next
                    Else
                        ' An earlier statement may hold several sections separated by "|". Each
                        ' section has the form command:inputs:output, with a fourth field for
                        ' timers and counters. A section rewrites every entry that still names its
                        ' output wire as seen from the next statement, which carries the prefix i
                        ' + 1.
                        Dim sections As String() = plc.Split(";"c)(i).Split("|"c)
                        For Each section As String In sections
                            Dim ssections As String() = section.Split(":"c)
                            Dim cmd As String = ssections(0).Trim
                            If cmd = "BUF" Then
                                Dim temp(), curtemp() As String
                                temp = ssections(2).Split(","c)
                                curtemp = ssections(1).Split(","c)
                                For ii As Integer = 0 To temp.Length - 1
                                    For iii As Integer = 0 To templist.Count - 1
                                        ' BUF renames output wires to input wires one to one by
                                        ' position, moving each reference from statement i + 1 to
                                        ' statement i without adding an operator.
                                        templist(iii) = templist(iii).Replace(String.Format(" {1}_{0} ", temp(ii), i + 1), String.Format(" {1}_{0} ", curtemp(ii), i))
                                    Next
                                Next
                            ElseIf cmd = "NOT" Then
                                Dim csa As String
                                Dim gatetype As String
                                csa = ssections(2)
                                gatetype = ssections(1)
                                ' NOT takes a single input and replaces the next statement's
                                ' reference to its output with "/( i_input )".
                                gatetype = String.Format("/( {1}_{0} )", gatetype, i)
                                For iii As Integer = 0 To templist.Count - 1
                                    templist(iii) = templist(iii).Replace(String.Format(" {1}_{0} ", csa, i + 1), String.Format(" {0} ", gatetype))
                                Next
                            ElseIf cmd = "ORG" Then
                                ' In the example, i = 2 handles "AND:4,5:7", replacing " 3_7 "
                                ' with "(  2_4 * 2_5  )", so the first entry reads " 3_30 = (  2_4
                                ' * 2_5  ) ".
                                HandleGate(ssections, "+", templist, i)
                            ElseIf cmd = "AND" Then
                                HandleGate(ssections, "*", templist, i)
                            ElseIf cmd = "XOR" Then
                                HandleGate(ssections, "^", templist, i)
                            ElseIf cmd = "1NA" Then
                                ' The negated gate commands reuse the same three operators with
                                ' IsNotGate set, which puts "/" before the parenthesised group.
                                HandleGate(ssections, "*", templist, i, True)
                            ElseIf cmd = "2NO" Then
                                HandleGate(ssections, "+", templist, i, True)
                            ElseIf cmd = "3XN" Then
                                HandleGate(ssections, "^", templist, i, True)
                            ElseIf cmd = "PUT" Then
                                ' Timers, latches and counters use their own formatters because
                                ' their inputs appear as labelled or listed arguments rather than
                                ' being joined by an operator.
                                HandleTimers(ssections, "PUT", templist, i)
                            ElseIf cmd = "DOT" Then
                                HandleTimers(ssections, "DOT", templist, i)
                            ElseIf cmd = "REP" Then
                                HandleTimers(ssections, "REP", templist, i)
                            ElseIf cmd = "FEP" Then
                                HandleTimers(ssections, "FEP", templist, i)
                            ElseIf cmd = "SPL" Then
                                HandleLatch(ssections, "SetL", templist, i)
                            ElseIf cmd = "RPL" Then
                                HandleLatch(ssections, "ResetL", templist, i)
                            ElseIf cmd = "CNT" Then
                                HandleCounter(ssections, "Count", templist, i)
                            Else
                                ' The first unrecognised command stops decoding, and this message
                                ' becomes the whole result.
                                strError = String.Format("Cannot Handle {0}", ssections(0).Trim)
                                Return strError
                            End If
                        Next
                    End If
                Next
                ' Prefixes are removed from the highest statement index down, so "12_" is gone
                ' before "2_" could match its tail. After this step the example reads " 30 = (  4
                ' * 5  ) ".
                For i As Integer = plc.Split(";"c).Length - 1 To 0 Step -1
                    For ii As Integer = 0 To templist.Count - 1
                        templist(ii) = templist(ii).Replace(String.Format("{0}_", i), "")
                    Next
                Next
            End If
            ' Every space-delimited number equal to a database index is replaced by that point's
            ' name. This reads _data, which decoded mode fills only from BPIDataChanged, so a BPI
            ' data event must have arrived before decoding.
            For i As Integer = 0 To templist.Count - 1
                For Each bpidb As BPICollection.BPIDataItem In _data.BPIDataItems
                    templist(i) = templist(i).Replace(String.Format(" {0} ", bpidb.DataBaseData.BinaryPointIndex), String.Format(" {0} ", bpidb.PointName))
                Next
            Next

            For Each str As String In templist
                returned &= str & vbNewLine
            Next
        Catch ex As Exception
            plc = ex.Message & vbNewLine & ex.StackTrace
        End Try

        Return returned

    End Function
    ''' <summary>
    ''' Joins the section's comma-separated inputs, each tagged with the current statement index,
    ''' into "( a op b )". The group is prefixed with "/" for negated gates and substituted for
    ''' every reference to the output wire under the next statement's prefix.
    ''' </summary>
    Private Shared Sub HandleGate(ByVal splitsection() As String, ByVal operation As String, ByVal currentlist As List(Of String), ByVal currentline As Integer, Optional ByVal IsNotGate As Boolean = False)
        Dim wirenum As String
        Dim splitwire() As String
        wirenum = splitsection(2)
        splitwire = splitsection(1).Split(","c)
        Dim looptext As String
        Dim notbeforeparen As String
        looptext = ""
        For Each str As String In splitwire
            looptext = String.Format("{0} {1}_{2} {3}", looptext, currentline, str, operation)
        Next
        If IsNotGate Then
            notbeforeparen = "/"
        Else
            notbeforeparen = ""
        End If
        ' Trimming the operator characters removes the operator left after the last input. For
        ' example, inputs 4,5 with "+" at statement 2 turn " 2_4 + 2_5 +" into "(  2_4 + 2_5  )".
        looptext = String.Format("{0}( {1} )", notbeforeparen, looptext.Trim(operation.ToCharArray))
        For i As Integer = 0 To currentlist.Count - 1
            currentlist(i) = currentlist(i).Replace(String.Format(" {0}_{1} ", currentline + 1, wirenum), String.Format(" {0} ", looptext))
        Next
    End Sub
    ''' <summary>
    ''' Appends the fourth field, with semicolons trimmed, to the operation name and uses the first
    ''' three inputs as the Up, Down and Reset arguments. For example, field 5 and inputs 1,2,3 at
    ''' statement 2 give "Count5( Up: 2_1 Down: 2_2 Reset: 2_3 )".
    ''' </summary>
    Private Shared Sub HandleCounter(ByVal splitsection() As String, ByVal operation As String, ByVal currentlist As List(Of String), ByVal currentline As Integer)
        Dim counterup, counterdown, counterreset As String
        Dim wirenum As String
        Dim splitwire() As String
        wirenum = splitsection(2)
        splitwire = splitsection(1).Split(","c)
        Dim looptext As String
        looptext = String.Format("{0}{1}( Up: ", operation, splitsection(3).Trim(";"c))
        counterup = String.Format("{1}_{2} ", looptext, currentline, splitwire(0))
        counterdown = String.Format("Down: {1}_{2} ", looptext, currentline, splitwire(1))
        counterreset = String.Format("Reset: {1}_{2}", looptext, currentline, splitwire(2))
        looptext = looptext & counterup & counterdown & counterreset
        looptext = String.Format("{0} )", looptext)

        For i As Integer = 0 To currentlist.Count - 1
            currentlist(i) = currentlist(i).Replace(String.Format(" {0}_{1} ", currentline + 1, wirenum), String.Format(" {0} ", looptext))
        Next
    End Sub
    ''' <summary>
    ''' Uses the first two inputs as the Set and Reset arguments. For example, inputs 1,2 at
    ''' statement 2 with "SetL" give "SetL( Set: 2_1 Reset: 2_2 )".
    ''' </summary>
    Private Shared Sub HandleLatch(ByVal splitsection() As String, ByVal operation As String, ByVal currentlist As List(Of String), ByVal currentline As Integer)
        Dim wirenum As String
        Dim splitwire() As String
        wirenum = splitsection(2)
        splitwire = splitsection(1).Split(","c)
        Dim looptext As String
        looptext = String.Format("{0}( Set: ", operation)
        Dim set_, reset_ As String
        set_ = String.Format("{1}_{2} ", looptext, currentline, splitwire(0))
        reset_ = String.Format("Reset: {1}_{2}", looptext, currentline, splitwire(1))
        looptext = looptext & set_ & reset_
        looptext = String.Format("{0} )", looptext)

        For i As Integer = 0 To currentlist.Count - 1
            currentlist(i) = currentlist(i).Replace(String.Format(" {0}_{1} ", currentline + 1, wirenum), String.Format(" {0} ", looptext))
        Next
    End Sub
    ''' <summary>
    ''' Appends the fourth field to the operation name and lists every input after it. For example,
    ''' "PUT" with field 10 and inputs 1,2 at statement 2 gives "PUT10(  2_1 2_2 )".
    ''' </summary>
    Private Shared Sub HandleTimers(ByVal splitsection() As String, ByVal operation As String, ByVal currentlist As List(Of String), ByVal currentline As Integer)
        Dim wirenum As String
        Dim splitwire() As String
        wirenum = splitsection(2)
        splitwire = splitsection(1).Split(","c)
        Dim looptext As String
        looptext = String.Format("{0}{1}( ", operation, splitsection(3).Trim(";"c))
        For Each str As String In splitwire
            looptext = String.Format("{0} {1}_{2}", looptext, currentline, str)
        Next
        looptext = String.Format("{0} )", looptext)

        For i As Integer = 0 To currentlist.Count - 1
            currentlist(i) = currentlist(i).Replace(String.Format(" {0}_{1} ", currentline + 1, wirenum), String.Format(" {0} ", looptext))
        Next
    End Sub
#End Region

#Region "Structures"
    ''' <summary>
    ''' Pairs a point name with its device-side item, so the sorted device listing can print both.
    ''' </summary>
    Private Structure DeviceFileDataItem
        Public PointName As String
        Public DeviceFileData As BPICollection.BPIItem
    End Structure
#End Region

#Region "Enumerations"
    ''' <summary>
    ''' Each value needs a matching Case in both Initialize and the Closing handler, or its events
    ''' are never attached or never detached.
    ''' </summary>
    Public Enum FormMode
        BPIData
        DeviceFileData
        CalcList
        NetListCalc
        PLCDebug
        PLCText
        PLCCode
        PLCDecoded
        NetListPL
        PLCRaw
    End Enum
#End Region

#Region "Member Variables"
    ''' <summary>
    ''' Holds the last collection passed to DisplayData or kept by BPIDataChanged; toolbar toggles
    ''' redraw from it, and DecodePLC reads point names from it.
    ''' </summary>
    Private _data As BPICollection
    Private _formMode As FormMode
    ''' <summary>
    ''' Handlers are attached per mode with AddHandler rather than Handles clauses, so only the
    ''' events that belong to this viewer's mode reach it.
    ''' </summary>
    Private WithEvents _logicEvents As ILogicEvents
#End Region

End Class
