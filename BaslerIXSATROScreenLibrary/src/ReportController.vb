Imports System.ComponentModel
Imports Basler.DeviceLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.Communications
Imports Basler.Utilities
Imports Basler.IXSATRO.MainLibrary
Imports System.Text
Imports Basler.IXSATRO.DataLibrary
Imports Basler.ConfigSettings
Imports DevExpress.XtraPrintingLinks
Imports System.Threading
Imports System.Windows.Forms

''' <summary>
''' This is the parent class for all report controllers. It handles the code that all reports have in common and allows
''' child classes to fill in the implementation specific to that report.
''' 
''' To create a new report controller you make a new class and set the base class to ReportController then all you need
''' to add to the new class is a constructor that creates the view object and an implementation of InitReportSettings.
''' You can also override the extension functions of this class in order to modify the view just for that report.
''' </summary>
Public MustInherit Class ReportController
    Inherits BaseMeterController

#Region "Private Members"

    ''' ****************************
    ''' <summary>The ascii text that needs to be added set before the download is performed</summary>
    ''' ****************************
    Private _readAllKey As String = ""
    ''' ****************************
    ''' <summary>The ascii text that needs to be added set before the download is performed</summary>
    ''' ****************************
    Private _resetKey As String = ""
    ''' ****************************
    ''' <summary>The ascii text that needs to be added set before the download is performed</summary>
    ''' ****************************
    Private _resetIndvidualEventKey As String
    ''' <summary>
    ''' The column that had a client-side sort applied to it.
    ''' </summary>
    Private _sortedColumnNo As Integer
    ''' <summary>
    ''' The order that the last client-side sort was applied in.
    ''' </summary>
    Private _sortedOrder As SortOrder
    ''' ****************************
    ''' <summary>The column number that contains the event's ID</summary>
    ''' ****************************
    Private _idColumnNo As Integer
    ''' ****************************
    ''' <summary>The string that is used to identify a new row of items</summary>
    ''' ****************************
    Protected Friend _rowDelimiter As String = ""
    ''' ****************************
    ''' <summary>The string that is used to identify a new column of items</summary>
    ''' ****************************
    Protected Friend _columnDelimiter As String = ""
    ''' ****************************
    ''' <summary>The text to display while we are reading the report.</summary>
    ''' ****************************
    Private _downLoadMsg As String = ""
    ''' ****************************
    ''' <summary>The text to display when the report was read successfully.</summary>
    ''' ****************************
    Private _downLoadSuccessMsg As String = ""
    ''' ****************************
    ''' <summary>The text to display when reading the report failed.</summary>
    ''' ****************************
    Private _downLoadFailMsg As String = ""
    ''' ****************************
    ''' <summary>The text to show as the title of this report.</summary>
    ''' ****************************
    Private _reportName As String = ""
    ''' ****************************
    ''' <summary>Used to flag that the code that updates the view controls is currently running or not.</summary>
    ''' ****************************
    Private _updateInProcess As Boolean = False
    ''' ****************************
    ''' <summary>Used to flag that a download is currently running or not.</summary>
    ''' ****************************
    Private _downloadInProcess As Boolean = False
    ''' ****************************
    ''' <summary>Used to flag that yher usre wants the SOE list to be allowed to be sorted by clicking on a column header</summary>
    ''' ****************************
    Protected Friend _allowSorting As Boolean = False
    ''' ****************************
    ''' <summary>True if the user must have secure access to this field, default is false.</summary>
    ''' ****************************
    Private _accessCheckRequired As Boolean
    ''' ****************************
    ''' <summary>The access level the user must have.</summary>
    ''' ****************************
    Private _requiredAccess As ISecurity.AccessLevels
    ''' ****************************
    ''' <summary>For each int here is a ListViewItemComparer by column</summary>
    ''' ****************************
    Private _columnSorters As Hashtable = New Hashtable()
    ''' <summary>
    ''' These hold the edit key written before each read, the value written to it, and a wait
    ''' before reading. An empty key or a zero wait skips that step.
    ''' </summary>
    Private _preReadEditKey As String = ""
    Private _preReadEditValue As String = ""
    Private _preReadEditWait As Integer = 0
    ''' ****************************
    ''' <summary>The array of int values that specify the columns to ignore on a device's report.</summary>
    ''' ****************************
    Protected Friend _columnFilter As Integer()
    ''' ****************************
    ''' <summary>Used to check if there is already a download operation going on.</summary>
    ''' ****************************
    Private _WaitingForDownload As Boolean = False
    ''' ****************************
    ''' <summary>The zero-based column index containing the event date.</summary>
    ''' ****************************
    Private _defaultDateColumn As Integer = 0
    ''' ****************************
    ''' <summary>Controls whether a download operation is executed after a clear operation is performed.</summary>
    ''' ****************************
    Private _downloadAfterClear As Boolean = True
    ''' ****************************
    ''' <summary>The default report export format on the save button.</summary>
    ''' ****************************
    Private _defaultExportFileFormat As Report.ExportFileTypes = Report.ExportFileTypes.CSV_All
    ''' ****************************
    ''' <summary>The column index containing the device ID.</summary>
    ''' ****************************
    Private _deviceIDColumnID As Integer
    ''' <summary>
    ''' WithEvents lets FileBytesReceived_Handler receive the bytes of a report read.
    ''' </summary>
    Private WithEvents _fileTransferManager As FileTransferManager = Nothing
    ''' <summary>
    ''' This is non-Nothing only while DownloadReportFromDevice is reading.
    ''' </summary>
    Private _asciiBuffer As StringBuilder = Nothing
    ''' <summary>
    ''' These two flags decide which clear button is available, in both SetReportSettings and
    ''' GetControlState.
    ''' </summary>
    Private _canResetEvents As Boolean
    Private _canResetSingleEvents As Boolean


#End Region

#Region "Properties"
    ''' <summary>
    ''' WithEvents lets the handlers below receive the view's button, column and closing events.
    ''' </summary>
    Protected Friend WithEvents _view As ReportView

    ' Strings used to track each DownloadReportFromDevice() attempt from the SimpleButtonHandler
    Public Shared ReadOnly Property DOWNLOAD_SUCCESSFUL_STRING() As String
        Get
            ' The text is looked up on every access rather than cached.
            Return MLString.ml_string(555, "Download Successful!")
        End Get
    End Property

    Public Shared ReadOnly Property DOWNLOAD_FAILED_STRING() As String
        Get
            Return MLString.ml_string(556, "Download Failed!")
        End Get
    End Property

    Public Shared ReadOnly Property LOGIN_FAILED_STRING() As String
        Get
            Return MLString.ml_string(4319, "Login Failure!")
        End Get
    End Property


    Public Enum DownloadStates
        Success
        Fail
        NoData
    End Enum

    Public Enum ReportReadType
        AllEvents
        NewEvents
    End Enum

    Public Class DownloadArgs
        Private _key As String = String.Empty
        Private _description As String = String.Empty
        Private _filePath As String = String.Empty
        Private _type As ReportReadType = ReportReadType.AllEvents
        Private _state As DownloadStates = DownloadStates.Success

        Public ReadOnly Property Key() As String
            Get
                Return _key
            End Get

        End Property

        Public ReadOnly Property Description() As String
            Get
                Return _description
            End Get

        End Property

        Public ReadOnly Property FilePath() As String
            Get
                Return _filePath
            End Get

        End Property

        Public ReadOnly Property Type() As ReportReadType
            Get
                Return _type
            End Get
        End Property

        ''' <summary>
        ''' State is the only settable member, used to record how a download ended.
        ''' </summary>
        Public Property State() As DownloadStates
            Get
                Return _state
            End Get
            Set(ByVal value As DownloadStates)
                _state = value
            End Set
        End Property

        Public Sub New(ByVal key As String, ByVal description As String, Optional ByVal filePath As String = "*EMPTY*", Optional ByVal type As ReportReadType = ReportReadType.AllEvents)
            _key = key
            _description = description
            ' *EMPTY* marks a path that was not given, and FilePath then stays String.Empty.
            ' Any other value, including an empty string, is stored as is.
            If filePath <> "*EMPTY*" Then
                _filePath = filePath
            End If
            _type = type
        End Sub
    End Class
#End Region

#Region "Public Methods"

    ''' <summary>
    ''' This is a generic method that processing all types of data that are recieved back from the meter into a string where
    ''' each element is delimited by a comma an each record delimited by a carriage return.  At this point we are assuming
    ''' that the device does not respond with multiple types of records.
    ''' </summary>
    ''' <param name="listControl">The output control to add the data to.</param>
    ''' <param name="data">The string data to put in.</param>
    ''' <param name="rowDelimiter">The string used to delimit between rows in the data string.</param>
    ''' <param name="columnDelimiter">The string used to delimit between columns in the data string.</param>
    ''' <param name="columnFilter">The array of int values that specify the columns to ignore on a device's report.</param>
    ''' <param name="deviceIDColumn">The column index containing the device ID.</param>
    Public Shared Sub UpdateListViewDisplay(ByVal listControl As BaslerListView, ByVal data As String, ByVal rowDelimiter As String, ByVal columnDelimiter As String, Optional ByVal columnFilter As Integer() = Nothing, Optional ByVal deviceIDColumn As Integer = -1)
        ' This is called from the download worker through UpdateDisplay, so the call is re-run
        ' on the control's UI thread with the same arguments.
        If listControl.InvokeRequired Then
            listControl.Invoke(New UpdateListViewDisplayDelegate(AddressOf UpdateListViewDisplay), listControl, data, rowDelimiter, columnDelimiter, columnFilter, deviceIDColumn)
        Else
            'Break up the data string based on the end-of-line/break characters
            Try
                ' Splitting on the characters of the delimiter treats CR and LF each as a
                ' break. RemoveEmptyEntries drops the empty piece between them as well as
                ' blank lines. For "H\r\nA\r\nB\r\n" this gives H, A and B.
                Dim rows As String() = data.Split(rowDelimiter.ToCharArray, StringSplitOptions.RemoveEmptyEntries)
                listControl.BeginUpdate()
                ' The sorter is removed before the list is refilled, so items are not compared
                ' while they are added. UpdateDisplay sets sorting up again afterwards when it
                ' is enabled.
                listControl.ListViewItemSorter = Nothing

                ' Headers are built from row 0 only when the list has no columns. Existing
                ' columns are reused, so the columns must be cleared (UpdateDisplay with empty
                ' data, ClearEvents, Clear) whenever the header may change. Data with no rows
                ' builds no columns and only clears the items.
                If listControl.Columns.Count <= 0 AndAlso rows.Length > 0 Then
                    'Take the first row and grab the .Text property, then tell the listview what columns will
                    'need to be added
                    ParseColumnHeader(listControl, rows(0), columnDelimiter, columnFilter)
                End If

                'Clear the devices
                listControl.Items.Clear()

                'Iterate through the data checking for delimiters and creating listviewitems based on each row's data
                For row As Integer = rows.Length - 1 To 1 Step -1
                    ' Rows are added from last to first and row 0 is never added. The header
                    ' therefore never becomes an item, and the unsorted list shows the
                    ' device's rows in reverse: for H, A, B the items are B then A.
                    ParseDelimitedRow(listControl, rows(row), columnDelimiter, columnFilter, deviceIDColumn)
                Next
                listControl.AutoResizeColumns()
            Catch ex As Exception
                TracerX.Logger.GetLogger("Basler.IXSATRO.ScreenLibrary.ReportController").Error(ex)
            Finally
                listControl.EndUpdate()
            End Try
            If listControl.Columns.Count > 0 Then
                ' Columns start 30 wide in ParseColumnHeader. After auto-sizing to
                ' content, the first column gets 10 more (after EndUpdate: Mono sizes them only then).
                listControl.Columns(0).Width += 10
            End If
        End If
    End Sub

    Private Shared Sub ParseColumnHeader(ByVal listControl As ListView, ByVal columnRow As String, ByVal columnDelimiter As String, ByVal columnFilter As Integer())
        Dim newItemSubArray As String()
        ' Split uses each character of the delimiter, so with the comma delimiter a header
        ' containing a comma becomes two columns.
        Dim strArr1 As String() = columnRow.Split(columnDelimiter.ToCharArray)
        newItemSubArray = Filter(columnFilter, strArr1)
        listControl.Columns.Add(newItemSubArray(0), 30, HorizontalAlignment.Left)
        For row = 1 To newItemSubArray.Length - 1
            listControl.Columns.Add(newItemSubArray(row), 30, HorizontalAlignment.Left)
        Next
    End Sub

    Private Shared Sub ParseDelimitedRow(ByVal listControl As ListView, ByVal row As String, ByVal columnDelimiter As String, ByVal columnFilter As Integer(), Optional ByVal deviceIDColumn As Integer = -1)
        Dim extraColumnCount As Integer
        Dim newItem As ListViewItem
        Dim newItemSubArray As String()
        Dim strArr As String() = row.Split(columnDelimiter.ToCharArray)
        'FOR DNP594 DEVICE ID FIX
        extraColumnCount = strArr.Length - (listControl.Columns.Count() + If(columnFilter Is Nothing, 0, columnFilter.Length))
        ' extraColumnCount is how many more fields the raw row has than the column count plus
        ' the filter length. When it is positive and a device ID column is set, the surplus
        ' fields are joined back into the device ID field before filtering. Without a filter,
        ' 5 columns and a row of 7 fields give 2.
        If extraColumnCount > 0 AndAlso deviceIDColumn <> -1 Then
            strArr = FixDeviceIDData(strArr, columnDelimiter, deviceIDColumn, extraColumnCount)
        End If
        newItemSubArray = Filter(columnFilter, strArr)
        ' Rows that end up with fewer fields than there are columns are dropped without
        ' notice. Rows with more fields keep the extras as additional subitems.
        If newItemSubArray.Length >= listControl.Columns.Count Then
            newItem = New ListViewItem(newItemSubArray(0))
            'Add the subitems for the rest of the columns using the details that come "row 1" is column 0.  This is
            'could seem strange, but it turns out that the ListViewItem.Text property is at Subitem(0) and the first
            'actual SubItem has an index of 1
            For col As Integer = 1 To newItemSubArray.Length - 1
                newItem.SubItems.Add(newItemSubArray(col))
            Next

            'Add the item and move on to the next row of data
            If Not newItem Is Nothing Then
                listControl.Items.Add(newItem)
            End If
            newItem = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Filters out of range columns
    ''' </summary>
    ''' <param name="columnFilter">The column indexes to ignore.</param>
    ''' <param name="strArr">The values of one row.</param>
    ''' <returns>The filtered values.</returns>
    Private Shared Function Filter(columnFilter() As Integer, strArr As String()) As String()
        Dim arrayIndex As Integer
        Dim i As Integer
        Dim resultStrArr As String()

        ' Without a filter, the row's own array is returned unchanged.
        If columnFilter Is Nothing Then
            resultStrArr = strArr
        Else
            Dim resultStrList As New List(Of String)
            For i = 0 To strArr.Length - 1
                ' A field is kept only when its zero-based index is not listed in columnFilter,
                ' so the filter lists the columns to ignore. Output follows row order, not filter
                ' order. Indexes past the end of the row are ignored, and duplicates in the
                ' filter add nothing. For example, filter {3, 0} on a,b,c,d gives b,c.
                If (Array.IndexOf(columnFilter, i) = -1) Then
                    resultStrList.Add(strArr(i))
                    arrayIndex += 1
                End If
            Next
            resultStrArr = resultStrList.ToArray
        End If
        Return resultStrArr
    End Function

    ''' <summary>
    ''' returns array with with Device ID value shifted.  This code wll shift the Device ID by deviceIDColumnID
    ''' </summary>
    ''' <param name="subItems">The values of one row.</param>
    ''' <param name="columnDelimiter">The string used to delimit between columns.</param>
    ''' <param name="deviceIDColumn">The column index containing the device ID.</param>
    ''' <param name="extraColumns">The number of columns the device ID was split into beyond the first.</param>
    ''' <returns>The values with the device ID joined back into one column.</returns>
    Private Shared Function FixDeviceIDData(subItems As String(), columnDelimiter As String, deviceIDColumn As Integer, extraColumns As Integer) As String()
        Dim intNewIndex As Integer
        Dim subItemsList As New List(Of String)

        ' Fields up to and including deviceIDColumn are copied. The next extraColumns fields
        ' are appended to the device ID field with the delimiter between them, and the rest
        ' are copied. With deviceIDColumn 2 and extraColumns 1, the fields 1, 2, AB, CD, x
        ' become four fields: 1, 2, "AB,CD" and x.
        For intIndx = 0 To subItems.Length - 1
            If intIndx <= deviceIDColumn Then
                intNewIndex = intIndx
            ElseIf intIndx > deviceIDColumn AndAlso intIndx <= deviceIDColumn + extraColumns Then
                intNewIndex = -1
                ' The device ID entry is already in the list here, because every index up to
                ' deviceIDColumn was added first.
                subItemsList(deviceIDColumn) += columnDelimiter + subItems(intIndx)

            Else
                intNewIndex = intIndx
            End If
            If intNewIndex <> -1 Then
                subItemsList.Add(subItems(intNewIndex))
            End If
        Next
        Return subItemsList.ToArray
    End Function


    ''' <summary>
    ''' This method will update the controls on the view.
    ''' </summary>
    ''' <remarks>None</remarks>
    Public Overrides Sub UpdateViewControls()
        Dim readAllEnabled As Boolean

        Dim line1DeviceIdSet As Boolean

        ' The flag stops re-entry and also makes View_Closing cancel a close. It stays set for
        ' the whole download, because DownloadReportViaThread blocks on a modal dialog.
        If Not _updateInProcess Then
            _updateInProcess = True
            Try
                With _view
                    'Test to see if we are connected before trying to download data to avoid a timeout error
                    readAllEnabled = (App.ServiceManager.IsValidComms())
                    line1DeviceIdSet = True

                    'If the report is copper-only and the device is in fiber mode, then
                    'the setting will not be defined and no data needs to be read
                    Dim settingId As String = App.Dac.SettingKeys(_readAllKey).ObjectId
                    ' The read key's setting is looked up in the active definite CC data. The
                    ' download runs only when CCIsIncludedInCCField reports that setting's
                    ' CCField as included; otherwise the buttons are disabled and the list is
                    ' cleared.
                    Dim ccField As String = App.Dac.ScreenObjects(settingId, App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Definite)).CCField
                    line1DeviceIdSet = App.CustomAppRules.CCIsIncludedInCCField(ccField, App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Definite), "")

                    If readAllEnabled AndAlso (line1DeviceIdSet) Then
                        DownloadReportViaThread()
                    Else
                        'Disable the option button
                        .uiOptions.Enabled = False


                        'Disable the refresh button
                        .uiRefresh.Enabled = False

                        'Disable the clear events button
                        .uiClear.Enabled = False

                        'Disable the clear options button
                        .uiClearOptions.Enabled = False

                        'Clear the report
                        _view.uiSoeList.Clear()
                    End If
                    _view.uiSortingState.Text = String.Format(MLString.ml_string(4384, "Sorting: {0}"), If(_allowSorting, MLString.ml_string(36, "Enabled"), MLString.ml_string(35, "Disabled")))
                End With
            Catch ex As Exception
                Log.Error(ex)
            End Try
            ' This is reset after the Catch, so a logged exception still releases the guard.
            _updateInProcess = False
        End If
    End Sub

    Friend Sub DownloadReportViaThread(Optional ByVal type As ReportReadType = ReportReadType.AllEvents)
        Dim takeSetting As Boolean

        ' This is set before anything else, so View_Closing refuses to close the view until
        ' this method returns.
        _WaitingForDownload = True

        ' The previous pause state is saved and restored rather than set to False. A caller
        ' that had already paused the real-time service therefore keeps it paused.
        takeSetting = App.ServiceManager.PauseRealTimeService
        App.ServiceManager.PauseRealTimeService = True

        Dim waitForm As WaitView = Nothing
        Try
            waitForm = New WaitView
            Dim key As String = ""
            key = _readAllKey
            ' PreDownload Check to determine what could go wrong.
            If App.IsConnected AndAlso Not PreDownloadCheck(key) Then Exit Try
            Dim args As DownloadArgs = New DownloadArgs(key, _downLoadMsg, "*EMPTY*", type)
            ' StartDownloadProcess receives args as its state. ShowDialog blocks until the
            ' dialog closes, so this method returns only after the read has ended.
            waitForm.Initialize("*EMPTY*", _downLoadMsg, "*EMPTY*", False, 100, 1, False, AddressOf StartDownloadProcess, args, False)
            waitForm.ShowDialog(_view)
        Catch ex As Exception
            Log.Error(ex)
        Finally
            If waitForm IsNot Nothing Then waitForm.Dispose()
        End Try
        App.ServiceManager.PauseRealTimeService = takeSetting
        _WaitingForDownload = False
    End Sub

    Protected Overridable Function PreDownloadCheck(ByVal reportKey As String) As Boolean
        Return True
    End Function

    Protected Overridable Function RefreshOnConnectionCreated(ByVal viewNameSuffix As String) As Boolean
        Return True
    End Function

    Private Sub StartDownloadProcess(ByVal closeFormDelegate As WaitView.CloseFormDelegate, ByVal statusView As IStatusView, ByVal state As Object)
        Try
            DownloadThread(statusView, state)
        Catch ex As Exception
            Log.Error(ex)
        Finally
            ' This is invoked in Finally so the modal wait dialog is closed even when the
            ' download throws. Without it, DownloadReportViaThread would stay blocked in
            ' ShowDialog.
            closeFormDelegate.Invoke()
        End Try
    End Sub

#End Region

#Region "Protected Methods"

    Protected Sub New()
    End Sub

    ''' <summary>
    ''' Inheriting form must call this function before trying to do anything else in derived class
    ''' </summary>
    ''' <param name="viewNameSuffix">The suffix of the view's name.</param>
    Protected MustOverride Sub InitReportSettings(ByVal viewNameSuffix As String)

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' Assigning the WithEvents field connects FileBytesReceived_Handler to this manager's
        ' events.
        _fileTransferManager = app.ServiceManager.FileTransferManager
        ' _view must be set before InitListView and InitReportSettings, because both use it.
        _view = CType(View, ReportView)
        'Add the state information ot the list
        InitListView()

        _view.uiSoeList.Enabled = True
        ' InitReportSettings runs after InitListView so that the multi-select choice passed to
        ' SetReportSettings replaces the default set there. It runs before the base Initialize
        ' so the report's keys and options already exist by then.
        InitReportSettings(viewNameSuffix)
        MyBase.Initialize(app, viewNameSuffix, viewText)

        ' -1 means no column has been sorted by a header click, so the first click on any
        ' column sorts it ascending.
        _sortedColumnNo = -1
        _sortedOrder = SortOrder.None

    End Sub

    Protected Overrides Sub FormatControlFont(ByVal ctl As System.Windows.Forms.Control)
        If TypeOf (ctl) Is BaslerButton OrElse TypeOf (ctl) Is DevExpress.XtraEditors.DropDownButton Then
            BaslerUserControlTypes.Utils.SetFont(ctl, FormUtils.GetNormalFont)
        Else
            MyBase.FormatControlFont(ctl)
        End If
    End Sub

    Protected Overrides Function GetControlState(ByVal ctl As System.Windows.Forms.Control) As ControlStateEnum
        Dim interimResult As ControlStateEnum

        If ctl.Name = _view.uiClear.Name Then
            ' The plain clear button uses the base state only when the report can reset all
            ' events but not single events. With single-event reset, uiClearOptions takes its
            ' place, matching the visibility chosen in SetReportSettings.
            If Not _canResetSingleEvents AndAlso _canResetEvents Then
                Return MyBase.GetControlState(ctl)
            Else
                Return ControlStateEnum.Hidden
            End If

        ElseIf ctl.Name = _view.uiClearOptions.Name Then

            If _canResetSingleEvents Then
                Return MyBase.GetControlState(ctl)
            Else
                Return ControlStateEnum.Hidden
            End If

        ElseIf ctl.Name = _view.uiNoDataLabel.Name Then
            ' The no-data label shows only while the list has no items; offline it is always
            ' disabled.
            If _view.uiSoeList.Items.Count = 0 Then
                interimResult = ControlStateEnum.Visible
            Else
                interimResult = ControlStateEnum.Hidden
            End If
            Return interimResult
        Else
            Return MyBase.GetControlState(ctl)
        End If

    End Function

    Protected Overrides Function GetOfflineControlState(ByVal ctl As System.Windows.Forms.Control) As ControlStateEnum

        If ctl.Name = _view.uiClear.Name Then
            If Not _canResetSingleEvents AndAlso _canResetEvents Then
                Return MyBase.GetOfflineControlState(ctl)
            Else
                Return ControlStateEnum.Hidden
            End If

        ElseIf ctl.Name = _view.uiClearOptions.Name Then

            If _canResetSingleEvents Then
                Return MyBase.GetOfflineControlState(ctl)
            Else
                Return ControlStateEnum.Hidden
            End If

        ElseIf ctl.Name = _view.uiNoDataLabel.Name Then
            Return ControlStateEnum.Disable
        Else
            Return MyBase.GetOfflineControlState(ctl)
        End If

    End Function

    ''' <summary>
    ''' This method is used to update the contents of a text box to the contents of the specified buffer.
    ''' </summary>
    ''' <remarks>None</remarks>
    Public Overridable Sub UpdateDisplay(ByVal asciiData As String)
        If View.InvokeRequired Then
            View.Invoke(New UpdateDisplayDelegate(AddressOf UpdateDisplay), asciiData)
        Else
            ' Empty data clears the columns as well as the items, so the next non-empty
            ' download builds its header again.
            If asciiData = String.Empty Then
                _view.uiSoeList.Columns.Clear()
                _view.uiSoeList.Items.Clear()
            Else
                UpdateListViewDisplay(_view.uiSoeList, asciiData, _rowDelimiter, _columnDelimiter, _columnFilter, _deviceIDColumnID)
                If _allowSorting Then
                    ' Comparers are rebuilt after each fill because their sort types are
                    ' detected from the current items. The default date column is then sorted
                    ' ascending.
                    InitColumnSorters()
                    SortListViewByDate()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' This method will ask the user for an access level that will allow them to clear the events that are shown.
    ''' If they pass the check then a ClearEvents request will be sent to the device so that the events on the device
    ''' are sure to be cleared.  Upon completion of the clear events operation the report will be automatically updated
    ''' with a new download of events event if the clear operation failed to run
    ''' </summary>
    ''' <remarks>None</remarks>
    Private Sub ClearAllEvents()
        ' This writes the value "1" to the reset key, with a timeout of 10000. Columns are
        ' cleared on success so the next download rebuilds its header. A download follows only
        ' when _downloadAfterClear is set.
        Dim req As New RequestParameters(String.Format(MLString.ml_string(563, "Reset {0}"), _reportName), New SendDataEventArgs.DeviceData("1", _resetKey, App.GetSettingDataType(_resetKey)), 10000, True)
        ClearEvents(req, True, _downloadAfterClear)

    End Sub

    ''' <summary>
    ''' This method will ask the user for an access level that will allow them to clear the events that are shown.
    ''' If they pass the check then a ClearEvents request will be sent to the device so that the events on the device
    ''' are sure to be cleared.  Upon completion of the clear events operation the report will be automatically updated
    ''' with a new download of events event if the clear operation failed to run
    ''' </summary>
    ''' <remarks>None</remarks>
    Private Sub ClearEvents(ByVal statusReq As RequestParameters, ByVal clearColumns As Boolean, ByVal downloadAfterClear As Boolean)
        ' The access prompt always uses the write access of _resetKey, even when statusReq
        ' carries the individual-event key. A refused prompt shows the failure message. The
        ' follow-up download still runs when downloadAfterClear is True, whatever the outcome
        ' of the prompt or the edit key.
        With _view
            Try
                'Always request access before doing an edit key
                If App.Security.PromptUntilRequiredAccess(App.GetSettingWriteAccess(_resetKey), "*EMPTY*", _view, False, Nothing, Nothing) Then
                    ' Added this to try to fix what appears to be a timing issue where we try to clear soe when the security dialog is shown
                    Dim requestParams As RequestEventArgs
                    requestParams = App.ServiceManager.GetNewRequestArgs(statusReq, True)
                    Dim saveArgs As New BaseBEProtocol.RequestSaveArgs(False, False, False, False)
                    ' A protocol that is not a BaseBEProtocol throws here; the exception is
                    ' logged and no download follows. Columns are cleared only when
                    ' RequestEditKey returns True.
                    If CType(App.ServiceManager.Protocol, BaseBEProtocol).RequestEditKey(requestParams, saveArgs, False, True, Nothing) Then
                        If clearColumns Then
                            .uiSoeList.Columns.Clear()
                        End If
                    End If
                Else
                    MessageBox.Show(_view, String.Format(MLString.ml_string(564, "Failed to clear {0}"), _reportName), MLString.ml_string(565, "Clear Failed"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                If downloadAfterClear Then
                    DownloadReportViaThread()
                End If

            Catch ex As Exception
                Log.Error(ex)
            End Try
        End With
    End Sub

#End Region

#Region "Private Methods"

#Region "Control Handlers"

    ''' <summary>
    ''' This method is called by the ReportView when the user clicks the Print button on the ReportMenuPanel.
    ''' </summary>
    ''' <remarks>None</remarks>
    Private Sub Print_click() Handles _view.Print_Click

        Dim rpt As Report

        Using printPreview As New PrintPreview
            rpt = CreateReport()
            rpt.RefreshReport(True, True, True, False, False)  'prevents printing duplicate header line 

            printPreview.ShowPreview(rpt.PrintingSystem)
        End Using
    End Sub

    Private Sub SaveToFile_Click() Handles _view.SaveToFile_Click
        Dim rpt As Report
        ' The remembered export format is keyed per view as "Name::Suffix", so views with the
        ' same name but different suffixes keep separate formats.
        Dim viewInfoString As String = String.Join("::", New String() {View.Name, View.ViewNameSuffix})
        Dim reportType As Report.ExportFileTypes = _defaultExportFileFormat
        'check if view alread has a default export format
        If UserSettings.Get.Core.DefaultReportExportFormats.ContainsKey(viewInfoString) Then
            reportType = CType(UserSettings.Get.Core.DefaultReportExportFormats(viewInfoString), Report.ExportFileTypes)
        End If

        rpt = CreateReport()
        rpt.ExportFileAsType = reportType
        rpt.ExportToFile(App.GetMRUPath(DeviceMRUList.KeyTypes.Report), String.Empty, True)
        'check if view alread has a default export format
        If UserSettings.Get.Core.DefaultReportExportFormats.ContainsKey(viewInfoString) Then
            ' The stored format is rpt.ExportFileAsType as read after ExportToFile returns. It
            ' becomes this view's default for the next save.
            UserSettings.Get.Core.DefaultReportExportFormats(viewInfoString) = rpt.ExportFileAsType
        Else
            UserSettings.Get.Core.DefaultReportExportFormats.Add(viewInfoString, rpt.ExportFileAsType)
        End If

    End Sub
    ''' <summary>
    ''' This method is called when the user clicks on one of the columns in the ListView.  Each
    ''' instance of this class will execute the same code which is to sort the items in the list
    ''' based on the data in that column for each ListViewItem.
    ''' </summary>
    ''' <param name="sender">The ColumnHeader that was selected by the user.</param>
    ''' <param name="e">Information about the selected column.</param>
    ''' <remarks>None</remarks>
    Private Sub SoeList_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles _view.SoeList_ColumnClick

        ' Each click first re-applies the ascending sort on the default date column, then
        ' sorts the clicked column. SortListViewByDate does not change _sortedOrder, so
        ' repeated clicks still alternate. Clicks are ignored while sorting is disabled.
        If _allowSorting Then
            SortListViewByDate()
            SortListView(e.Column)
        End If
    End Sub

    Private Sub CopyToClipboardButton_Click() Handles _view.CopySelection_Click
        CopyToClipBoard(_view.uiSoeList.SelectedItems)
    End Sub

    Private Sub CopyAllToClipboardButton_Click() Handles _view.CopyAll_Click
        CopyToClipBoard(_view.uiSoeList.Items)
    End Sub

    Private Sub RefreshClick() Handles _view.RefreshButton_Click
        DownloadReportViaThread()
    End Sub

    Private Sub ClearEvents_Click() Handles _view.ClearEvents_Click
        ClearAllEvents()
    End Sub
    Private Sub ClearAll_Click() Handles _view.ClearAll_Click
        ClearAllEvents()
    End Sub

    Private Sub ClearSelected_Click() Handles _view.ClearSelected_Click

        'we are expecting a list of individual events reset pairs, ids could be empty, just let them go to the send edit key part which will fail gracefully 
        ' and display a message to the user. if empty
        'and a len 0 array for key data, which may not be possible but the send edit key command should handle it as above
        ' 
        Dim idList As New ArrayList
        For Each selectedEvent As ListViewItem In _view.uiSoeList.SelectedItems
            ' The event ID is read from column _idColumnNo, which SetReportSettings always
            ' sets to 0. Rows whose ID text is not numeric are skipped. CInt rounds a
            ' fractional value to the nearest integer, and to the even one on a tie.
            If IsNumeric(selectedEvent.SubItems(_idColumnNo).Text) Then
                idList.Add(CInt(selectedEvent.SubItems(_idColumnNo).Text))
            End If
        Next
        ' An empty selection still reaches ClearSelectedEvents and is sent as an empty
        ' request.
        ClearSelectedEvents(idList)
    End Sub

    Private Sub ToggleSorting_Click() Handles _view.ToggleSorting_Click
        _allowSorting = Not _allowSorting
        _view.uiSortingState.Text = String.Format(MLString.ml_string(4384, "Sorting: {0}"), If(_allowSorting, MLString.ml_string(36, "Enabled"), MLString.ml_string(35, "Disabled")))

        ' This re-reads the report so the list is rebuilt, and date-sorted when sorting is now
        ' on.
        RefreshClick()
    End Sub


    ''' <summary>
    ''' This method is called just before the view is closed. We use it to determine if the list is in the process of 
    ''' being created.  If so, we cancel the close operation so that the internal list doesn't get forcibly destroyed
    ''' and cause a crash.
    ''' </summary>
    ''' <param name="e">Gets the state of the window closing event.</param>
    ''' <remarks>None</remarks>
    Private Sub View_Closing(ByVal e As CancelEventArgs) Handles _view.View_Closing
        'Don't let the user close the window if we are running a FinalStage operation
        If _updateInProcess OrElse _downloadInProcess Or _WaitingForDownload Then
            'Don't let the user close the window until the thread is finished running
            e.Cancel = True
        End If
    End Sub
#End Region

    ''' <summary>
    ''' This function will create a new instance of a report to be used for printing.
    ''' </summary>
    ''' <returns>A Report class instance.</returns>
    ''' <remarks>None</remarks>
    Private Function CreateReport() As Report
        Dim lvLink As ListViewLink
        Dim newReport As Report

        ' The report title is the device name followed by the view's text.
        newReport = New Report(App, String.Format("{0} {1}", App.ProgramData.DeviceName, Me.View.Text))

        lvLink = New ListViewLink
        lvLink.ListView = _view.uiSoeList
        newReport.Initialize(lvLink, False)

        Return newReport
    End Function

    Protected Sub SetReportSettings(ByVal reportName As String, ByVal readAllKey As String, ByVal canResetEvents As Boolean, ByVal resetKey As String,
                            Optional ByVal allowSorting As Boolean = True, Optional ByVal allowMultipleSelection As Boolean = True, Optional ByVal canResetSingleEvents As Boolean = False, _
                            Optional ByVal resetIndividualEventKey As String = "", Optional ByVal preReadEditKey As String = "", Optional ByVal preReadEditValue As String = "", _
                            Optional ByVal preReadEditWait As Integer = 0, Optional ByVal columnFilter() As Integer = Nothing, Optional ByVal accessCheckRequired As Boolean = False, _
                            Optional ByVal requiredAccess As ISecurity.AccessLevels = ISecurity.AccessLevels.LevelOne, Optional defaultDateColumn As Integer = 0, _
                            Optional downloadAfterClear As Boolean = True, _
                            Optional defaultExportFileFormat As Report.ExportFileTypes = CType(4, Report.ExportFileTypes), _
                            Optional deviceIDColumnID As Integer = -1)
        _canResetEvents = canResetEvents
        _canResetSingleEvents = canResetSingleEvents
        _readAllKey = readAllKey
        _resetKey = resetKey
        ' The parameter defaults to True, so sorting is on unless a report passes False.
        _allowSorting = allowSorting

        'Make the list control multi-select if allowed
        _view.uiSoeList.MultiSelect = allowMultipleSelection

        ' These are fixed for every report by this call. A derived class that needs other
        ' delimiters must set the Protected Friend fields after calling it.
        _rowDelimiter = vbCrLf
        _columnDelimiter = ","

        ' Set the reportName.
        _reportName = reportName

        ' Set the download messages.
        _downLoadMsg = String.Format(MLString.ml_string(561, "Reading {0}..."), _reportName)
        _downLoadSuccessMsg = String.Format("{0} {1}", _reportName, DOWNLOAD_SUCCESSFUL_STRING)
        _downLoadFailMsg = String.Format("{0} {1}", _reportName, DOWNLOAD_FAILED_STRING)

        ' Show the clear button only if the events can be reset
        _view.uiClear.Visible = canResetEvents
        _resetIndvidualEventKey = resetIndividualEventKey
        ' Selected-event IDs are always read from the first column.
        _idColumnNo = 0

        _preReadEditKey = preReadEditKey
        _preReadEditValue = preReadEditValue
        _preReadEditWait = preReadEditWait

        _columnFilter = columnFilter
        _accessCheckRequired = accessCheckRequired
        _requiredAccess = requiredAccess

        _defaultDateColumn = defaultDateColumn
        _downloadAfterClear = downloadAfterClear
        ' When the caller leaves this out, the parameter default replaces the field's initial
        ' CSV_All.
        _defaultExportFileFormat = defaultExportFileFormat
        _deviceIDColumnID = deviceIDColumnID

        ' With single-event reset, the clear-options button replaces the plain clear button;
        ' otherwise it is hidden. At most one of the two shows, and uiClear only when
        ' canResetEvents is True.
        If canResetSingleEvents Then
            _view.uiClear.Visible = False
        Else
            _view.uiClearOptions.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' This method will complete the download operation in a separate thread.
    ''' </summary>
    ''' <param name="statusView">Gets the WaitView used to provide status to the user.</param>
    ''' <param name="state">The DownloadArgs describing the report to read.</param>
    ''' <remarks>None</remarks>
    Private Sub DownloadThread(ByVal statusView As IStatusView, ByVal state As Object)
        ' This is set for the whole read so that View_Closing cancels closes meanwhile.
        _downloadInProcess = True
        Try
            Dim args As DownloadArgs = CType(state, DownloadArgs)

            ' Holding TransactionInProgressLock keeps other work guarded by the same lock from
            ' running during the read. The buttons are disabled for that time.
            SyncLock App.TransactionInProgressLock
                SetButtonEnabledState(False)
                DownloadReportFromDevice(args.Key, args.Description, statusView)
                SetButtonEnabledState(True)
            End SyncLock
        Catch ex As Exception
            Log.Error(ex)
        End Try
        _downloadInProcess = False
    End Sub

    Private Delegate Sub SetButtonEnabledStateDelegate(ByVal enabled As Boolean)

    Private Sub SetButtonEnabledState(ByVal enabled As Boolean)
        If _view.InvokeRequired Then
            ' This is called from the download worker, so the change is made on the UI thread.
            _view.Invoke(New SetButtonEnabledStateDelegate(AddressOf SetButtonEnabledState), enabled)
        Else
            _view.uiOptions.Enabled = enabled
            _view.uiRefresh.Enabled = enabled
            _view.uiClear.Enabled = enabled
            _view.uiClearOptions.Enabled = enabled
        End If
    End Sub

    ''' <summary>
    ''' Downloads and formats the data from the file on the device to be displayed.
    ''' </summary>
    ''' <remarks>
    ''' This method will check to see if the data downloaded successfully.  If it was, the contents of the file will
    ''' be read into a StringBuilder and later the function UpdateData will display the contents in the view.  This method (and
    ''' all others working in ASCII data) is designed to be ASCII-based as much as possible. The actual parsing for each specific report
    ''' must be done in other places.
    ''' </remarks>
    Private Sub DownloadReportFromDevice(ByVal key As String, ByVal description As String, Optional ByVal statusView As IStatusView = Nothing)
        Try
            Dim transferManager As FileTransferManager = _fileTransferManager
            ' The access check asks for the configured level. When it fails, the login error is shown
            ' unless the user cancelled, and the method returns before the buffer is created,
            ' so the list keeps its contents.
            If _accessCheckRequired Then
                Dim args = New RequestEventArgs(Nothing, True, "*EMPTY*")
                If App.ServiceManager.Protocol.RequiredAccessCheck(_requiredAccess, View, args) = False Then
                    If Not args.Cancelled Then
                        ShowLoginErrorMessage()
                    End If
                    Return
                End If
            End If
            If _preReadEditKey <> "" Then
                ' A failed pre-read edit shows the download error, but the read still goes
                ' ahead.
                If Not App.SaveAndSendDataToDevice(_preReadEditValue, _preReadEditKey, View, MLString.ml_string(580, "Pre Data Reading Edit Key"), False, False, False, True, False, False) Then
                    ShowDownloadErrorMessage()
                End If
            End If
            If _preReadEditWait > 0 Then
                ' Thread.Sleep takes milliseconds. The pause applies whenever a wait is set,
                ' with or without a pre-read key.
                Thread.Sleep(_preReadEditWait)
            End If
            ' The buffer exists only during the read. FileBytesReceived_Handler appends to it
            ' and drops bytes that arrive while it is Nothing.
            _asciiBuffer = New StringBuilder
            transferManager.ReadReportFile(key, description, _downLoadSuccessMsg, _downLoadFailMsg, statusView, 10000, False)

        Catch ex As Exception
            Log.Error(ex)
        Finally
            If _asciiBuffer IsNot Nothing Then
                ' This runs even when the read failed or threw, so whatever text was received
                ' is shown. An empty buffer clears the list and its columns.
                UpdateDisplay(_asciiBuffer.ToString)
            End If
            ' Bytes arriving after this point are ignored.
            _asciiBuffer = Nothing
        End Try
    End Sub

    Private Sub ShowLoginErrorMessage()
        If _view.InvokeRequired Then
            ' This may be called from the download worker, so the message box is shown on the
            ' UI thread, owned by the view.
            _view.Invoke(New MethodInvoker(AddressOf ShowLoginErrorMessage))
        Else
            MessageBox.Show(_view, LOGIN_FAILED_STRING, LOGIN_FAILED_STRING, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub ShowDownloadErrorMessage()
        If _view.InvokeRequired Then
            _view.Invoke(New MethodInvoker(AddressOf ShowDownloadErrorMessage))
        Else
            MessageBox.Show(_view, DOWNLOAD_FAILED_STRING, DOWNLOAD_FAILED_STRING, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Protected Friend Sub InitColumnSorters()
        Dim numColumns As Integer
        ' There is one comparer per column, keyed by column index and starting ascending. The
        ' sort type comes from the current items, so this must run after the list is filled.
        _columnSorters.Clear()
        numColumns = _view.uiSoeList.Columns.Count - 1

        For column As Integer = 0 To numColumns
            _columnSorters.Add(column, New ListViewItemComparer(column, SortOrder.Ascending, GetSortType(column)))
        Next
    End Sub

    Private Sub SortListView(ByVal columnIndex As Integer)
        'Check to see if the user has selected new column, then sort that column
        If _sortedColumnNo <> columnIndex Then
            _sortedColumnNo = columnIndex
            _sortedOrder = SortOrder.None
        End If


        'Figure out if we are sorting by ascending or descending
        Select Case _sortedOrder
            Case SortOrder.None, SortOrder.Descending
                SortListViewInSpecificDirection(columnIndex, SortOrder.Ascending)
                _sortedOrder = SortOrder.Ascending
            Case SortOrder.Ascending
                SortListViewInSpecificDirection(columnIndex, SortOrder.Descending)
                _sortedOrder = SortOrder.Descending
        End Select
    End Sub

    Private Delegate Sub SortListViewDelegate(ByVal columnIndex As Integer, ByVal order As SortOrder)

    Private Sub SortListViewInSpecificDirection(ByVal columnIndex As Integer, ByVal order As SortOrder)
        ' A column index with no comparer in _columnSorters, such as one beyond the column
        ' count, makes this throw. The exception is logged and no sort is applied.
        Try
            If _view.InvokeRequired Then
                _view.Invoke(New SortListViewDelegate(AddressOf SortListViewInSpecificDirection), columnIndex, order)
            Else
                Dim columnCompare As ListViewItemComparer

                _view.uiSoeList.BeginUpdate()
                _view.uiSoeList.ListViewItemSorter = Nothing

                'Choose the comparer for the current column
                columnCompare = CType(_columnSorters.Item(columnIndex), ListViewItemComparer)

                'Determine if we should be sorting by ascending or descending
                columnCompare.SetSortOrder(order)

                'Set the sorter to the one we just selected
                _view.uiSoeList.ListViewItemSorter = columnCompare

                'Apply the sort
                _view.uiSoeList.Sort()

                _view.uiSoeList.EndUpdate()
            End If
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' There are some columns I want to always be sorted by date
    ''' </summary>
    Protected Friend Sub SortListViewByDate()
        'Use the date comparer for the selected column.
        SortListViewInSpecificDirection(_defaultDateColumn, SortOrder.Ascending)
    End Sub

    Private Delegate Function GetSortTypeDelegate(ByVal columnIndex As Integer) As ListViewItemComparer.SortType

    Private Function GetSortType(ByVal columnIndex As Integer) As ListViewItemComparer.SortType
        Dim result As ListViewItemComparer.SortType

        If _view.InvokeRequired Then
            result = CType(_view.Invoke(New GetSortTypeDelegate(AddressOf GetSortType), columnIndex), ListViewItemComparer.SortType)
        Else
            ' The first item decides which test is tried. The result is Date when every value
            ' passes IsDate, Number when every value passes IsNumeric, and String otherwise.
            ' With no items, the default value of SortType is returned.
            If _view.uiSoeList.Items.Count > 0 Then
                Dim drv As ListViewItem = _view.uiSoeList.Items(0)

                If IsDate(drv.SubItems(columnIndex).Text) Then
                    'Loop through all the items in the column to ensure that all of the values in the column can be sorted
                    'by date.  If they can we will return 2 and  the list view will sort by date, otherwise we will return 0
                    'which signifies the user wants a string based sort.
                    For Each item As ListViewItem In _view.uiSoeList.Items
                        If Not IsDate(item.SubItems(columnIndex).Text) Then
                            result = ListViewItemComparer.SortType.StringSort
                            Return result
                        End If
                    Next

                    result = ListViewItemComparer.SortType.DateSort
                ElseIf IsNumeric(drv.SubItems(columnIndex).Text) Then
                    For Each item As ListViewItem In _view.uiSoeList.Items
                        If Not IsNumeric(item.SubItems(columnIndex).Text) Then
                            result = ListViewItemComparer.SortType.StringSort
                            Return result
                        End If
                    Next

                    result = ListViewItemComparer.SortType.NumberSort
                Else
                    result = ListViewItemComparer.SortType.StringSort
                End If
            End If
        End If

        Return result
    End Function

    Private Sub InitListView()
        With _view.uiSoeList
            .BeginUpdate()

            ' Make the view a details view and don't allow editing of the labels.
            .View = System.Windows.Forms.View.Details
            .LabelEdit = False

            ' Allow the user to rearrange and select items.
            .AllowColumnReorder = True
            .CheckBoxes = False
            .FullRowSelect = True
            ' SetReportSettings runs afterwards and replaces this with the report's
            ' allowMultipleSelection.
            .MultiSelect = True
            .GridLines = False
            .HeaderStyle = ColumnHeaderStyle.Clickable

            .GridLines = True

            .EndUpdate()
        End With
    End Sub

    Private Function CreateTabDelimitedDataString(ByVal lvItems As System.Collections.IList, ByVal rowDelimiter As String) As String
        Dim headerString As New StringBuilder
        Dim rowString As StringBuilder
        Dim lvCol As ListViewColumn

        rowString = New StringBuilder
        ' Columns are taken in the order held by _listViewSettings, and each value is read
        ' through oldOrder. _listViewSettings must therefore be loaded first, as
        ' CopyToClipBoard does.
        For nCol As Integer = 0 To _listViewSettings.listViewCols.Count - 1
            lvCol = CType(_listViewSettings.listViewCols(nCol), ListViewColumn)
            ' Every field, including the last, is followed by a tab. Headers Date and Event
            ' give "Date<tab>Event<tab>" followed by the row delimiter.
            rowString.Append(lvCol.header & vbTab)
        Next

        headerString.Append(rowString.ToString & rowDelimiter)
        rowString = Nothing

        For Each item As ListViewItem In lvItems
            Dim subItem As String
            Dim tempString As String
            Dim sb As New StringBuilder

            For nCol As Integer = 0 To _listViewSettings.listViewCols.Count - 1
                lvCol = CType(_listViewSettings.listViewCols(nCol), ListViewColumn)
                subItem = item.SubItems(lvCol.oldOrder).Text
                sb.Append(subItem & vbTab)
            Next

            tempString = sb.ToString & rowDelimiter
            headerString.Append(tempString)
        Next

        Return headerString.ToString
    End Function


#End Region

#Region "Hash Signature"

    Private Delegate Sub UpdateDisplayDelegate(ByVal asciiData As String)

    Private Delegate Sub UpdateListViewDisplayDelegate(ByVal listControl As BaslerListView, ByVal data As String, _
            ByVal rowDelimiter As String, ByVal columnDelimiter As String, ByVal columnFilter As Integer(), ByVal deviceIDColumn As Integer)

    Private Sub ClearSelectedEvents(ids As ArrayList)
        Dim Keys As ArrayList

        Dim args As RequestParameters
        Dim eventIds As ArrayList
        Dim lengths As ArrayList
        Try

            'We are expecting a list of individual events reset pairs, if no events are present ids could be empty, just let them go to the send edit key part which will fail gracefully 
            ' and display a message to the user. If empty there may be a problem though; currently at least BOC has multiple lists of the same event and only one
            'of then gets selected by this function. so reset clears one copy of each selected event type. Probably not what the user would expect.
            'Also, validation should disable this button or check the length of the list sent to this function.
            Keys = New ArrayList
            eventIds = New ArrayList
            lengths = New ArrayList
            Dim IdsToReset As New ArrayList
            ' Duplicate IDs are removed, keeping the first occurrence.
            For Each selectedId As Integer In ids
                If Not IdsToReset.Contains(selectedId) Then
                    IdsToReset.Add(selectedId)
                End If
            Next
            'Now repeat the same key for each id so it matches the order of ids
            Keys = ArrayList.Repeat(_resetIndvidualEventKey, IdsToReset.Count)
            'Next we will pair up event ids with the keys to reset.
            'However we should first sort that list so the order they are reset will be the same as the order they appear on screen. It could work either way, but will seem less strange this way since most are reset by date
            'And do it in reverse order so that if it resets by row order it still looks like it's going in the same order as it was displayed.
            IdsToReset.Sort()
            ' IDs are sorted ascending and then added last to first, so they go out in
            ' descending order. Selected IDs 5, 2, 5, 9 become 9, 5, 2, with three copies of
            ' the reset key.
            For i As Integer = IdsToReset.Count - 1 To 0 Step -1
                eventIds.Add(IdsToReset(i))
            Next
            For Each key As String In Keys
                ' There is one data type per key. All keys are the same, so every entry
                ' carries the individual-event key's type.
                lengths.Add(App.GetSettingDataType(key))
            Next

            args = New RequestParameters(String.Format(MLString.ml_string(563, "Reset {0}"), _reportName), Keys, eventIds, lengths, 10000, True)

            ' Columns are kept, and a download always follows regardless of
            ' _downloadAfterClear.
            ClearEvents(args, False, True)
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    Private Sub AppConnectionCreated_Handler() Handles MyBase.AppConnectionCreated

        ' Derived reports can return False to skip the automatic read when a connection opens;
        ' the base returns True.
        If RefreshOnConnectionCreated(_view.ViewNameSuffix) Then
            DownloadReportViaThread()
        End If
    End Sub

    Private Sub AppConnectionDestroyed_Handler() Handles MyBase.AppConnectionDestroyed
        'We are disconnected, so disable the controls on the view
        If _view.InvokeRequired Then
            _view.Invoke(New MethodInvoker(AddressOf AppConnectionDestroyed_Handler))
        Else
            'Disable the option button
            _view.uiOptions.Enabled = False

            'Disable the refresh button
            _view.uiRefresh.Enabled = False

            'Disable the clear events button
            _view.uiClear.Enabled = False

            'Disable the clear options button
            _view.uiClearOptions.Enabled = False

            'Clear the report
            _view.uiSoeList.Clear()
        End If
    End Sub

    Private Sub CopyToClipBoard(ByVal listViewItems As IList)
        ' Settings are reloaded on every copy so the current column layout is used. An empty
        ' selection copies the header line only, and any exception is logged.
        Try
            'Load the current report's ListView settings
            _listViewSettings = New ListViewSettings(_view.uiSoeList)

            'Create a string of the list view data
            Dim s As String = CreateTabDelimitedDataString(listViewItems, vbCrLf)
            'Create a dataobject instance and set the clipboard's contents equal to it
            Clipboard.SetDataObject(s)
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

#End Region

#Region "Internal variables"
    Private _listViewSettings As ListViewSettings
#End Region

    Private Sub FileBytesReceived_Handler(buffer As Byte()) Handles _fileTransferManager.FileBytesReceived
        ' Bytes are converted to ASCII text and kept only while a read has a buffer open.
        If _asciiBuffer IsNot Nothing Then
            _asciiBuffer.Append(BinaryUtils.ByteArrayToAscii(buffer))
        End If
    End Sub

End Class
