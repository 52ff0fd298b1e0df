' Turns a device's ASCII fault-record listing into rows of a list view, and supplies the setting
' keys and fixed options the fault-recording screen uses. HandleFaultListData decodes the byte
' buffer and looks for one of the two header lines to choose semicolon or space parsing. It splits
' the text after that header on carriage returns and passes the pieces to AddRecordToList, which
' moves onto the view's UI thread and builds one FaultRecord per line. SetupFaultView has to run
' first, so that the five columns exist for each row's sub-items to fill in order. Each key getter
' pairs a key from app.CommonKeys with the data type app.GetSettingDataType reports for it.
Imports System.Text
Imports Basler.DeviceLibrary
Imports Basler.Utilities
Imports Basler.IXSATRO.MainLibrary

Public Class FaultRecordProcessor
    Implements IFaultRecordProcessor

    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.ScreenLibrary.FaultRecordProcessor")

    ''' <summary>
    ''' Holds the fields of one record line, all as text. A line that does not fit its parse mode
    ''' gets "N/A" in every field, so the list still shows a row for it.
    ''' </summary>
    Public Structure FaultRecord
        Public Number As String
        Public [Date] As String
        Public Time As String
        Public EventType As String
        Public Osc As String

        Public Sub New(ByVal record As String, ByVal parseMode As ParseMode)
            If parseMode = ParseMode.SemiColon Then
                ' Empty entries are dropped, so exactly five non-empty fields are needed. For
                ' example, "1;01/02/03;12:00:00;TRIP;2" fills all five fields, but a blank field
                ' leaves four and the whole record becomes "N/A".
                Dim elements As String() = record.Split(";".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
                If elements.Length = 5 Then
                    Me.Number = elements(0)
                    Me.Date = elements(1)
                    Me.Time = elements(2)
                    Me.EventType = elements(3)
                    Me.Osc = elements(4)
                Else
                    Me.Number = "N/A"
                    Me.Date = "N/A"
                    Me.Time = "N/A"
                    Me.EventType = "N/A"
                    Me.Osc = "N/A"
                End If
            ElseIf parseMode = ParseMode.Space Then
                ' When AM or PM stands as a word, the time takes two tokens and the event text starts
                ' one token later.
                Dim hasAMPM As Boolean = Array.Exists(record.ToUpper.Split(" "c), Function(t) t = "AM" OrElse t = "PM")
                ' Empty entries are dropped, so the runs of spaces used to align the columns count
                ' as one separator.
                Dim elements As String() = record.Split(" ".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
                If elements.Length >= 5 Then
                    'List elements
                    Me.Number = elements(0)
                    Me.Date = elements(1)
                    Dim beginIdx As Integer
                    If hasAMPM Then
                        Me.Time = elements(2) & " " & elements(3)
                        beginIdx = 4
                    Else
                        Me.Time = elements(2)
                        beginIdx = 3
                    End If
                    ' The event text is every non-numeric token from beginIdx onward, joined by
                    ' single spaces. Numeric tokens such as the Osc count are left out. For
                    ' example, "3 01/02/03 10:15:00 AM BUS TRIP 2" gives Time "10:15:00 AM",
                    ' beginIdx 4, EventType "BUS TRIP" and Osc "2".
                    For eventIdx As Integer = beginIdx To elements.Length - 1
                        If Not IsNumeric(elements(eventIdx)) Then
                            Me.EventType = Me.EventType & " " & elements(eventIdx)
                        End If
                    Next
                    ' EventType starts as Nothing, so the first append produces a leading space,
                    ' which Trim removes here.
                    Me.EventType = Me.EventType.Trim
                    ' Osc is always the last token. GetNumberOfOSCRecords later reads it back from
                    ' the list and converts it to an integer.
                    Me.Osc = elements(elements.Length - 1)
                Else
                    Me.Number = "N/A"
                    Me.Date = "N/A"
                    Me.Time = "N/A"
                    Me.EventType = "N/A"
                    Me.Osc = "N/A"
                End If
            End If
        End Sub

        Public Enum ParseMode
            Space
            SemiColon
        End Enum
    End Structure

    ''' <summary>
    ''' HandleFaultListData searches the raw text for these exact strings. The space form has two
    ''' spaces in "EVENT  TYPE" and the semicolon form has one, so changing even one character means
    ''' no header is found and no rows are listed.
    ''' </summary>
    Public Const FAULT_RECORDS_HEADER As String = "-#- ---DATE--- ----TIME---- --EVENT  TYPE-- --OSC--"
    Public Const FAULT_RECORDS_HEADER_wSEMICOLON As String = "-#-;---DATE---;----TIME----;--EVENT TYPE--;--OSC--"

    Public Function GetReportListKey(ByVal app As IApplication, ByVal viewAllRadioControl As CustomControls.BaslerRadioControl) As String Implements IFaultRecordProcessor.GetReportListKey
        ' When the view-all radio is checked, the key that reads every record is used; otherwise
        ' the key that reads only new records is used.
        Return IIf(viewAllRadioControl.Checked, app.CommonKeys.FaultReportReadAll, app.CommonKeys.FaultReportReadNew)
    End Function


    Public Function GetReportType(ByVal app As IApplication, ByVal faultRadioControl As CustomControls.BaslerRadioControl) _
        As IFaultRecordProcessor.FaultReportTypes Implements IFaultRecordProcessor.GetReportType


        ' A checked fault radio selects the detailed report; otherwise the sequence-of-events
        ' report is selected.
        Return IIf(faultRadioControl.Checked, IFaultRecordProcessor.FaultReportTypes.Details, IFaultRecordProcessor.FaultReportTypes.SequenceOfEvents)
    End Function

    Public Sub SetupFaultView(ByVal view As FaultRecordingView) Implements IFaultRecordProcessor.SetupFaultView
        ' The columns are cleared and rebuilt in the same order in which AddRecordToList appends
        ' each row's sub-items. Labels come from ml_string, which is given default text.
        Dim listColumns = view.uiFaultRecords.Columns
        listColumns.Clear()
        listColumns.Add("FaultNumber", "#", 44)
        listColumns.Add("FaultDate", ml_string(204, "Date"), 110)
        listColumns.Add("FaultTime", ml_string(11, "Time"), 110)
        listColumns.Add("EventType", ml_string(599, "Event Type"), 160)
        listColumns.Add("OscReport", ml_string(600, "Osc"), 44)
        view.uiTitleLine.Text = ml_string(604, "Select the Fault Record to:")
    End Sub

    Private Delegate Sub AddRecordToListDelegate(ByVal view As FaultRecordingView, ByVal records As String(), ByVal parseMode As FaultRecord.ParseMode)

    Private Sub AddRecordToList(ByVal view As FaultRecordingView, ByVal records As String(), ByVal parseMode As FaultRecord.ParseMode)
        Try
            ' Data may arrive on a thread other than the view's. In that case the method calls
            ' itself again through Invoke, so list items are only ever added on the control's own
            ' thread.
            If view.InvokeRequired Then
                view.Invoke(New AddRecordToListDelegate(AddressOf AddRecordToList), view, records, parseMode)
            Else
                For Each _record As String In records
                    ' Splitting on CR leaves the LF of each CR-LF pair at the start of the next
                    ' record. That LF is removed here before parsing.
                    Dim fltRecord As New FaultRecord(_record.TrimStart(Environment.NewLine.ToCharArray), parseMode)
                    Dim lvi As New ListViewItem
                    ' The first sub-item is the item's own text, the fault number. The other four
                    ' are appended to match the Date, Time, Event Type and Osc columns.
                    lvi.SubItems(0).Text = fltRecord.Number
                    lvi.SubItems.AddRange(New String() {fltRecord.Date, fltRecord.Time, fltRecord.EventType, fltRecord.Osc})
                    view.uiFaultRecords.Items.Add(lvi)
                Next
                view.uiFaultRecords.AutoResizeColumns()
            End If
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub


    Public Sub HandleFaultListData(ByVal view As FaultRecordingView, ByVal buffer() As Byte) Implements IFaultRecordProcessor.HandleFaultListData
        Try
            log.Verbose("Handling Fault Record Data")
            Dim resultString As String = Basler.Utilities.BinaryUtils.ByteArrayToAscii(buffer)
            Dim records As String() = Nothing
            Dim recordIdx As Integer
            Dim recordText As String = String.Empty
            Dim parseMode As FaultRecord.ParseMode
            ' The semicolon header is checked first. If neither header is present, recordText
            ' stays empty and nothing is added.
            If resultString.Contains(FAULT_RECORDS_HEADER_wSEMICOLON) Then
                parseMode = FaultRecord.ParseMode.SemiColon
                recordIdx = resultString.IndexOf(FAULT_RECORDS_HEADER_wSEMICOLON)
                ' Takes the text after the header and trims CR and LF characters from both ends.
                recordText = resultString.Substring(recordIdx + FAULT_RECORDS_HEADER_wSEMICOLON.Length).Trim(vbCrLf.ToCharArray)
            ElseIf resultString.Contains(FAULT_RECORDS_HEADER) Then
                parseMode = FaultRecord.ParseMode.Space
                recordIdx = resultString.IndexOf(FAULT_RECORDS_HEADER)
                recordText = resultString.Substring(recordIdx + FAULT_RECORDS_HEADER.Length).Trim(vbCrLf.ToCharArray)
            End If
            If recordText.Length > 1 Then 'Should at least have CR-LF
                ' For example, "1;a;b;c;2" CR LF "2;d;e;f;0" splits into "1;a;b;c;2" and LF
                ' "2;d;e;f;0". AddRecordToList strips the leading LF from the second piece.
                records = recordText.Split(Chr(13))
                AddRecordToList(view, records, parseMode)
            End If
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' This and the three getters that follow share one pattern. Each looks up the setting data
    ''' type of one common key, so the caller gets the key and its type together in one KeyDetails.
    ''' </summary>
    Public Function GetLatestFaultIDKey(ByVal app As IApplication) As IFaultRecordProcessor.KeyDetails Implements IFaultRecordProcessor.GetLatestFaultIDKey
        Dim result As IFaultRecordProcessor.KeyDetails
        Dim settingKey As String = app.CommonKeys.FaultReportReadLatestFaultID
        Dim keyType As DeviceDataType = app.GetSettingDataType(settingKey)
        result.KeyValue = settingKey
        result.KeyType = keyType
        Return result
    End Function

    Public Function GetResetRecordsKey(ByVal app As IApplication) As IFaultRecordProcessor.KeyDetails Implements IFaultRecordProcessor.GetResetRecordsKey
        Dim result As IFaultRecordProcessor.KeyDetails
        Dim settingKey As String = app.CommonKeys.FaultReportReset
        Dim keyType As DeviceDataType = app.GetSettingDataType(settingKey)
        result.KeyValue = settingKey
        result.KeyType = keyType
        Return result
    End Function

    Public Function GetRecordSelectionKey(ByVal app As IApplication) As IFaultRecordProcessor.KeyDetails Implements IFaultRecordProcessor.GetRecordSelectionKey
        Dim result As IFaultRecordProcessor.KeyDetails
        Dim settingKey As String = app.CommonKeys.FaultReportSelection
        Dim keyType As DeviceDataType = app.GetSettingDataType(settingKey)
        result.KeyValue = settingKey
        result.KeyType = keyType
        Return result
    End Function

    Public Function GetTriggerRecordKey(ByVal app As IApplication) As IFaultRecordProcessor.KeyDetails Implements IFaultRecordProcessor.GetTriggerRecordKey
        Dim result As IFaultRecordProcessor.KeyDetails
        Dim settingKey As String = app.CommonKeys.FaultReportTrigger
        Dim keyType As DeviceDataType = app.GetSettingDataType(settingKey)
        result.KeyValue = settingKey
        result.KeyType = keyType
        Return result
    End Function

    ''' <summary>
    ''' This processor always asks the file-name form to use its oscillographic mode.
    ''' </summary>
    ReadOnly Property GetFileNameFormMode() As FaultFileNamesView.FormModeEnum Implements IFaultRecordProcessor.GetFileNameFormMode
        Get
            Return FaultFileNamesView.FormModeEnum.Ocsilographic
        End Get
    End Property

    Public Function GetNumberOfOSCRecords(ByVal faultRecords As System.Windows.Forms.ListView) As Integer Implements IFaultRecordProcessor.GetNumberOfOSCRecords
        ' Reads the Osc column, sub-item 4, of the first selected row. The caller must make sure a
        ' row is selected, and a row whose Osc field is "N/A" makes CInt throw.
        Return CInt(faultRecords.SelectedItems(0).SubItems(4).Text)
    End Function

    Public Function GetBaseFileName(ByVal faultNumber As String) As String Implements IFaultRecordProcessor.GetBaseFileName
        ' For example, fault number "12" gives "RO-12".
        Return String.Format("RO-{0}", faultNumber)
    End Function

    ''' <summary>
    ''' Sequence-of-events and summary files are always offered, and a custom summary never is. This
    ''' matches GetCustomReportKeys adding no keys and GenerateCustomReport returning empty text.
    ''' </summary>
    ReadOnly Property HasSOEFile() As Boolean Implements IFaultRecordProcessor.HasSOEFile
        Get
            Return True
        End Get
    End Property

    ReadOnly Property HasSummaryFile() As Boolean Implements IFaultRecordProcessor.HasSummaryFile
        Get
            Return True
        End Get
    End Property

    ReadOnly Property HasCustomSummaryFile() As Boolean Implements IFaultRecordProcessor.HasCustomSummaryFile
        Get
            Return False
        End Get
    End Property


    ''' <summary>
    ''' The lists are left unchanged, so no custom report data is requested.
    ''' </summary>
    Public Sub GetCustomReportKeys(ByVal app As IApplication, ByVal keys As System.Collections.Generic.List(Of String), ByVal keyTypes As System.Collections.Generic.List(Of Basler.Utilities.DeviceDataType)) Implements IFaultRecordProcessor.GetCustomReportKeys
    End Sub

    Public Function GenerateCustomReport(ByVal data() As Communications.SendDataEventArgs.DeviceData) As System.Text.StringBuilder Implements IFaultRecordProcessor.GenerateCustomReport
        Return New StringBuilder
    End Function

    Public Function GetOSCDownloadKeys(ByVal app As IApplication) As IFaultRecordProcessor.OSCDownloadKeys Implements IFaultRecordProcessor.GetOSCDownloadKeys
        ' Only the selection key has its data type looked up. The config, data and header keys are
        ' passed on without types.
        Dim returnValue As New IFaultRecordProcessor.OSCDownloadKeys
        With app.CommonKeys
            returnValue.OscReportSelectionKey = .OscReportSelection
            returnValue.OscReportSelectionType = app.GetSettingDataType(.OscReportSelection)
            returnValue.OscReportReadConfigKey = .OscReportReadConfig
            returnValue.OscReportReadDataKey = .OscReportReadData
            returnValue.OscReportReadHeaderKey = .OscReportReadHeader
        End With
        Return returnValue
    End Function
End Class
