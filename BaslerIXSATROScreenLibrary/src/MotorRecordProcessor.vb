' Adapts the shared fault-record screen to motor start records by implementing
' IFaultRecordProcessor. It picks the device keys used to list, select, reset and download
' records, lays out the record list, and builds a text report. Raw list data arrives as bytes in
' HandleFaultListData, is cut to the text after MOTOR_RECORDS_HEADER and split into lines. Each
' line is then parsed by MotorRecord and appended to the view on the UI thread through
' AddRecordToList. SetupFaultView creates the six columns that each parsed row fills. Apart from
' the logger, the class keeps no state.
Imports System.Text
Imports System.Windows.Forms
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.DeviceLibrary
Imports Basler.Utilities

Public Class MotorRecordProcessor
    Implements IFaultRecordProcessor

    Private ReadOnly log As TracerX.Logger = _
                TracerX.Logger.GetLogger("Basler.IXSATRO.ScreenLibrary.MotorRecordProcessor")

    ''' <summary>
    ''' This exact text is searched for in the incoming data, and only what follows it is parsed.
    ''' Its six ';'-separated parts match the six MotorRecord fields and list columns.
    ''' </summary>
    Public Const MOTOR_RECORDS_HEADER As String = _
        "-#-;---DATE---;----TIME----;--DURATION--;--Successful--;--Emergency--"

    Public Function GetReportListKey(app As IApplication, viewAllRadioControl As BaslerRadioControl) As String _
        Implements IFaultRecordProcessor.GetReportListKey

        ' IIf evaluates both keys and returns Object, which is converted to String on return. The
        ' "view all" choice selects the read-all key; otherwise the read-new key is used.
        Return IIf(viewAllRadioControl.Checked, app.CommonKeys.MotorReportReadAll, _
                   app.CommonKeys.MotorReportReadNew)

    End Function

    Public Function GetReportType(app As IApplication, faultRadioControl As BaslerRadioControl) As _
        IFaultRecordProcessor.FaultReportTypes Implements IFaultRecordProcessor.GetReportType

        ' A checked fault radio maps to Details, and an unchecked one maps to SequenceOfEvents.
        Return CType(IIf(faultRadioControl.Checked, _
                               IFaultRecordProcessor.FaultReportTypes.Details, _
                               IFaultRecordProcessor.FaultReportTypes.SequenceOfEvents), _
                               IFaultRecordProcessor.FaultReportTypes)

    End Function

    Public Sub SetupFaultView(view As FaultRecordingView) Implements IFaultRecordProcessor.SetupFaultView
        Dim cols As ListView.ColumnHeaderCollection = view.uiFaultRecords.Columns

        ' Clearing first means that repeated setup never stacks duplicate columns. The six columns
        ' are added in the same order AddRecordToList fills sub-items.
        cols.Clear()

        cols.Add("ReportNumber", "#", 40)
        cols.Add("ReportDate", MLString.ml_string(204, "Date"), 80)
        cols.Add("ReportTime", MLString.ml_string(11, "Time"), 94)
        cols.Add("ReportDuration", MLString.ml_string(4484, "Duration"), 94)
        cols.Add("ReportSuccessful", MLString.ml_string(7927, "Successful"), 80)
        cols.Add("Emergency", MLString.ml_string(7928, "Emergency"), 80)

        view.uiTitleLine.Text = MLString.ml_string(4241, "Select the Motor Record to:")

        ' Both the report-type group and the trigger control are hidden, so neither choice is
        ' offered for motor records.
        view.uiReportTypeGroup.Visible = False
        view.uiTrigger.Visible = False

    End Sub

    Public Sub HandleFaultListData(view As FaultRecordingView, buffer() As Byte) _
        Implements IFaultRecordProcessor.HandleFaultListData

        Try
            log.Verbose("Handling Motor Record Data")
            Dim fullData As String = BinaryUtils.ByteArrayToAscii(buffer)

            Dim data As String = String.Empty

            ' Without the header, data stays empty and nothing is added to the list.
            If (fullData.Contains(MOTOR_RECORDS_HEADER)) Then
                Dim posOfData As Integer = _
                    fullData.IndexOf(MOTOR_RECORDS_HEADER)

                ' Trim removes CR and LF characters from both ends of the text after the header,
                ' so no empty leading or trailing record is produced.
                data = fullData.Substring(posOfData + MOTOR_RECORDS_HEADER.Length) _
                    .Trim(vbCrLf.ToCharArray())
            End If

            ' Text of one character or less is treated as having no records.
            If (data.Length > 1) Then
                ' Splitting on CR alone leaves the LF of each CRLF at the start of the next piece;
                ' AddRecordToList strips it.
                Dim records() As String = data.Split(vbCr.ToCharArray)
                AddRecordToList(view, records)
            End If
        Catch ex As Exception
            'Eat exceptions for now.
            log.Error(ex)
        End Try

    End Sub

    Private Delegate Sub AddRecordToListDelegate(view As FaultRecordingView, records() As String)

    ''' <summary>
    ''' When called off the UI thread, it re-invokes itself on the view's thread with the same
    ''' arguments, then does the work there. Rows are appended without clearing existing items.
    ''' </summary>
    Private Sub AddRecordToList(view As FaultRecordingView, records() As String)

        Try
            If view.InvokeRequired Then
                view.Invoke(New AddRecordToListDelegate(AddressOf AddRecordToList), view, records)
            Else
                For Each rawRecord As String In records

                    ' Leading LF characters left over from the CR split are removed before
                    ' parsing.
                    Dim record As New MotorRecord(rawRecord.TrimStart(vbLf.ToCharArray))

                    Dim LVitem As ListViewItem = New ListViewItem
                    ' The first sub-item already exists in a new ListViewItem and holds the
                    ' number; the other five are added after it in column order.
                    LVitem.SubItems(0).Text = record.Number
                    LVitem.SubItems.AddRange(New String() {record.Date, record.Time, _
                                                           record.Duration, record.Successful, record.Emergency})

                    view.uiFaultRecords.Items.Add(LVitem)

                Next

            End If
        Catch ex As Exception
            log.Error(ex)
        End Try

    End Sub

    Public Function GetLatestFaultIDKey(app As IApplication) As IFaultRecordProcessor.KeyDetails _
        Implements IFaultRecordProcessor.GetLatestFaultIDKey

        ' Each Get...Key method below pairs a motor key with the data type the application reports
        ' for that key.
        Dim latestFaultKey As String = app.CommonKeys.MotorReportReadLatestFaultID
        Dim faultKeyType As DeviceDataType = app.GetSettingDataType(latestFaultKey)

        Return New IFaultRecordProcessor.KeyDetails() With {.KeyValue = latestFaultKey, _
                .KeyType = faultKeyType}

    End Function

    Public Function GetResetRecordsKey(app As IApplication) As IFaultRecordProcessor.KeyDetails _
        Implements IFaultRecordProcessor.GetResetRecordsKey

        Dim resetReportsKey As String = app.CommonKeys.MotorReportReset
        Dim resetReportsKeyType As DeviceDataType = app.GetSettingDataType(resetReportsKey)

        Return New IFaultRecordProcessor.KeyDetails() With {.KeyValue = resetReportsKey, _
                .KeyType = resetReportsKeyType}

    End Function

    Public Function GetRecordSelectionKey(app As IApplication) As IFaultRecordProcessor.KeyDetails _
        Implements IFaultRecordProcessor.GetRecordSelectionKey

        Dim selectionKey As String = app.CommonKeys.MotorDataSelection
        Dim selectionKeyType As DeviceDataType = app.GetSettingDataType(selectionKey)

        Return New IFaultRecordProcessor.KeyDetails() With {.KeyValue = selectionKey, _
                .KeyType = selectionKeyType}

    End Function

    Public Function GetTriggerRecordKey(app As IApplication) As IFaultRecordProcessor.KeyDetails _
        Implements IFaultRecordProcessor.GetTriggerRecordKey

        ' No trigger key is supplied, matching the hidden trigger control in SetupFaultView.
        Return New IFaultRecordProcessor.KeyDetails() With {.KeyValue = String.Empty, _
                    .KeyType = CType(0, DeviceDataType)}

    End Function

    Public Sub GetCustomReportKeys(app As IApplication, keys As List(Of String), _
            keyTypes As List(Of DeviceDataType)) _
            Implements IFaultRecordProcessor.GetCustomReportKeys

        ' The keys come from the application only when it implements IMotorReportApp; otherwise
        ' both lists are left unchanged.
        Dim motorReportApp As IMotorReportApp = TryCast(app, IMotorReportApp)

        If motorReportApp IsNot Nothing Then
            motorReportApp.GetMotorReportKeys(keys, keyTypes)
        End If

    End Sub

    Public ReadOnly Property GetFileNameFormMode() As FaultFileNamesView.FormModeEnum _
        Implements IFaultRecordProcessor.GetFileNameFormMode
        Get
            Return FaultFileNamesView.FormModeEnum.MotorRecord
        End Get
    End Property

    ''' <summary>
    ''' The list view is not examined; one record is always reported.
    ''' </summary>
    Public Function GetNumberOfOSCRecords(faultRecords As ListView) As Integer _
        Implements IFaultRecordProcessor.GetNumberOfOSCRecords
        Return 1
    End Function

    Public Function GetBaseFileName(faultNumber As String) As String _
        Implements IFaultRecordProcessor.GetBaseFileName
        ' For example, fault number "7" gives "MR-7".
        Return String.Format("MR-{0}", faultNumber)
    End Function

    Public ReadOnly Property HasSOEFile() As Boolean _
        Implements IFaultRecordProcessor.HasSOEFile
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property HasSummaryFile() As Boolean _
        Implements IFaultRecordProcessor.HasSummaryFile
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Only the custom summary is reported as present; the SOE and standard summary flags are
    ''' False.
    ''' </summary>
    Public ReadOnly Property HasCustomSummaryFile() As Boolean _
        Implements IFaultRecordProcessor.HasCustomSummaryFile
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Reads data by fixed position from index 0 to 20, so the array must hold at least 21 entries
    ''' in this order. Each label is left-aligned in 28 characters before ": value". Blank lines
    ''' split the output into identity, start, duration and maximum/minimum groups.
    ''' </summary>
    Public Function GenerateCustomReport(data() As Basler.IXSATRO.Communications.SendDataEventArgs.DeviceData) As StringBuilder _
        Implements IFaultRecordProcessor.GenerateCustomReport
        Dim report As StringBuilder = New StringBuilder
        Dim fmt As String = "{0,-28}: {1}"

        report.AppendLine()
        report.AppendLine(String.Format(fmt, MLString.ml_string(667, "Station ID"), data(0).Value))
        report.AppendLine(String.Format(fmt, MLString.ml_string(75, "Device ID"), data(1).Value))
        report.AppendLine(String.Format(fmt, MLString.ml_string(670, "User ID"), data(2).Value))
        report.AppendLine()
        report.AppendLine(String.Format(fmt, MLString.ml_string(4242, "Motor Start Time"), data(3).Value))
        report.AppendLine(String.Format(fmt, MLString.ml_string(4243, "Motor Start Number"), data(4).Value))
        report.AppendLine()
        report.AppendLine(String.Format(fmt, MLString.ml_string(4260, "Start Duration (min)"), data(5).Value))
        report.AppendLine(String.Format(fmt, MLString.ml_string(4259, "Start Duration (sec)"), data(6).Value))
        report.AppendLine()
        ' Max current and min voltage go through CDbl, so a non-numeric value throws
        ' InvalidCastException. The other values are written as received.
        report.AppendLine(String.Format(fmt, MLString.ml_string(4258, "Max Current"),
                                        FormatUtils.Format(CDbl(data(7).Value), "#0.00", "0")))
        report.AppendLine(String.Format(fmt, MLString.ml_string(4257, "Min Voltage"),
                                        FormatUtils.Format(CDbl(data(8).Value), "#0.00", "0")))
        report.AppendLine(String.Format(fmt, MLString.ml_string(4255, "Max Thermal Capacity"), data(9).Value))
        report.AppendLine(String.Format(fmt, MLString.ml_string(4254, "Max RTD 1"), data(10).Value))
        report.AppendLine(String.Format(fmt, MLString.ml_string(4253, "Max RTD 2"), data(11).Value))
        report.AppendLine(String.Format(fmt, MLString.ml_string(4252, "Max RTD 3"), data(12).Value))
        report.AppendLine(String.Format(fmt, MLString.ml_string(4251, "Max RTD 4"), data(13).Value))
        report.AppendLine(String.Format(fmt, MLString.ml_string(4250, "Max Current Time"), data(14).Value))
        report.AppendLine(String.Format(fmt, MLString.ml_string(4249, "Min Voltage Time"), data(15).Value))
        report.AppendLine(String.Format(fmt, MLString.ml_string(4248, "Max Thermal Capacity Time"), data(16).Value))
        report.AppendLine(String.Format(fmt, MLString.ml_string(4247, "Max RTD 1 Time"), data(17).Value))
        report.AppendLine(String.Format(fmt, MLString.ml_string(4246, "Max RTD 2 Time"), data(18).Value))
        report.AppendLine(String.Format(fmt, MLString.ml_string(4245, "Max RTD 3 Time"), data(19).Value))
        report.AppendLine(String.Format(fmt, MLString.ml_string(4244, "Max RTD 4 Time"), data(20).Value))

        Return report

    End Function

    Public Function GetOSCDownloadKeys(app As IApplication) As IFaultRecordProcessor.OSCDownloadKeys _
        Implements IFaultRecordProcessor.GetOSCDownloadKeys

        Dim commonKeys As ICommonKeys = app.CommonKeys
        ' Only the config and data read keys are set to motor keys; the selection and header keys
        ' are left empty.
        Dim keys As IFaultRecordProcessor.OSCDownloadKeys = Nothing
        keys.OscReportSelectionKey = String.Empty
        keys.OscReportSelectionType = CType(0, DeviceDataType)

        keys.OscReportReadConfigKey = commonKeys.MotorDataReadConfig
        keys.OscReportReadDataKey = commonKeys.MotorDataReadData

        keys.OscReportReadHeaderKey = String.Empty
        Return keys

    End Function

    ''' <summary>
    ''' Holds one parsed list row as display strings.
    ''' </summary>
    Public Structure MotorRecord

        Public Number As String
        Public [Date] As String
        Public Time As String
        Public Duration As String
        Public Successful As String
        Public Emergency As String

        Public Sub New(record As String)
            ' RemoveEmptyEntries drops empty fields, so a record with an empty field has fewer
            ' than six parts and falls to "N/A".
            Dim fields As String() = record.Split(";".ToCharArray, StringSplitOptions.RemoveEmptyEntries)

            ' Exactly six fields are accepted. For example, "3;d;t;5;1;0" gives Number "3",
            ' Successful "True" and Emergency "False". Any value other than "1" becomes "False".
            If fields.Length = 6 Then
                Number = fields(0)
                [Date] = fields(1)
                Time = fields(2)
                Duration = fields(3)
                Successful = IIf(fields(4) = "1", "True", "False").ToString
                Emergency = IIf(fields(5) = "1", "True", "False").ToString
            Else
                ' A malformed line still yields a row, with every column set to "N/A".
                Number = "N/A"
                [Date] = "N/A"
                Time = "N/A"
                Duration = "N/A"
                Successful = "N/A"
                Emergency = "N/A"
            End If

        End Sub

    End Structure

End Class
