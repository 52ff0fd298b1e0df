' Shows logic data in one of three modes fixed at construction: a multi-column list comparing
' database and device-file indices per point, a text listing of device-file entries ordered by
' index, or program text followed by a verification hash. Initialize picks the visible control,
' builds the columns and subscribes the handler for that mode, and the Closing handler removes
' that same subscription, so the two Select Case blocks must stay in step. Change events and
' toolbar clicks redraw from the stored collection. Copy and save both serialize whatever rows are
' currently shown. DecodePLC and its Handle helpers rewrite a semicolon-separated gate program
' into nested expressions, working backwards from the output section.
Imports System.IO
Imports System.Text
Imports Basler.Utilities
Imports DevExpress.Data
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors.Repository

Friend Class LogicDataFileViewer

    ''' <summary>
    ''' InitializeComponent must run before Initialize because Initialize touches designer controls,
    ''' and the fields must be set first because Initialize reads the mode and event source. The
    ''' optional collection is only stored here; the list stays empty until an event arrives or a
    ''' toolbar click calls DisplayData with it.
    ''' </summary>
    Public Sub New(ByVal formMode As FormMode, events As ILogicEvents, Optional bpiData As BPICollection = Nothing)
        MyBase.New()
        InitializeComponent()
        _formMode = formMode
        _logicEvents = events
        _data = bpiData
        Initialize()
    End Sub

#Region " Private Classes and Enums/Structures "

    ''' <summary>
    ''' The mode chooses the visible control, the caption, which event is subscribed, and whether
    ''' GetDataString exports list-view columns or list-box lines.
    ''' </summary>
    Public Enum FormMode
        BPIData
        DeviceFileData
        PLCCode
    End Enum

    ''' <summary>
    ''' Pairs the point name of a collection entry with its device-file item, so the sorted device
    ''' listing can print both from one SortedList value.
    ''' </summary>
    Private Structure DeviceFileDataItem
        Public PointName As String
        Public DeviceFileData As BPICollection.BPIItem
    End Structure

#End Region

#Region " Private Data"

    ''' <summary>
    ''' BPI Data read in
    ''' </summary>
    ''' <remarks></remarks>
    Private _data As BPICollection

    ''' <summary>
    ''' Set once in the constructor and read by Initialize, the Closing handler, BPIDataChanged and
    ''' GetDataString.
    ''' </summary>
    Private _formMode As FormMode

#End Region

#Region " Private Helpers "

    ''' <summary>
    ''' Handlers are attached with AddHandler in Initialize rather than Handles clauses, so the
    ''' subscribed event depends on the mode.
    ''' </summary>
    Private WithEvents _logicEvents As ILogicEvents

#End Region

#Region " Form Event Handlers "

    ''' <summary>
    ''' Without this removal the event source would keep a reference to the closed form and keep
    ''' calling into its controls on later changes.
    ''' </summary>
    Private Sub LogicDataFileViewer_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Remove the subscription for the Bpi Data Changed event.
        Select Case _formMode
            Case FormMode.BPIData
                RemoveHandler _logicEvents.BPIDataChanged, AddressOf BPIDataChanged
            Case FormMode.DeviceFileData
                RemoveHandler _logicEvents.BPIDataChanged, AddressOf BPIDataChanged
            Case FormMode.PLCCode
                RemoveHandler _logicEvents.PLCCodeDataChanged, AddressOf DisplayData
        End Select
    End Sub

    ''' <summary>
    ''' The True argument asks the clipboard to keep the text after the application exits; the text
    ''' is the same that Save writes.
    ''' </summary>
    Private Sub uiCopyToClipboard_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiCopyToClipboard.ItemClick
        Clipboard.SetDataObject(GetDataString(), True)
    End Sub

    ''' <summary>
    ''' Clicking column 0 or 1 leaves the list sorted by the first column as text. Clicking any
    ''' later column first sorts by name, then re-sorts numerically by the clicked column. Both
    ''' sorts take their direction from the sort order selector.
    ''' </summary>
    Private Sub uiDataListView_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles uiDataListView.ColumnClick
        uiDataListView.BeginUpdate()
        SortListViewByEmbeddedPointName()
        If e.Column > 1 Then
            SortListView(e.Column, ListViewItemComparer.SortType.Integer)
        End If
        uiDataListView.EndUpdate()
    End Sub

    ''' <summary>
    ''' DisplayData reads the button's Down state, so a full redraw from the stored collection is
    ''' enough to apply or drop the filter.
    ''' </summary>
    Private Sub uiDifferencesOnly_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiDifferencesOnly.ItemClick
        DisplayData(_data)
    End Sub

    Private Sub uiSaveToFile_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiSaveToFile.ItemClick

        ' The file name is only assigned after the dialog is accepted, and cancelling returns
        ' before any file is opened.
        Dim fileName As String = String.Empty

        Using saveFileDialog As New System.Windows.Forms.SaveFileDialog
            saveFileDialog.Filter = ("CSV Files (*.csv)|*.csv|" & "All Files (*.*)|*.*")
            saveFileDialog.FilterIndex = 1
            saveFileDialog.Title = "Save File As..."
            If (saveFileDialog.ShowDialog = Windows.Forms.DialogResult.Cancel) Then
                Exit Sub
            End If
            fileName = saveFileDialog.FileName

        End Using

        'write logic data file to disk
        Using stream As New FileStream(fileName, FileMode.Create, FileAccess.Write)
            Using writer As New StreamWriter(stream)
                writer.Write(GetDataString())
                writer.Flush()
                writer.Close()
            End Using
        End Using
    End Sub

    Private Sub uiSortOrder_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiSortOrder.SelectedIndexChanged
        ' The toolbar is visible only in BPI mode. Instead of reading the selector's new value,
        ' this flips the direction of the attached comparer. When no comparer is attached yet
        ' nothing happens here, and the next column click reads the selector.
        If uiBPIDataToolBar.Visible Then
            ' If we are in BPI Data mode, and the sort order has been changed...
            If uiDataListView.ListViewItemSorter IsNot Nothing Then
                Dim sorter As ListViewItemComparer = CType(uiDataListView.ListViewItemSorter, ListViewItemComparer)
                If sorter.CurrentSortOrder = SortOrder.Ascending Then
                    sorter.SetSortOrder(SortOrder.Descending)
                ElseIf sorter.CurrentSortOrder = SortOrder.Descending Then
                    sorter.SetSortOrder(SortOrder.Ascending)
                End If
                uiDataListView.ListViewItemSorter = sorter
                uiDataListView.Sort()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Makes the three view items mutually exclusive by unchecking the other two. The clicked item
    ''' keeps whatever state the click gave it. If all three end up unchecked, DisplayData falls
    ''' through to the plain database listing.
    ''' </summary>
    Private Sub uiViewMenuItem_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiComparisonData.ItemClick, uiDatabaseDuplicates.ItemClick, uiDeviceDataDuplicates.ItemClick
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
        DisplayData(_data)
    End Sub

#End Region

#Region " Private Methods "

    ''' <summary>
    ''' One handler serves both collection-based modes. PLC mode subscribes the string overload of
    ''' DisplayData instead, so it never reaches here.
    ''' </summary>
    Private Sub BPIDataChanged(ByVal data As BPICollection)
        If (_formMode = FormMode.BPIData) Then
            DisplayData(data)
        ElseIf _formMode = FormMode.DeviceFileData Then
            DisplayDeviceFileData(data)
        End If
    End Sub

    ''' <summary>
    ''' Displays actual BPI data for troubleshooting purposes
    ''' </summary>
    Private Sub DisplayData(ByVal data As BPICollection)

        ' The list is cleared even when the argument is Nothing, so a Nothing event empties the
        ' view. The collection is kept so that toolbar redraws can reuse it.
        uiDataListView.Items.Clear()
        _data = data
        If _data IsNot Nothing Then
            ' The current comparer is saved and detached during the fill so that each Items.Add
            ' does not re-sort the list; it is put back after the rows are built.
            Dim lvSorter As IComparer = uiDataListView.ListViewItemSorter
            uiDataListView.BeginUpdate()
            uiDataListView.ListViewItemSorter = Nothing

            ' Color code formatting method based on Duplicate Types
            If uiDatabaseDuplicates.Checked Then
                If _data.DuplicateDatabaseData IsNot Nothing Then
                    For Each dupItem As BPICollection.DuplicateDataItem In _data.DuplicateDatabaseData.Values
                        ' A duplicate row puts its count in the seventh cell under Dup Count and
                        ' leaves the four index, output and description cells blank; database
                        ' duplicates also fill the point name cell.
                        With uiDataListView.Items.Add(dupItem.EmbeddedPointName)
                            .SubItems.Add(dupItem.PointName)
                            .SubItems.Add("")
                            .SubItems.Add("")
                            .SubItems.Add("")
                            .SubItems.Add("")
                            .SubItems.Add(dupItem.DuplicateCount.ToString)
                        End With
                    Next
                Else
                    ' The message appears only when the dictionary is Nothing; an empty dictionary
                    ' just gives an empty list.
                    MessageBox.Show("No Database Embedded Point Name Duplicates were found")
                End If
            ElseIf uiDeviceDataDuplicates.Checked Then
                If _data.DuplicateDeviceFileData IsNot Nothing Then
                    For Each dupItem As BPICollection.DuplicateDataItem In _data.DuplicateDeviceFileData.Values
                        With uiDataListView.Items.Add(dupItem.EmbeddedPointName)
                            .SubItems.Add("")
                            .SubItems.Add("")
                            .SubItems.Add("")
                            .SubItems.Add("")
                            .SubItems.Add("")
                            .SubItems.Add(dupItem.DuplicateCount.ToString)
                        End With
                    Next
                Else
                    MessageBox.Show("No Device Data Duplicates were found")
                End If
            ElseIf uiComparisonData.Checked And _data.DeviceFileDataLoaded Then
                ' Difference only case - "Difference Only" will be selected except in a case where the EPN is not found in either file
                Dim differencesOnly As Boolean
                ' When the toolbar button is down, rows whose two indices match are omitted.
                ' Missing and mismatched rows are shown in either state.
                If uiDifferencesOnly.Down Then
                    differencesOnly = True
                Else
                    differencesOnly = False
                End If

                For Each dataItem As BPICollection.BPIDataItem In _data.BPIDataItems
                    Dim dataBaseData = dataItem.DataBaseData
                    Dim deviceData = dataItem.DeviceFileData
                    ' Each row falls into one of three cases. Database 12 with device 12 gives a
                    ' plain row, hidden in differences mode. 12 against 14 gives both index cells
                    ' yellow. 99999 against 14 colours only the database cell red.
                    If (dataBaseData.BinaryPointIndex = 99999) OrElse _
                        (deviceData.BinaryPointIndex = 99999) Then
                        ' The EPN was not found in one of the files
                        Dim newItem As ListViewItem
                        newItem = uiDataListView.Items.Add(dataItem.EmbeddedPointName)
                        newItem.SubItems.Add(dataItem.PointName)
                        ' Per-cell BackColor is ignored while the item style applies to its
                        ' subitems, so this must be turned off before the coloured cells are
                        ' added.
                        newItem.UseItemStyleForSubItems = False
                        Dim lvsi As ListViewItem.ListViewSubItem
                        ' Creating a subitem with its owner does not add it. The explicit
                        ' SubItems.Add calls keep the cells in column order: database index, then
                        ' device index.
                        lvsi = New ListViewItem.ListViewSubItem(newItem, dataBaseData.BinaryPointIndex.ToString)
                        If dataBaseData.BinaryPointIndex = 99999 Then
                            ' The EPN was not found in the Database
                            lvsi.BackColor = Color.Red
                        End If
                        newItem.SubItems.Add(lvsi)
                        lvsi = New ListViewItem.ListViewSubItem(newItem, deviceData.BinaryPointIndex.ToString)
                        If deviceData.BinaryPointIndex = 99999 Then
                            ' The EPN was not found in the Device File
                            lvsi.BackColor = Color.Red
                        End If
                        newItem.SubItems.Add(lvsi)
                        newItem.SubItems.Add(deviceData.IsOutput.ToString)
                        newItem.SubItems.Add(deviceData.Description)
                        ' Duplicate columns
                        newItem.SubItems.Add("")
                    ElseIf dataBaseData.BinaryPointIndex = deviceData.BinaryPointIndex Then
                        ' The EPN was found in both files and they match
                        If Not differencesOnly Then
                            Dim newItem As ListViewItem
                            newItem = uiDataListView.Items.Add(dataItem.EmbeddedPointName)
                            newItem.SubItems.Add(dataItem.PointName)
                            newItem.SubItems.Add(dataBaseData.BinaryPointIndex.ToString)
                            newItem.SubItems.Add(deviceData.BinaryPointIndex.ToString)
                            newItem.SubItems.Add(deviceData.IsOutput.ToString)
                            newItem.SubItems.Add(deviceData.Description)
                            ' Duplicate columns
                            newItem.SubItems.Add("")
                        End If
                    Else
                        ' The EPN was found in both files but does not match
                        Dim newItem As ListViewItem
                        newItem = uiDataListView.Items.Add(dataItem.EmbeddedPointName)
                        newItem.SubItems.Add(dataItem.PointName)
                        newItem.UseItemStyleForSubItems = False
                        Dim lvsi As ListViewItem.ListViewSubItem
                        lvsi = New ListViewItem.ListViewSubItem(newItem, dataBaseData.BinaryPointIndex.ToString)
                        lvsi.BackColor = Color.Yellow
                        newItem.SubItems.Add(lvsi)
                        lvsi = New ListViewItem.ListViewSubItem(newItem, deviceData.BinaryPointIndex.ToString)
                        lvsi.BackColor = Color.Yellow
                        newItem.SubItems.Add(lvsi)
                        newItem.SubItems.Add(deviceData.IsOutput.ToString)
                        newItem.SubItems.Add(deviceData.Description)
                        ' Duplciate Columns
                        newItem.SubItems.Add("")
                    End If
                Next
            Else
                ' Used when no view item is checked, or comparison is checked but device-file data
                ' is not loaded. Only the database index is filled and the device-side cells are
                ' left blank.
                For Each loopData As BPICollection.BPIDataItem In _data.BPIDataItems
                    Dim bpiItem = loopData.DataBaseData
                    Dim newItem As ListViewItem = uiDataListView.Items.Add(loopData.EmbeddedPointName)
                    newItem.SubItems.Add(loopData.PointName)
                    newItem.SubItems.Add(bpiItem.BinaryPointIndex.ToString)
                    newItem.SubItems.Add("")
                    newItem.SubItems.Add("")
                    newItem.SubItems.Add("")
                    newItem.SubItems.Add("")
                    newItem.SubItems.Add("")
                    ' Duplicate columns
                    newItem.SubItems.Add("")
                Next
            End If
            ' Columns are sized to their content, then widened by 20 pixels each for padding. The
            ' widths set in Initialize only last until the first fill.
            uiDataListView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            For idx As Integer = 0 To uiDataListView.Columns.Count - 1
                uiDataListView.Columns(idx).Width = uiDataListView.Columns(idx).Width + 20
            Next
            ' This sorts by name and then reattaches the saved comparer. If there was no comparer,
            ' the name order stays but no comparer remains attached. Otherwise the final Sort
            ' re-applies the user's last column sort.
            SortListViewByEmbeddedPointName()
            uiDataListView.ListViewItemSorter = lvSorter
            If lvSorter IsNot Nothing Then uiDataListView.Sort()
            uiDataListView.EndUpdate()
        End If
    End Sub

    ''' <summary>
    ''' Loads a text file into the list box one line per item. A missing file leaves the box empty
    ''' without notice. A read error beeps and shows the exception message as the only line.
    ''' </summary>
    Private Sub DisplayFileData(ByVal fileName As String)

        uiDataListBox.Items.Clear()

        If File.Exists(fileName) Then
            'read logic data file from disk
            Try
                Using stream As New FileStream(fileName, FileMode.Open)
                    Using reader As New StreamReader(stream)
                        Dim line As String = reader.ReadLine
                        While (Not line Is Nothing)
                            uiDataListBox.Items.Add(line)
                            line = reader.ReadLine
                        End While
                        reader.Close()
                    End Using
                    stream.Close()
                End Using
            Catch ex As Exception
                Beep()
                uiDataListBox.Items.Add(ex.Message)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Bound to the PLC code change event. Splitting on Environment.NewLine with RemoveEmptyEntries
    ''' drops blank lines, and text using bare line feeds stays a single item. The hash is computed
    ''' from the full original string, not from the displayed lines.
    ''' </summary>
    Private Sub DisplayData(ByVal data As String)
        uiDataListBox.Items.Clear()
        Dim lines() As String = data.Split(New String() {Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
        For idx As Integer = 0 To lines.Length - 1
            uiDataListBox.Items.Add(lines(idx))
        Next
        ' Two blank lines separate the hash from the code. Because GetDataString exports every
        ' list-box item, copied or saved text includes this verification line.
        uiDataListBox.Items.Add(String.Empty)
        uiDataListBox.Items.Add(String.Empty)
        uiDataListBox.Items.Add(String.Format("Verification: {0}", PLCCodeVerifier.GeneratePLCCodeHash(data)))
    End Sub

    Private Sub DisplayDeviceFileData(ByVal data As BPICollection)
        uiDataListBox.Items.Clear()
        ' A Nothing collection leaves the box empty. Unloaded device-file data shows a single
        ' explanatory line instead.
        If data IsNot Nothing Then
            If data.DeviceFileDataLoaded Then
                Dim deviceFileData As New SortedList
                For Each item As BPICollection.BPIDataItem In data.BPIDataItems
                    Dim newItem As BPICollection.BPIItem = item.DeviceFileData
                    ' Entries marked 99999 have no device-file match and are left out of this
                    ' listing.
                    If newItem.BinaryPointIndex <> 99999 Then
                        Dim dfd As DeviceFileDataItem
                        dfd.PointName = item.PointName
                        dfd.DeviceFileData = newItem
                        ' When two device file entries share a BinaryPointIndex, only the first
                        ' is listed. Keys sort ascending, so the listing runs in index order.
                        If Not deviceFileData.ContainsKey(newItem.BinaryPointIndex) Then
                            deviceFileData.Add(newItem.BinaryPointIndex, dfd)
                        End If
                    End If
                Next
                ' The header names the four fields written below, so saving this view produces a
                ' CSV file.
                uiDataListBox.Items.Add("BinaryPointIndex,PointName,Description,IsOutput")
                For idx As Integer = 0 To deviceFileData.Count - 1
                    Dim item As DeviceFileDataItem = CType(deviceFileData.GetByIndex(idx), DeviceFileDataItem)
                    uiDataListBox.Items.Add(String.Format( _
                        "{0},{1},{2},{3}", item.DeviceFileData.BinaryPointIndex, _
                        item.PointName, item.DeviceFileData.Description, _
                        item.DeviceFileData.IsOutput))
                Next
            Else
                uiDataListBox.Items.Add("Data from Device File has not been loaded.")
            End If
        End If
    End Sub

    ''' <summary>
    ''' In BPI mode the header and rows cover only the first six cells, so the Dup Count column is
    ''' never exported. Rows come from the list as shown, in its current sort and filter order.
    ''' Other modes write each list-box item on its own line.
    ''' </summary>
    Private Function GetDataString() As String
        Dim sb As New StringBuilder
        If _formMode = FormMode.BPIData Then
            sb.Append("Embedded Point Name,Point Name,Database BPI,Device Data BPI,Is Output,Description")
            sb.Append(Environment.NewLine)
            For idx As Integer = 0 To uiDataListView.Items.Count - 1
                sb.Append(uiDataListView.Items(idx).Text)
                sb.Append(",")
                sb.Append(uiDataListView.Items(idx).SubItems(1).Text)
                sb.Append(",")
                sb.Append(uiDataListView.Items(idx).SubItems(2).Text)
                sb.Append(",")
                sb.Append(uiDataListView.Items(idx).SubItems(3).Text)
                sb.Append(",")
                sb.Append(uiDataListView.Items(idx).SubItems(4).Text)
                sb.Append(",")
                sb.Append(uiDataListView.Items(idx).SubItems(5).Text)
                sb.Append(Environment.NewLine)
            Next
        Else
            For idx As Integer = 0 To uiDataListBox.Items.Count - 1
                sb.Append(uiDataListBox.Items.Item(idx))
                sb.Append(Environment.NewLine)
            Next
        End If

        Return sb.ToString
    End Function

    Private Sub Initialize()

        ' All three controls are hidden first so that only the one matching the mode becomes
        ' visible.
        uiDataListBox.Visible = False
        uiDataListView.Visible = False
        uiBPIDataToolBar.Visible = False
        ' The default text must match the "Ascending" string that SortListView compares against.
        uiSortOrderSelector.EditValue = "Ascending"
        Select Case _formMode
            Case FormMode.BPIData
                Me.Text = "BPI Data"
                Me.TabText = "BPI Data"
                AddHandler _logicEvents.BPIDataChanged, AddressOf BPIDataChanged
                uiDataListView.Visible = True
                uiDataListView.Dock = DockStyle.Fill
                uiBPIDataToolBar.Visible = True
                ' Create the ListView Columns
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
            Case FormMode.PLCCode
                Me.Text = "PLC Code"
                Me.TabText = "PLC Code"
                AddHandler _logicEvents.PLCCodeDataChanged, AddressOf DisplayData
                uiDataListBox.Visible = True
                uiDataListBox.Dock = DockStyle.Fill
        End Select
        Me.Tag = "TestView"
    End Sub

    ''' <summary>
    ''' Sorts the ListView based on the specified column
    ''' </summary>
    ''' <param name="columnIndex">The column to sort</param>
    ''' <param name="sortType">The type of sort to perform</param>
    Private Sub SortListView(ByVal columnIndex As Integer, Optional ByVal sortType As ListViewItemComparer.SortType = 0)
        ' The direction is read from the selector text, and any value other than "Ascending" sorts
        ' descending. Each call replaces the comparer, so only the last column sorted governs the
        ' order.
        uiDataListView.ListViewItemSorter = Nothing
        Dim sortOrder As SortOrder
        If (uiSortOrderSelector.EditValue.ToString = "Ascending") Then
            sortOrder = Windows.Forms.SortOrder.Ascending
        Else
            sortOrder = Windows.Forms.SortOrder.Descending
        End If
        uiDataListView.ListViewItemSorter = New ListViewItemComparer(columnIndex, sortOrder, sortType)
        uiDataListView.Sort()
    End Sub

    Private Sub SortListViewByEmbeddedPointName()
        ' Column 0 holds the Embedded Point Name, compared as text.
        SortListView(0, ListViewItemComparer.SortType.String)
    End Sub

    ''' <summary>
    ''' Rewrites a program of semicolon-separated sections into one line per output. Each output
    ''' name starts as a placeholder tagged with its section number. Going backwards, every gate in
    ''' section n replaces placeholders tagged n+1 with an expression over inputs tagged n, so each
    ''' line grows into a nested expression. An unknown gate type returns a "Cannot Handle" message
    ''' at once and drops the partial result.
    ''' </summary>
    Private Function DecodePLC(ByVal plc As String) As String

        Dim logicOut As String = ""
        Dim decode As New List(Of String)

        Try
            ' Text after the last semicolon is cut off, so the split ends in one empty element.
            ' The last real section is therefore at Length-2, and the loop stops at section 2,
            ' leaving sections 0 and 1 undecoded.
            If plc <> "" Then
                'get rid of the last outputlines, they do not have to be decoded
                If (plc.LastIndexOf(";") >= 0) Then plc = plc.Substring(0, plc.LastIndexOf(";") + 1)

                For idx As Integer = plc.Split(";").Length - 2 To 2 Step -1
                    If plc.Split(";")(idx)(0) = ";" Then Continue For
                    ' The output section is split on colons: field 1 lists aliases and field 2
                    ' lists output names, paired by position. For example, section 5 with "o:a:x"
                    ' yields " 5_x = 5_a ", so the right side is picked up by gates in section 4.
                    If idx = plc.Split(";").Length - 2 Then
                        'This is the Output Section

                        Dim plcOutput() As String = plc.Split(";")(idx).Split(":")
                        Dim outnames() As String = plcOutput(2).Split(",")
                        Dim [alias]() As String = plcOutput(1).Split(",")

                        For idx2 As Integer = 0 To outnames.Length - 1
                            decode.Add(String.Format(" {0}_{1} = {0}_{2} ", idx, outnames(idx2), [alias](idx2)))
                        Next


                    Else
                        'This is a normal gate
                        Dim gatearray() As String = plc.Split(";")(idx).Split("|")

                        'loop through the array, handle one gate at a time
                        For idx2 As Integer = 0 To gatearray.Length - 1
                            ' Gate fields are type, comma-separated inputs, output name and, for
                            ' timers and counters, a parameter in field 3. Gates within a section
                            ' are separated by "|".
                            Dim gatesplit() As String = gatearray(idx2).Split(":")
                            Select Case gatesplit(0).Trim
                                Case "BUF"
                                    'Alias Handling
                                    Dim originalnames() As String = gatesplit(2).Split(",")
                                    Dim aliasnames() As String = gatesplit(1).Split(",")

                                    For idx3 As Integer = 0 To originalnames.Length - 1
                                        For idx4 As Integer = 0 To decode.Count - 1
                                            decode(idx4) = decode(idx4).Replace(String.Format(" {1}_{0} ", originalnames(idx3), idx + 1), _
                                                                      String.Format(" {1}_{0} ", aliasnames(idx3), idx))
                                        Next
                                    Next
                                Case "NOT"
                                    ' NOT wraps its single input, tagged n, as "/( n_input )" in
                                    ' place of the output name tagged n+1.
                                    Dim name As String = gatesplit(2)
                                    Dim enable As String = gatesplit(1)
                                    enable = String.Format("/( {1}_{0} )", enable, idx)
                                    For idx3 As Integer = 0 To decode.Count - 1
                                        decode(idx3) = decode(idx3).Replace(String.Format(" {1}_{0} ", name, idx + 1), _
                                                                      String.Format(" {0} ", enable))
                                    Next
                                Case "ORG"
                                    HandleGate(gatesplit, "+", decode, idx)
                                Case "AND"
                                    HandleGate(gatesplit, "*", decode, idx)
                                Case "XOR"
                                    HandleGate(gatesplit, "^", decode, idx)
                                Case "1NA"
                                    HandleGate(gatesplit, "*", decode, idx, True)
                                Case "2NO"
                                    HandleGate(gatesplit, "+", decode, idx, True)
                                Case "3XN"
                                    HandleGate(gatesplit, "^", decode, idx, True)
                                Case "PUT"
                                    HandleTimers(gatesplit, "PUT", decode, idx)
                                Case "DOT"
                                    HandleTimers(gatesplit, "DOT", decode, idx)
                                Case "REP"
                                    HandleTimers(gatesplit, "REP", decode, idx)
                                Case "FEP"
                                    HandleTimers(gatesplit, "FEP", decode, idx)
                                Case "SPL"
                                    HandleLatch(gatesplit, "SetL", decode, idx)
                                Case "RPL"
                                    HandleLatch(gatesplit, "ResetL", decode, idx)
                                Case "CNT"
                                    HandleCounter(gatesplit, "Count", decode, idx)
                                Case Else
                                    Debug.Print(idx.ToString)
                                    Return String.Format("Cannot Handle {0}", gatesplit(0).Trim)
                            End Select
                        Next
                    End If

                Next

                'remove all prefix numbers
                For idx As Integer = plc.Split(";").Length - 1 To 0 Step -1
                    ' Tags are removed from the highest section number down. With "12_5", removing
                    ' "2_" first would leave "15"; going downwards strips "12_" before "2_" is
                    ' tried.
                    For idx2 As Integer = 0 To decode.Count - 1
                        decode(idx2) = decode(idx2).Replace(String.Format("{0}_", idx), "")
                    Next
                Next
            End If

            'replace the numbers with the PointNames
            For idx As Integer = 0 To decode.Count - 1
                ' The space padding on both sides makes only whole numbers match, so " 5 " does
                ' not hit " 15 ". This step reads the database index of every entry in the stored
                ' collection.
                For Each logicItem As BPICollection.BPIDataItem In _data.BPIDataItems
                    decode(idx) = decode(idx).Replace(String.Format(" {0} ", logicItem.DataBaseData.BinaryPointIndex), _
                                                      String.Format(" {0} ", logicItem.PointName))
                Next
            Next

            'Print the Logic into a file
            For Each line As String In decode
                logicOut &= line & vbCrLf
            Next

        Catch ex As Exception
            plc = ex.Message & vbCrLf & ex.StackTrace
        End Try

        Return logicOut
    End Function


    ''' <summary>
    ''' Builds "( n_a op n_b ... )" from the inputs tagged with the current section, prefixed with
    ''' "/" for the inverted variants, and substitutes it for the output name tagged n+1 in every
    ''' line. For example, AND "a,b" to x in section 3 turns " 4_x " into a bracketed " 3_a * 3_b "
    ''' expression.
    ''' </summary>
    Private Shared Sub HandleGate(ByVal splitsection() As String, ByVal operation As String, ByVal currentlist As List(Of String), ByVal currentline As Integer, Optional ByVal IsNotGate As Boolean = False)
        Dim name As String = splitsection(2)
        Dim io() As String = splitsection(1).Split(",")

        'This is a regular Gate
        Dim newlogic As String = ""
        For Each thing As String In io
            newlogic = String.Format("{0} {1}_{2} {3}", newlogic, currentline, thing, operation)
        Next

        Dim NOT_sign As String
        If IsNotGate Then
            NOT_sign = "/"
        Else
            NOT_sign = ""
        End If

        ' Trimming the operator characters removes only the trailing operator left by the loop,
        ' because the string starts with a space. The placeholders stay surrounded by spaces so
        ' later sections can still match them.
        newlogic = String.Format("{0}( {1} )", NOT_sign, newlogic.Trim(operation.ToCharArray))
        For idx3 As Integer = 0 To currentlist.Count - 1

            currentlist(idx3) = currentlist(idx3).Replace(String.Format(" {0}_{1} ", currentline + 1, name), _
                            String.Format(" {0} ", newlogic))
        Next
    End Sub

    ''' <summary>
    ''' Needs exactly three inputs, used in order as up, down and reset. The parameter in field 3,
    ''' with semicolons trimmed, is appended straight after the operation name, for example
    ''' "Count10( Up: 3_u Down: 3_d Reset: 3_r )".
    ''' </summary>
    Private Shared Sub HandleCounter(ByVal splitsection() As String, ByVal operation As String, ByVal currentlist As List(Of String), ByVal currentline As Integer)
        Dim name As String = splitsection(2)
        Dim io() As String = splitsection(1).Split(",")

        'This is a regular Gate
        Dim newlogic As String = String.Format("{0}{1}( Up: ", operation, splitsection(3).Trim(";"c))
        Dim UP As String = String.Format("{1}_{2} ", newlogic, currentline, io(0))
        Dim Down As String = String.Format("Down: {1}_{2} ", newlogic, currentline, io(1))
        Dim Reset As String = String.Format("Reset: {1}_{2}", newlogic, currentline, io(2))
        newlogic &= UP & Down & Reset
        newlogic = String.Format("{0} )", newlogic)
        For idx3 As Integer = 0 To currentlist.Count - 1

            currentlist(idx3) = currentlist(idx3).Replace(String.Format(" {0}_{1} ", currentline + 1, name), _
                            String.Format(" {0} ", newlogic))
        Next
    End Sub

    ''' <summary>
    ''' Needs two inputs, used in order as set and reset, and produces "SetL( Set: n_s Reset: n_r )"
    ''' or its ResetL form. Like the other helpers, it changes only lines that mention the output
    ''' tagged n+1.
    ''' </summary>
    Private Shared Sub HandleLatch(ByVal splitsection() As String, ByVal operation As String, ByVal currentlist As List(Of String), ByVal currentline As Integer)
        Dim name As String = splitsection(2)
        Dim io() As String = splitsection(1).Split(",")

        'This is a regular Gate
        Dim newlogic As String = String.Format("{0}( Set: ", operation)
        Dim Set_ As String = String.Format("{1}_{2} ", newlogic, currentline, io(0))
        Dim Reset As String = String.Format("Reset: {1}_{2}", newlogic, currentline, io(1))
        newlogic &= Set_ & Reset
        newlogic = String.Format("{0} )", newlogic)
        For idx3 As Integer = 0 To currentlist.Count - 1

            currentlist(idx3) = currentlist(idx3).Replace(String.Format(" {0}_{1} ", currentline + 1, name), _
                            String.Format(" {0} ", newlogic))
        Next
    End Sub

    ''' <summary>
    ''' Accepts any number of inputs and lists them after the operation name and its trimmed
    ''' parameter, for example "PUT5(  3_a 3_b )". Each placeholder keeps its surrounding spaces for
    ''' later substitution.
    ''' </summary>
    Private Shared Sub HandleTimers(ByVal splitsection() As String, ByVal operation As String, ByVal currentlist As List(Of String), ByVal currentline As Integer)
        Dim name As String = splitsection(2)
        Dim io() As String = splitsection(1).Split(",")

        'This is a regular Gate
        Dim newlogic As String = String.Format("{0}{1}( ", operation, splitsection(3).Trim(";"c))

        For Each thing As String In io
            newlogic = String.Format("{0} {1}_{2}", newlogic, currentline, thing)
        Next

        newlogic = String.Format("{0} )", newlogic)
        For idx3 As Integer = 0 To currentlist.Count - 1

            currentlist(idx3) = currentlist(idx3).Replace(String.Format(" {0}_{1} ", currentline + 1, name), _
                            String.Format(" {0} ", newlogic))
        Next
    End Sub

#End Region

End Class
