' Runs the data log screen for a meter: it downloads a summary report from the device, shows the
' summary text, and fills a list with one row per log record. Every download runs through a modal
' WaitView whose worker overload does the transfer. All view updates go through helpers that use
' Invoke when called off the UI thread. Buttons write device settings (reset counters, start or
' stop logging, select a record), mostly behind an access prompt, and then download the summary
' again. A selected record can be saved as a COMTRADE .cfg and .dat pair or as an ASCII .log, or
' printed, depending on _downloadOption. Derived classes supply every device setting and report
' key through the MustOverride properties.
Imports System.Text
Imports System.IO
Imports System.Threading
Imports System.Text.RegularExpressions
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.MainLibrary
Imports Basler.DeviceLibrary
Imports Basler.Utilities
Imports Basler.Utilities.ArrayTools
Imports Basler.Utilities.FileUtils
''' <summary>
''' Builds every request from the twelve abstract keys, so a derived class only has to map each role
''' to its device's setting or report name.
''' </summary>
Public MustInherit Class BaseMeterDataLogController
    Inherits BaseMeterController

#Region " Attributes "

    ''' <summary>
    ''' Typed reference to the view, used by all UI helpers. Initialize assigns it before anything
    ''' else in this class touches the view.
    ''' </summary>
    Private _view As MeterDataLogView
    Private _latestFaultID As Integer
    ''' <summary>
    ''' True makes PrintRecord open a preview window, and False sends the report straight to the
    ''' print dialog.
    ''' </summary>
    Private _printPreview As Boolean = True
    ''' <summary>
    ''' Set by the three CheckedChanged handlers. It decides which files uiDownload_Click asks for
    ''' and what the save worker reads. uiPrintRecord_Click swaps it to Print only for the length of
    ''' one call.
    ''' </summary>
    Private _downloadOption As DownloadType = DownloadType.BinaryComtrade
    ''' <summary>
    ''' Set by HandleRecordsData to the number of lines after the header split, including the
    ''' skipped column line. So a header plus three records gives 4, while only three rows appear.
    ''' uiDownload_Click refuses to run when this is 0.
    ''' </summary>
    Private _numRecordsAvailable As Integer = 0
    ''' <summary>
    ''' Shown by the trigger and stop handlers when the enable setting reads as 0.
    ''' </summary>
    Private _datalog_disabled_msg As String = ml_string(4312, "Data Logging is disabled.  Configure Data Logging in Settings Explorer/Report Configuration.")

    ''' <summary>
    ''' An empty line (two CRLF pairs) separates the summary from the record table. CR and LF are
    ''' not regex metacharacters, so Regex.Split matches the pair literally.
    ''' </summary>
    Public Const DATALOG_RECORDS_HEADER As String = ControlChars.CrLf + ControlChars.CrLf
    Public Const PROMPT_CAPTION As String = "Data Log"

    ''' <summary>
    ''' One row of the record list, parsed from a single line of the record table in the summary
    ''' report.
    ''' </summary>
    Public Structure DataLogRecord
        Public Log As String
        Public Points As String
        Public [Date] As String
        Public Time As String
        Public RecordType As String

        Public Sub New(ByVal record As String)
            Dim delims(0) As String
            delims(0) = "  "
            ' Splits on runs of two or more whitespace characters, so single spaces inside a field
            ' stay together. Trim also removes a trailing CR left by the LF-only line split.
            ' Example: "7   250   d1   t1   Trigger" yields Log "7", Points "250", Date "d1", Time
            ' "t1" and RecordType "Trigger".
            Dim strArray As String() = Regex.Split(record.Trim(), "\s{2,}")

            ' Fields beyond the fifth are ignored. A line with fewer than five fields still
            ' becomes a row, filled with "N/A", so a malformed line never throws here.
            If strArray.Length >= 5 Then
                Log = (strArray(0))
                Points = (strArray(1))
                [Date] = (strArray(2))
                Time = (strArray(3))
                RecordType = (strArray(4))
            Else
                Log = ("N/A")
                Points = ("N/A")
                [Date] = ("N/A")
                Time = ("N/A")
                RecordType = ("N/A")
            End If
        End Sub
    End Structure

    ''' <summary>
    ''' The first three values choose a file format for saving a record. CStr of the value is sent
    ''' to the device as the COMTRADE format, so BinaryComtrade sends "0" and AsciiComtrade sends
    ''' "1". Reordering the members changes what the device receives.
    ''' </summary>
    Public Enum DownloadType
        BinaryComtrade
        AsciiComtrade
        AsciiLog
        [Print] 'non-file option to be used if a record's ASCII contents will be printed.
    End Enum

#End Region

#Region " Constructor "

    Protected Sub New()
        MyBase.New()
    End Sub

#End Region

#Region " Properties "

    ''' <summary>
    ''' Read only by PrintRecord.
    ''' </summary>
    Friend Property PrintPreview() As Boolean
        Get
            Return _printPreview
        End Get
        Set(ByVal value As Boolean)
            _printPreview = value
        End Set
    End Property

    ''' <summary>
    ''' Each key names a device setting or report. It is passed to App.GetSettingDataType,
    ''' App.GetSettingWriteAccess, App.GetSettingValueByKey or the file transfer manager.
    ''' </summary>
    Protected MustOverride ReadOnly Property DataLogEnableKey As String
    Protected MustOverride ReadOnly Property DataLogReportIdKey As String
    Protected MustOverride ReadOnly Property DataLogResetLogsKey As String
    Protected MustOverride ReadOnly Property DataLogManualStartLoggingKey As String
    Protected MustOverride ReadOnly Property DataLogManualStopLoggingKey As String
    Protected MustOverride ReadOnly Property DataLogNewLogCounterKey As String
    Protected MustOverride ReadOnly Property DataLogRecordSummaryReportKey As String
    Protected MustOverride ReadOnly Property DataLogLogSummaryKey As String
    Protected MustOverride ReadOnly Property DataLogComtradeFormatKey As String
    Protected MustOverride ReadOnly Property DataLogComtradeConfigKey As String
    Protected MustOverride ReadOnly Property DataLogComtradeDataKey As String
    Protected MustOverride ReadOnly Property DataLogDetailedAsciiRecordKey As String

#End Region

#Region " Methods "

    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        ' DirectCast throws InvalidCastException if the base view is not a MeterDataLogView, so a
        ' derived controller must create that view type.
        _view = DirectCast(View, MeterDataLogView)
        MyBase.Initialize(app, viewNameSuffix, viewText)

        SetToMaxWidth(_view.uiDownLoad, _view.uiRefresh)
        SetToMaxWidth(_view.uiResetNew, _view.uiResetTotal)
        SetToMaxWidth(_view.uiTriggerRecord, _view.uiStopRecord)
        SetToMaxWidth(_view.uiPrintSummary, _view.uiPrintRecord)
        SetToMaxWidth(_view.uiTopGroup, _view.uiSummary, _view.uiRecords)

        Log.Verbose("View DataLog")
        ' The first download runs as soon as the screen is initialized and blocks in the modal
        ' wait dialog until the transfer ends.
        StartDownloadProcess()
    End Sub

    Private Sub AppConnectionCreated_Handler() Handles MyBase.AppConnectionCreated
        ' Reconnecting downloads the summary again so the list matches the newly connected device.
        StartDownloadProcess()
    End Sub

    Private Sub AppConnectionDestroyed_Handler() Handles MyBase.AppConnectionDestroyed
        ' On disconnect the summary text and record rows are cleared so stale data from the old
        ' connection is not shown.
        UpdateViewDataLogSummary(String.Empty)
        ClearRecordList()
    End Sub

    ''' <summary>
    ''' Starts the process of downloading report
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub StartDownloadProcess()
        Try
            Using waitview As New WaitView

                ' The key and caption travel through WaitView as an Object and are cast back in
                ' DownloadRecordsTask.
                Dim state As New DownloadArgs(DataLogRecordSummaryReportKey, ml_string(4313, "Downloading Data Log Report..."))

                With state
                    ' Captures whether the download button is enabled now, so the buttons go back
                    ' to that state after the dialog instead of always being enabled.
                    Dim enable As Boolean = _view.uiDownLoad.Enabled
                    UpdateViewButtons(False)

                    ' AddressOf resolves to the three-parameter overload below, because that is
                    ' the overload matching WaitView.CloseFormDelegate's caller signature.
                    waitview.Initialize("*EMPTY*", .Description, "*EMPTY*", _
                                        False, 100, 1, False, _
                                        AddressOf StartDownloadProcess, _
                                        state, False)
                    ' ShowDialog is modal, so this call returns only after the worker invokes
                    ' closeFormDelegate in its Finally block.
                    waitview.ShowDialog(_view)
                    _view.Refresh()
                    UpdateViewButtons(enable)
                End With
            End Using
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Worker overload run by WaitView. Any exception from the download is logged, and the Finally
    ''' block always closes the dialog so the modal ShowDialog in the caller can return.
    ''' </summary>
    Private Sub StartDownloadProcess(closeFormDelegate As WaitView.CloseFormDelegate, ByVal waitview As IStatusView, ByVal state As Object)

        Try
            DownloadRecordsTask(waitview, state)
        Catch ex As Exception
            Log.Error(ex)
        Finally
            ' Call CloseFormDelegate so the WaitView will close when the thread is finished.
            closeFormDelegate.Invoke()
        End Try
    End Sub

    ''' <summary>
    ''' Status texts handed to ReadReportFile for the success and failure outcome of a transfer.
    ''' </summary>
    Public Const REPORT_DOWNLOAD_SUCCESSFUL As String = "Report Download Successful!"
    Public Const REPORT_DOWNLOAD_FAILED As String = "Report Download Failed!"
    ''' <summary>
    ''' Immutable pair of report key and wait-dialog caption for one summary download.
    ''' </summary>
    Public Class DownloadArgs

#Region "Attributes"
        Private _key As String = String.Empty
        Private _description As String = String.Empty
#End Region

#Region "Properties"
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
#End Region

#Region "Constructor"
        Public Sub New(ByVal key As String, ByVal description As String)
            _key = key
            _description = description
        End Sub
#End Region

    End Class
    ''' <summary>
    ''' Target paths for one save. Unused paths stay empty: AsciiLog fills only LogFile1, and the
    ''' COMTRADE options fill CfgFile1 and DatFile1.
    ''' </summary>
    Friend Class OscDownloadArgs
#Region " Attributes "

        Private _cfgFile1 As String = String.Empty
        Private _datFile1 As String = String.Empty
        Private _logFile1 As String = String.Empty

#End Region

#Region " Properties "

        Friend ReadOnly Property CfgFile1 As String
            Get
                Return _cfgFile1
            End Get
        End Property

        Friend ReadOnly Property DatFile1 As String
            Get
                Return _datFile1
            End Get
        End Property

        Friend ReadOnly Property LogFile1 As String
            Get
                Return _logFile1
            End Get
        End Property

#End Region

#Region " Constructor "

        Friend Sub New(Optional ByVal logFile1 As String = "", Optional ByVal cfgFile1 As String = "", _
            Optional ByVal datFile1 As String = "")
            _logFile1 = logFile1
            _cfgFile1 = cfgFile1
            _datFile1 = datFile1
        End Sub

#End Region

    End Class

    ''' <summary>
    ''' Used both for the save dialog filters and to append the missing extension to a chosen file
    ''' name.
    ''' </summary>
    Public Const LOG_EXT As String = ".log"
    Private Const _LOG_FILE_FILTER As String = "Log Files (*.log)|*.log"
    Public Const COMTRADE_CONFIG_EXT As String = ".cfg"
    Public Const COMTRADE_DATA_EXT As String = ".dat"
    Private Const _COMTRADE_FILE_FILTER As String = "COMTRADE Files (*.cfg)|*.cfg"
    Private Const _SAVE_FILE_TITLE As String = "Save Downloaded File As..."
    Private Const _SAVE_FILES_TITLE As String = "Save Downloaded Files As..."
    ''' <summary>
    ''' Reads the summary report with a 10000 ms packet wait. Only a successful read reaches
    ''' HandleRecordsData. On failure the list and summary keep whatever they showed before.
    ''' </summary>
    Private Sub DownloadRecordsTask(ByVal statusView As IStatusView, ByVal state As Object)

        Dim args = DirectCast(state, DownloadArgs)

        Try
            If App.ServiceManager.FileTransferManager.ReadReportFile(args.Key, "", REPORT_DOWNLOAD_SUCCESSFUL, REPORT_DOWNLOAD_FAILED, statusView, 10000, True) Then
                'the statusview is OK to pass to HandleRecordsData since it is running its own thread
                HandleRecordsData(_view, App.ServiceManager.FileTransferManager.Buffer)
            End If

        Catch ex As Exception
            Log.Error(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Turns the downloaded report into view content. The text before the first blank line becomes
    ''' the summary box, and each record line after the column line becomes a list row.
    ''' </summary>
    Private Sub HandleRecordsData(ByVal view As MeterDataLogView, ByVal buffer() As Byte)
        Try

            Log.Verbose("Handling Data Log Records")
            'clear grids before adding items
            Dim fileString As String = BinaryUtils.ByteArrayToAscii(buffer)
            ' Example: "Hdr\r\nSum\r\n\r\nCols\nR1\nR2" splits into "Hdr\r\nSum" and
            ' "Cols\nR1\nR2".
            Dim mySplits As String() = Regex.Split(fileString, DATALOG_RECORDS_HEADER)
            ' The list is emptied before the shape check, so a report without a valid split leaves
            ' the list empty while the summary text is left unchanged.
            ClearRecordList()

            ' No blank line gives one part and more than one blank line gives three or more.
            ' Either way the report is rejected and _numRecordsAvailable is not touched.
            If Not mySplits.Length = 2 Then
                Log.Verbose("No Data log from device")
                Return
            End If

            UpdateViewDataLogSummary(mySplits(0)) '1st portion is header and Summary

            ' A remainder of one character or less counts as no records.
            If mySplits(1).Length > 1 Then
                'Records are separated by line feed characters
                Dim lines() As String = mySplits(1).Split(vbLf.ToCharArray(), StringSplitOptions.RemoveEmptyEntries)
                Dim i As Integer

                ' Index 0 is the column heading line, so rows start at index 1. A remainder
                ' holding only that line adds no rows.
                For i = 1 To lines.Length - 1 '1st line is skipped
                    AddRecordToList(lines(i).TrimStart(vbLf.ToCharArray()))
                Next

                ' Counts the heading line too, so a table with only headings gives 1. That passes
                ' the record check in uiDownload_Click, and the selection check then stops the
                ' download.
                _numRecordsAvailable = lines.Length

                view.uiRecords.AutoResizeColumns()
            Else
                _numRecordsAvailable = 0
            End If

        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

#Region " Cross-thread operations "

    ''' <summary>
    ''' Invoke is synchronous, so a call from the wait dialog's worker waits until the UI thread has
    ''' run the same method with the same value.
    ''' </summary>
    Private Sub UpdateViewButtons(ByVal EnableState As Boolean)
        If View.InvokeRequired Then
            'If Me.View has been disposed (business app disposes the controller), InvokeRequired still returns True.
            'No error is thrown, although the view is not being updated. This will crash the program when the window closes.
            View.Invoke(New UpdateViewBooleanValueDelegate(AddressOf UpdateViewButtons), EnableState)
        Else
            ' Enables or disables all eight action buttons together.
            _view.uiDownLoad.Enabled = EnableState
            _view.uiRefresh.Enabled = EnableState
            _view.uiResetNew.Enabled = EnableState
            _view.uiResetTotal.Enabled = EnableState
            _view.uiTriggerRecord.Enabled = EnableState
            _view.uiStopRecord.Enabled = EnableState
            _view.uiPrintSummary.Enabled = EnableState
            _view.uiPrintRecord.Enabled = EnableState
        End If
    End Sub

    ''' <summary>
    ''' Delegate types matching the helpers' signatures, so each helper can pass itself to Invoke.
    ''' </summary>
    Private Delegate Sub UpdateViewDelegate()
    Private Delegate Sub UpdateViewDataLogSummaryDelegate(ByVal value As String)
    Private Delegate Sub UpdateViewBooleanValueDelegate(ByVal value As Boolean)
    ''' <summary>
    ''' Sets the summary box text. An empty string clears it, as the disconnect handler does.
    ''' </summary>
    Private Sub UpdateViewDataLogSummary(ByVal value As String)
        If View.InvokeRequired Then
            View.Invoke(New UpdateViewDataLogSummaryDelegate(AddressOf UpdateViewDataLogSummary), value)
        Else
            _view.uiSummary.Text = value
        End If
    End Sub
    ''' <summary>
    ''' Empties the record list on the UI thread. HandleRecordsData calls it on every successful
    ''' download before any rows are added.
    ''' </summary>
    Private Sub ClearRecordList()
        If View.InvokeRequired Then
            _view.Invoke(New UpdateViewDelegate(AddressOf ClearRecordList))
        Else
            _view.uiRecords.Items.Clear()
        End If
    End Sub
    Private Delegate Sub AddRecordToListDelegate(ByVal value As String)
    ''' <summary>
    ''' Exceptions from parsing or from Invoke are logged and not rethrown, so one bad line does not
    ''' stop the rows after it.
    ''' </summary>
    Private Sub AddRecordToList(ByVal record As String)
        Try
            If View.InvokeRequired Then
                'If Me.View has been disposed (business app disposes the controller), InvokeRequired still returns True.
                'No error is thrown, although the view is NOT updated. This will crash the program when the window closes.
                View.Invoke(New AddRecordToListDelegate(AddressOf AddRecordToList), record)
            Else
                Dim rec As DataLogRecord = New DataLogRecord(record)
                Dim listViewItem As ListViewItem = New ListViewItem
                ' A new ListViewItem already has sub-item 0, so Log goes there. The other four
                ' fields are appended in column order: Points, Date, Time, RecordType.
                listViewItem.SubItems.Item(0).Text = rec.Log
                listViewItem.SubItems.AddRange(New String() {rec.Points, rec.Date, rec.Time, rec.RecordType})
                _view.uiRecords.Items.Add(listViewItem)
            End If

        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Uses the same modal wait-dialog pattern as StartDownloadProcess, but passes the target paths
    ''' as the state.
    ''' </summary>
    Private Sub StartSaveFilesProcess(ByVal state As OscDownloadArgs)
        Try
            Using waitview As New WaitView
                waitview.Initialize("*EMPTY*", ml_string(1228, "Initializing Download..."), "*EMPTY*",
                                    False, 100, 1, False,
                                    AddressOf StartSaveFilesProcess,
                                    state, False)
                waitview.ShowDialog(_view)
            End Using
        Catch ex As Exception
            Log.Error(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Worker that reads the selected record from the device and writes it to the chosen path or
    ''' paths. It closes the dialog in Finally whatever happens.
    ''' </summary>
    Private Sub StartSaveFilesProcess(ByVal closeFormDelegate As WaitView.CloseFormDelegate, ByVal statusView As IStatusView, ByVal state As Object)
        Dim args As OscDownloadArgs
        Try

            'Note that the statusview can be passed to SaveRequestToFile since it is in its own thread.
            args = DirectCast(state, OscDownloadArgs)
            ' Print matches no case here, so nothing is saved when that option is active.
            Select Case _downloadOption
                Case DownloadType.AsciiLog
                    SaveRequestToFile(DataLogDetailedAsciiRecordKey, ml_string(4314, "Reading ASCII Log"), args.LogFile1, statusView, 10000)
                Case DownloadType.BinaryComtrade, DownloadType.AsciiComtrade
                    'download .cfg file first, then use header information to specify the number of data points
                    SetDatalogDownloadType(_downloadOption)
                    Dim success As Boolean = SaveRequestToFile(DataLogComtradeConfigKey, ml_string(4315, "Reading CFG file"), args.CfgFile1, statusView, 10000)
                    ' The .dat file is requested only if the .cfg file was saved, so a failed
                    ' config read never leaves a data file without its config.
                    If success Then
                        SaveRequestToFile(DataLogComtradeDataKey, ml_string(4316, "Reading DAT file"), args.DatFile1, statusView, 10000)
                    End If
            End Select
        Catch ex As Exception
            Log.Error(ex)
        Finally
            'Call CloseFormDelegate so the WaitView will close when the thread is finished.
            closeFormDelegate.Invoke()
        End Try
    End Sub
    ''' <summary>
    ''' Returns False when the transfer fails, when the buffer is empty, or on any exception.
    ''' CreateFile runs only for a non-empty buffer.
    ''' </summary>
    Private Function SaveRequestToFile(ByVal key As String, ByVal description As String, ByVal filepath As String, ByVal statusView As IStatusView, Optional ByVal packetWaitTimeMs As Integer = 10000) As Boolean
        Dim success As Boolean = True
        Try
            '1st check if the record is available and currently offline with a save parameter
            success = App.ServiceManager.FileTransferManager.ReadReportFile(key, description, REPORT_DOWNLOAD_SUCCESSFUL, REPORT_DOWNLOAD_FAILED, statusView, packetWaitTimeMs, True)
            If success Then
                Dim rxBuffer As Byte() = App.ServiceManager.FileTransferManager.Buffer
                'if the record is not availalble or if it is not selected it will be an empty buffer
                If rxBuffer.Length > 0 Then
                    CreateFile(rxBuffer, filepath)
                Else
                    success = False
                End If
            End If
        Catch ex As Exception
            Log.Error(ex)
            success = False
        End Try
        Return (success)
    End Function

#Region "Datalogger"
    ''' <summary>
    ''' Sends CStr(filetype) to the COMTRADE format setting. Options other than the two COMTRADE
    ''' ones send nothing and return True.
    ''' </summary>
    Private Function SetDatalogDownloadType(ByVal filetype As DownloadType) As Boolean
        Dim success As Boolean = True
        Try
            Dim datalogType As DeviceDataType
            Select Case filetype
                Case DownloadType.BinaryComtrade, DownloadType.AsciiComtrade
                    datalogType = App.GetSettingDataType(DataLogComtradeFormatKey)
                    Dim param As New RequestParameters(ml_string(4317, "Set Datalog DownloadType"),
                                          New SendDataEventArgs.DeviceData(CStr(filetype), DataLogComtradeFormatKey, datalogType),
                                          10000, True)
                    Dim args As New Basler.DeviceLibrary.BaseBEProtocol.RequestSaveArgs(False, False, False, False)
                    Dim eventArgs As RequestEventArgs = App.ServiceManager.GetNewRequestArgs(param, True)
                    success = CType(App.ServiceManager.Protocol, BaseBEProtocol).RequestEditKey(eventArgs, args, False, True, Nothing)
            End Select
        Catch ex As Exception
            Log.Error(ex)
            success = False
        End Try
        Return (success)
    End Function

    ''' <summary>
    ''' Writes the record number as text to the report-id setting. Unlike the reset and logging
    ''' commands, it is not behind an access prompt.
    ''' </summary>
    Private Function SelectRecord(ByVal recordNumber As Integer) As Boolean
        Dim success As Boolean = True
        Try
            Dim logType As DeviceDataType = App.GetSettingDataType(DataLogReportIdKey)
            Dim param As New RequestParameters(ml_string(4318, "Select Fault Record"),
                                               New SendDataEventArgs.DeviceData(recordNumber.ToString, DataLogReportIdKey, logType),
                                               10000, True)

            Dim args As New Basler.DeviceLibrary.BaseBEProtocol.RequestSaveArgs(False, False, False, False)
            Dim eventArgs As RequestEventArgs = App.ServiceManager.GetNewRequestArgs(param, True)
            success = CType(App.ServiceManager.Protocol, BaseBEProtocol).RequestEditKey(eventArgs, args, False, True, Nothing)

        Catch ex As Exception
            Log.Error(ex)
            success = False
        End Try
        Return (success)
    End Function

    ''' <summary>
    ''' Writes "1" to the reset-logs setting after the access prompt passes. If access is refused,
    ''' nothing is sent and the method still returns True.
    ''' </summary>
    Private Function ResetTotalRecords() As Boolean
        Dim success As Boolean = True
        Try
            If App.Security.PromptUntilRequiredAccess(App.GetSettingWriteAccess(DataLogResetLogsKey), "*EMPTY*", Nothing, False, Nothing, Nothing) Then
                Dim logType As DeviceDataType = App.GetSettingDataType(DataLogResetLogsKey)
                Dim param As New RequestParameters("Reset Total Datalog Records",
                                                   New SendDataEventArgs.DeviceData("1", DataLogResetLogsKey, logType),
                                                   10000, True)

                Dim args As New Basler.DeviceLibrary.BaseBEProtocol.RequestSaveArgs(False, False, False, False)
                Dim eventArgs As RequestEventArgs = App.ServiceManager.GetNewRequestArgs(param, True)
                success = CType(App.ServiceManager.Protocol, BaseBEProtocol).RequestEditKey(eventArgs, args, False, True, Nothing)
            End If
        Catch ex As Exception
            Log.Error(ex)
            success = False
        End Try
        Return (success)
    End Function

    ''' <summary>
    ''' Writes "0" to the new-log counter setting. It reuses the caption text of the total reset,
    ''' and if access is refused it returns True without sending anything.
    ''' </summary>
    Private Function ResetNewRecords() As Boolean
        Dim success As Boolean = True
        Try
            If App.Security.PromptUntilRequiredAccess(App.GetSettingWriteAccess(DataLogNewLogCounterKey), "*EMPTY*", Nothing, False, Nothing, Nothing) Then
                Dim logType As DeviceDataType
                logType = App.GetSettingDataType(DataLogNewLogCounterKey)
                Dim param As New RequestParameters("Reset Total Datalog Records",
                                                   New SendDataEventArgs.DeviceData("0", DataLogNewLogCounterKey, logType),
                                                   10000, True)

                Dim args As New Basler.DeviceLibrary.BaseBEProtocol.RequestSaveArgs(False, False, False, False)
                Dim eventArgs As RequestEventArgs = App.ServiceManager.GetNewRequestArgs(param, True)
                success = CType(App.ServiceManager.Protocol, BaseBEProtocol).RequestEditKey(eventArgs, args, False, True, Nothing)
            End If
        Catch ex As Exception
            Log.Error(ex)
            success = False
        End Try
        Return (success)
    End Function

    ''' <summary>
    ''' Writes "1" to the manual start setting, then waits 500 ms before returning, so the caller's
    ''' next summary download comes after the device has had that time.
    ''' </summary>
    Private Function TriggerLog() As Boolean
        Dim success As Boolean = True
        Try
            If App.Security.PromptUntilRequiredAccess(App.GetSettingWriteAccess(DataLogManualStartLoggingKey), "*EMPTY*", Nothing, False, Nothing, Nothing) Then
                Dim logType As DeviceDataType
                logType = App.GetSettingDataType(DataLogManualStartLoggingKey)
                Dim param As New RequestParameters("Trigger Record",
                                                   New SendDataEventArgs.DeviceData("1", DataLogManualStartLoggingKey, logType),
                                                   10000, True)

                Dim args As New Basler.DeviceLibrary.BaseBEProtocol.RequestSaveArgs(False, False, False, False)
                Dim eventArgs As RequestEventArgs = App.ServiceManager.GetNewRequestArgs(param, True)
                success = CType(App.ServiceManager.Protocol, BaseBEProtocol).RequestEditKey(eventArgs, args, False, True, Nothing)

                Thread.Sleep(500)
            End If
        Catch ex As Exception
            Log.Error(ex)
            success = False
        End Try
        Return (success)
    End Function

    ''' <summary>
    ''' Writes "1" to the manual stop setting. Like TriggerLog, it pauses 500 ms so the next refresh
    ''' is delayed.
    ''' </summary>
    Private Function StopLogging() As Boolean
        Dim success As Boolean = True
        Try
            If App.Security.PromptUntilRequiredAccess(App.GetSettingWriteAccess(DataLogManualStopLoggingKey), "*EMPTY*", Nothing, False, Nothing, Nothing) Then
                Dim logType As DeviceDataType
                logType = App.GetSettingDataType(DataLogManualStopLoggingKey)
                Dim param As New RequestParameters("StopLogging",
                                                   New SendDataEventArgs.DeviceData("1", DataLogManualStopLoggingKey, logType),
                                                   10000, True)

                Dim args As New Basler.DeviceLibrary.BaseBEProtocol.RequestSaveArgs(False, False, False, False)
                Dim eventArgs As RequestEventArgs = App.ServiceManager.GetNewRequestArgs(param, True)
                success = CType(App.ServiceManager.Protocol, BaseBEProtocol).RequestEditKey(eventArgs, args, False, True, Nothing)

                'do not update with the next sample, it is probably wrong
                Thread.Sleep(500)
            End If
        Catch ex As Exception
            Log.Error(ex)
            success = False
        End Try
        Return (success)
    End Function

#End Region

#Region "UI"

    ''' <summary>
    ''' Needs at least one available record and one selected row. The real-time service is paused
    ''' for the transfer, and its previous value is restored in Finally, which also runs when Exit
    ''' Sub leaves after a cancelled save dialog.
    ''' </summary>
    Friend Sub uiDownload_Click()
        Dim result As DialogResult
        Dim setting As Boolean
        If _numRecordsAvailable > 0 Then
            If _view.uiRecords.SelectedIndices.Count >= 1 Then
                UpdateViewButtons(False)
                setting = App.ServiceManager.PauseRealTimeService
                App.ServiceManager.PauseRealTimeService = True
                Dim saveFileDialog As New SaveFileDialog()
                Try
                    Dim NameNoExt As String
                    Dim logFileArgs As OscDownloadArgs
                    Select Case _downloadOption
                        Case DownloadType.AsciiLog
                            'single file
                            saveFileDialog.Filter = BaseMeterDataLogController._LOG_FILE_FILTER
                            saveFileDialog.Title = BaseMeterDataLogController._SAVE_FILE_TITLE
                            result = saveFileDialog.ShowDialog()
                            If result <> DialogResult.OK Then
                                Exit Sub
                            Else
                                Dim file As New FileInfo(saveFileDialog.FileName)
                                ' The comparison is case-insensitive. "rec.LOG" is kept, "rec"
                                ' becomes "rec.log", and "rec.txt" becomes "rec.txt.log".
                                If (file.Extension.ToLower <> LOG_EXT) Then
                                    saveFileDialog.FileName = String.Format("{0}.log", saveFileDialog.FileName)
                                End If
                                logFileArgs = New OscDownloadArgs(saveFileDialog.FileName, "", "")
                                StartSaveFilesProcess(logFileArgs)
                            End If
                        Case DownloadType.BinaryComtrade, DownloadType.AsciiComtrade
                            'In COMTRADE, 2 file types, .cfg and .dat required.
                            saveFileDialog.Filter = BaseMeterDataLogController._COMTRADE_FILE_FILTER
                            saveFileDialog.Title = BaseMeterDataLogController._SAVE_FILES_TITLE
                            result = saveFileDialog.ShowDialog()
                            If result <> DialogResult.OK Then
                                Exit Sub
                            Else
                                Dim file As New FileInfo(saveFileDialog.FileName)
                                If (file.Extension.ToLower <> COMTRADE_CONFIG_EXT) Then
                                    saveFileDialog.FileName = String.Format("{0}.cfg", saveFileDialog.FileName)
                                End If
                                ' Removes the last four characters, which are the .cfg extension
                                ' ensured just above. "rec.cfg" gives "rec", so the data file
                                ' becomes "rec.dat" next to it.
                                NameNoExt = saveFileDialog.FileName.Remove(saveFileDialog.FileName.Length - COMTRADE_CONFIG_EXT.Length, COMTRADE_CONFIG_EXT.Length)
                                logFileArgs = New OscDownloadArgs("", saveFileDialog.FileName, NameNoExt + COMTRADE_DATA_EXT)
                                StartSaveFilesProcess(logFileArgs)
                            End If
                        Case DownloadType.Print
                            ' Printing reads the detailed ASCII record directly on the UI thread,
                            ' with no status view and no wait dialog. An empty buffer ends without
                            ' printing.
                            If App.ServiceManager.FileTransferManager.ReadReportFile(DataLogDetailedAsciiRecordKey, "", REPORT_DOWNLOAD_SUCCESSFUL, REPORT_DOWNLOAD_FAILED, Nothing, 10000, True) Then
                                Dim rxBuffer As Byte() = App.ServiceManager.FileTransferManager.Buffer

                                If rxBuffer.Length > 0 Then
                                    PrintRecord(BinaryUtils.ByteArrayToAscii(rxBuffer), String.Format(ml_string(4311, "{0} Data Log Record"), App.ProgramData.DeviceName))
                                Else
                                    Exit Sub
                                End If
                            End If
                    End Select


                Catch ex As Exception
                    Log.Error(ex)
                Finally
                    App.ServiceManager.PauseRealTimeService = setting
                    UpdateViewButtons(True)
                End Try
            Else
                MessageBox.Show(_view, ml_string(4310, "No Record is selected.  Select Record from Record List."), PROMPT_CAPTION, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Else
            MessageBox.Show(_view, ml_string(4309, "No Records to Download."), PROMPT_CAPTION, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
    ''' <summary>
    ''' Turns plain-text record lines into report items. A line with a colon becomes a title and
    ''' value pair. The first line with double-space gaps becomes a list header, and later such
    ''' lines become its rows. Any other non-empty line becomes a plain item.
    ''' </summary>
    Private Sub PrintRecord(ByVal displayText As String, ByVal heading As String)
        'Split the display text up into a array of strings with each line
        Dim stringArray As String() = displayText.Split(ControlChars.CrLf.ToCharArray(), StringSplitOptions.RemoveEmptyEntries)
        Dim viewItems As New List(Of Report.ViewItem)

        'Setup the report structure and fill in with information
        Dim viewItem1 As New Report.ViewItem()
        Dim foundList As Boolean = False
        Dim linkedControlItem As Report.ControlItem = Nothing
        For index As Integer = 0 To stringArray.Length - 1
            Dim str As String = stringArray(index)
            ' Only the first colon counts, so "Mode: A:B" gives the title "Mode" and the value
            ' "A:B".
            Dim colon As Integer = str.IndexOf(":")
            If colon = -1 Then
                Dim delim As String = "  "
                If str.Contains(delim) Then
                    Dim controlItem As Report.ControlItem = Nothing
                    Dim lines As String() = str.Split(New String() {delim}, StringSplitOptions.RemoveEmptyEntries)
                    ' Fields are joined with "~". For example, "Ch  Va  Vb" becomes "Ch~Va~Vb"
                    ' with three fields.
                    Dim value As String = String.Join("~", lines)
                    If foundList Then
                        controlItem = New Report.ControlItem(String.Empty, value, "True", _
                                Report.ControlType.RowHeaderIndex, -1, -1)

                        ' The list header's width grows to the widest row seen, so rows with more
                        ' fields than the header still fit.
                        If lines.Length > linkedControlItem.listWidth Then
                            linkedControlItem.listWidth = lines.Length
                        End If
                    Else
                        Dim listIndex As Integer = -1

                        ' The list index is the number of lines after the header. With ten lines
                        ' and the header at index 4, it is 5.
                        listIndex = stringArray.Length - index - 1
                        foundList = True

                        controlItem = New Report.ControlItem(String.Empty, value, "True", _
                            Report.ControlType.ListBox, listIndex, lines.Length)
                        linkedControlItem = controlItem
                    End If
                    viewItem1.Items.Add(controlItem)
                ElseIf str <> String.Empty Then
                    viewItem1.Items.Add(New Report.ControlItem(str, String.Empty, "True", Report.ControlType.Default, -1, -1))
                End If
            Else
                Dim title As String = str.Substring(0, colon).Trim()
                Dim msg As String = str.Substring(colon + 1, (str.Length - (colon + 1))).Trim()
                viewItem1.Items.Add(New Report.ControlItem(title, msg, "True", Report.ControlType.Default, -1, -1))
            End If
        Next

        viewItems.Add(viewItem1)

        viewItem1.Enable = True
        Dim rpt As New Report(App, heading)
        rpt.Initialize(viewItems, True)
        rpt.RefreshReport(False, True, True, False, False)

        ' PrintPreview chooses between an on-screen preview and the print dialog.
        If Me.PrintPreview Then
            Using preview As New Basler.Utilities.PrintPreview
                preview.ShowPreview(rpt.PrintingSystem)
            End Using
        Else
            rpt.PrintingSystem.PrintDlg()
        End If
    End Sub
    Friend Sub uiPrintSummary_Click()
        Dim vwReport As ViewReportBuilder = New ViewReportBuilder(App, Me, "", -1)
        ' The summary is printed through ViewReportBuilder using this controller, with a heading
        ' built from the device name.
        vwReport.CreateReport(String.Format(ml_string(4308, "{0} Data Log Summary"), App.ProgramData.DeviceName), False, False)
    End Sub
    Friend Sub uiRefresh_Click()
        StartDownloadProcess()
    End Sub
    Friend Sub uiResetNew_Click()
        ' The summary is downloaded again whatever the reset returned, including when access was
        ' refused.
        ResetNewRecords()
        StartDownloadProcess()
    End Sub
    Friend Sub uiResetTotal_Click()
        ResetTotalRecords()
        StartDownloadProcess()
    End Sub
    Friend Sub uiPrintRecord_Click()
        'Read the file into memory then send it to the printer set-up
        Dim prev As DownloadType = _downloadOption
        _downloadOption = DownloadType.Print
        uiDownload_Click()
        _downloadOption = prev
    End Sub
    Friend Sub uiTrigger_Click()

        ' The enable setting is converted with CInt. Any non-zero value allows the command, and 0
        ' shows the disabled message instead.
        If CInt(App.GetSettingValueByKey(DataLogEnableKey)) <> 0 Then
            TriggerLog()
            StartDownloadProcess()
        Else
            MessageBox.Show(_view,
                        _datalog_disabled_msg,
                        PROMPT_CAPTION, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
    Friend Sub uiStopLogging_Click()
        If CInt(App.GetSettingValueByKey(DataLogEnableKey)) <> 0 Then
            ' After the stop command and its 500 ms pause, the summary is refreshed to show the
            ' new state.
            StopLogging()
            StartDownloadProcess()
        Else
            MessageBox.Show(_view,
                        _datalog_disabled_msg,
                        PROMPT_CAPTION, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
    ''' <summary>
    ''' If user selects a new record from the list, make that the active record in protection
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub uiRecords_SelectedIndexChanged(ByVal logNum As Integer)
        ' The record downloads and the print use fixed report keys with no record number, so they
        ' depend on the selection sent here. The result is ignored.
        SelectRecord(logNum)
    End Sub

    Friend Sub BinaryComtrade_CheckedChanged()
        ' Each of the three option handlers only sets _downloadOption. Nothing is sent to the
        ' device until a download starts.
        _downloadOption = DownloadType.BinaryComtrade
    End Sub
    Friend Sub AsciiComtrade_CheckedChanged()
        _downloadOption = DownloadType.AsciiComtrade
    End Sub
    Friend Sub AsciiLog_CheckedChanged()
        _downloadOption = DownloadType.AsciiLog
    End Sub

#End Region

#End Region

End Class
