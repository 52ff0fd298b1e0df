' Drives a status view that shows one of four device status reports (generator, breaker, bus
' segment or broadcast logic), picked by the view's name suffix. Initialize copies the stored
' auto-refresh settings into the view and does a first read. GetReportData reads one key from the
' device, parses the comma and newline text into a DataTable, and binds it to the view. For the
' bus view, ProcessSegmentData first builds parent and child IDs. A Windows Forms timer repeats
' the read; the ControlsUpdated handler starts and stops it based on connection and auto-refresh
' state. View events write setting changes back to user settings and drive copy, print and export
' through a report built from the view.
Imports System.Data
Imports System.Text
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.ConfigSettings
Imports Basler.Utilities

Public Class MeterSystemStatusController
  Inherits AppMeterController

  ''' <summary>
  ''' Split treats each character of this as a separator, so the CR and the LF each split and leave
  ''' empty pieces between rows; ParseStatusString skips those pieces.
  ''' </summary>
  Private Const ROW_DELIMITER As String = vbNewLine
  Private Const COLUMN_DELIMITER As String = ","
  ''' <summary>
  ''' This is only the initial period; the interval is replaced by the view's refresh rate in
  ''' seconds times 1000 before the timer is started.
  ''' </summary>
  Private Const INTERVAL_IN_SECONDS As Integer = 30
  ''' <summary>
  ''' Index of the segment ID column in the parsed bus table, which ProcessSegmentData uses to group
  ''' rows.
  ''' </summary>
  Private Const SEGMENT_TABLE_SEG_ID_COLUMN As Integer = 0

  Private Const GEN_SUFFIX As String = "GEN"
  Private Const BREAKER_SUFFIX As String = "BKR"
  Private Const SEGMENT_SUFFIX As String = "SEG"
  Private Const BROADCAST_LOGIC_SUFFIX As String = "LGC"

  ''' <summary>
  ''' Export format used when user settings hold no stored choice for this view.
  ''' </summary>
  Private ReadOnly _defaultExportFileFormat As Report.ExportFileTypes = Report.ExportFileTypes.MicrosoftHTML

  ''' <summary>
  ''' A Windows Forms timer raises Tick on the UI thread, so each automatic read runs there.
  ''' </summary>
  Private WithEvents _timer As New Windows.Forms.Timer With {.Interval = INTERVAL_IN_SECONDS * 1000}
  Private WithEvents _view As ISystemStatusView

  Public Sub New()
    MyBase.New()
  End Sub

  ''' <summary>
  ''' Maps a view suffix to the device read key for that report; any other suffix yields "-1".
  ''' </summary>
  Private ReadOnly Property ReportKey(ByVal viewNameSuffix As String) As String
    Get
      Select Case viewNameSuffix
        Case GEN_SUFFIX
          Return "1913100"
        Case BREAKER_SUFFIX
          Return "1913101"
        Case SEGMENT_SUFFIX
          Return "1913102"
        Case BROADCAST_LOGIC_SUFFIX
          Return "1913104"
        Case Else
          Return CStr(-1)
      End Select
    End Get
  End Property

  Private ReadOnly Property ReportKey As String
    Get
      Return Me.ReportKey(Me.View.ViewNameSuffix)
    End Get
  End Property

  ''' <summary>
  ''' Localized title that is passed to BindData together with the parsed table.
  ''' </summary>
  Friend ReadOnly Property ReportName() As String
    Get
      Select Case Me.View.ViewNameSuffix
        Case GEN_SUFFIX 'Generator Status
          Return MLString.ml_string(307, "Generator Status")
        Case BREAKER_SUFFIX 'Breaker Status
          Return MLString.ml_string(13402, "Breaker Status")
        Case SEGMENT_SUFFIX 'Bus Status
          Return MLString.ml_string(13403, "Bus Status")
        Case BROADCAST_LOGIC_SUFFIX  'Broadcast Logic
          Return MLString.ml_string(15083, "Broadcast Logic")
        Case Else
          Return CStr(-1)
      End Select
    End Get

  End Property

  ''' <summary>
  ''' _view must be assigned before GetReportData runs, because CheckRefreshStatus and CreateReport
  ''' use it.
  ''' </summary>
  Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
    Me._view = DirectCast(MyBase.View, ISystemStatusView)
    Me._view.AutoRefreshEnabled = UserSettings.Get.DGC2020HD.MeterSystemSettings.AutoRefreshEnabled
    Me._view.RefreshRate = UserSettings.Get.DGC2020HD.MeterSystemSettings.RefreshRate
    Me.GetReportData()
    MyBase.Initialize(app, viewNameSuffix, viewText)
  End Sub

  ''' <summary>
  ''' Example: connected, timer stopped, auto-refresh on and a rate of 5 start the timer at 5000 ms.
  ''' Losing the connection, or turning auto-refresh off while the timer runs, stops it.
  ''' </summary>
  Private Sub MeterSystemStatusController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated

    Dim activeGroup As Integer = Me.App.ActiveCCData(SettingCollectionTypeEnum.MeterAndAppSetting).CCValue

    If Me._view Is Nothing OrElse activeGroup < 3 Then
      Return
    End If

    ' The view is brought in line with the stored settings first, so the tests below see the
    ' current auto-refresh flag and rate.
    Me.CheckRefreshStatus()
    If Me.App.IsConnected AndAlso Not Me._timer.Enabled AndAlso Me._view.AutoRefreshEnabled Then

      Me._timer.Interval = Me._view.RefreshRate * 1000
      Me._timer.Start()

    ElseIf Not Me.App.IsConnected AndAlso Me._timer.Enabled Then

      Me._timer.Stop()

    ElseIf Me._timer.Enabled AndAlso Not Me._view.AutoRefreshEnabled Then

      Me._timer.Stop()

    End If

  End Sub

  ''' <summary>
  ''' When the active group is below 3, every control is disabled. While connected, the manual
  ''' refresh button is enabled only when auto-refresh is off. All other cases are left to the base
  ''' class.
  ''' </summary>
  Protected Overrides Function GetControlState(ByVal ctl As System.Windows.Forms.Control) As BaseMeterController.ControlStateEnum

    Dim activeGroup As Integer = Me.App.ActiveCCData(SettingCollectionTypeEnum.MeterAndAppSetting).CCValue

    If activeGroup < 3 Then

      Return BaseMeterController.ControlStateEnum.Disabled

    ElseIf Me.App.IsConnected AndAlso ctl.Name = "uiRefresh" Then

      If Me._view.AutoRefreshEnabled Then
        Return BaseMeterController.ControlStateEnum.Disabled
      Else
        Return BaseMeterController.ControlStateEnum.Enabled
      End If

    End If

    Return MyBase.GetControlState(ctl)

  End Function

  Protected Overrides Function GetOfflineControlState(ByVal ctl As System.Windows.Forms.Control) As BaseMeterController.ControlStateEnum
    Return MyBase.GetOfflineControlState(ctl)
  End Function

  Public Overrides Sub Destroy()

    If Me._timer IsNot Nothing Then
      Me._timer.Stop()
      Me._timer.Dispose()
      ' Clearing the field makes a repeated Destroy skip the timer.
      Me._timer = Nothing
    End If

    MyBase.Destroy()
  End Sub

  ''' <summary>
  ''' Stored settings win over the view. A changed flag also switches the timer directly, and a
  ''' changed rate recomputes the interval, for example 10 seconds becomes 10000 ms.
  ''' </summary>
  Private Sub CheckRefreshStatus()

    ' make sure UI status agrees with settings status
    If Not Me._view.AutoRefreshEnabled.Equals(UserSettings.Get.DGC2020HD.MeterSystemSettings.AutoRefreshEnabled) Then
      Me._view.AutoRefreshEnabled = UserSettings.Get.DGC2020HD.MeterSystemSettings.AutoRefreshEnabled
      Me._timer.Enabled = Me._view.AutoRefreshEnabled
    End If

    If Not Me._view.RefreshRate.Equals(UserSettings.Get.DGC2020HD.MeterSystemSettings.RefreshRate) Then
      ' make sure UI status agrees with settings refresh rate
      Me._view.RefreshRate = UserSettings.Get.DGC2020HD.MeterSystemSettings.RefreshRate
      Me._timer.Interval = Me._view.RefreshRate * 1000
    End If

  End Sub

  Private Function CreateReport() As Report
    ' The title is the device name followed by the form caption; the content comes from the view's
    ' AddToReport link.
    Dim report As Report = New Report(Me.App, String.Format("{0} {1}", Me.App.ProgramData.DeviceName, DirectCast(MyBase.View, Form).Text))
    report.Initialize(Me._view.AddToReport(), True)
    Return report
  End Function

  ''' <summary>
  ''' Requests a single key and parses only the first returned item; no result leaves the current
  ''' display as it is.
  ''' </summary>
  Private Sub GetReportData()
    Me.CheckRefreshStatus()

    Dim kvl As ArrayList = New ArrayList
    kvl.Add(Me.ReportKey)
    Dim sddList() As SendDataEventArgs.DeviceData = Me.App.ReadDataFromDevice(kvl, String.Empty)

    If sddList Is Nothing OrElse sddList.Length = 0 Then
      Return
    End If

    If Me.View.ViewNameSuffix = SEGMENT_SUFFIX Then
      Me.ProcessSegmentData(Me.ParseStatusString(sddList(0).Value))
    Else
      Me.UpdateDisplay(Me.ParseStatusString(sddList(0).Value))
    End If

  End Sub

  ''' <summary>
  ''' Example: "A,B" CR LF "1,2" CR LF splits into "A,B", "", "1,2", "", "". The header gives
  ''' columns A and B, the blank pieces are skipped, and one data row {1,2} is added. On any
  ''' exception the error is logged and the table built so far is returned, or Nothing if the
  ''' failure came before it existed.
  ''' </summary>
  Private Function ParseStatusString(ByVal status As String) As DataTable
    Dim rtnTable As DataTable = Nothing
    Try
      Dim rows() As String = status.Split(ROW_DELIMITER.ToCharArray)
      Dim cols() As String = rows(0).Split(COLUMN_DELIMITER.ToCharArray)
      'first row is the header row and first column is the column name
      rtnTable = New System.Data.DataTable()
      For colIndex As Integer = 0 To cols.Length - 1
        rtnTable.Columns.Add(cols(colIndex))
      Next colIndex
      'rest of the rows are data
      For rowIndex As Integer = 1 To rows.Length - 1
        Dim dataRow As String = rows(rowIndex).TrimEnd(ROW_DELIMITER.ToCharArray)
        If Not String.IsNullOrWhiteSpace(dataRow) Then
          Dim row() As Object = dataRow.Split(COLUMN_DELIMITER.ToCharArray)
          ' Rows.Add fills the columns in order from the field array; a row with more fields than
          ' columns throws and is logged by the handler below.
          rtnTable.Rows.Add(row)
        End If
      Next rowIndex
    Catch ex As Exception
      Log.Error(ex)
    End Try
    Return rtnTable
  End Function

  Private Sub UpdateDisplay(ByVal table As DataTable)
    ' Marshals the call onto the view's UI thread, where it runs again and takes the binding
    ' branch.
    If DirectCast(Me.View, Control).InvokeRequired Then
      DirectCast(Me.View, Control).Invoke(New UpdateDisplayDelegate(AddressOf UpdateDisplay), table)
    Else
      CType(Me.View, ISystemStatusView).BindData(table, Me.ReportName)
    End If
  End Sub

  Private Delegate Sub UpdateDisplayDelegate(ByVal table As DataTable)

  ''' <summary>
  ''' Method which processes status report for Bus Status screen
  ''' To handle no nonsense child Bus for Brackets, this method filters queried data in DB and DT
  ''' and generates nodes(report row) associated with Bus programmed as top most Bus, Items in backets(conjuction) for some Bus(associated to Bus) as Child node
  ''' and Child node to Child node for Bus associated to some Bus due to connection.
  ''' </summary>
  Private Sub ProcessSegmentData(ByVal segmentTable As DataTable)

    ' Same thread marshalling as UpdateDisplay, because the table is changed and bound on the UI
    ' thread.
    If DirectCast(Me.View, Control).InvokeRequired Then
      DirectCast(Me.View, Control).Invoke(New ProcessSegmentDataDelegate(AddressOf ProcessSegmentData), segmentTable)
    Else
      segmentTable.Columns.Add("ParentID", GetType(String))
      segmentTable.Columns.Add("ID", GetType(String))

      ' IDs start at twice the row count plus one, so three rows get IDs "7", "8" and "9". Every
      ' row starts at the top level with ParentID "0".
      Dim rowCount As Integer = (2 * segmentTable.Rows.Count) + 1

      For Each row As DataRow In segmentTable.Rows
        'set row id
        row("ParentID") = CStr(0)
        row("ID") = CStr(rowCount)
        rowCount += 1
      Next

      ' Distinct segment IDs in the order they first appear.
      Dim query As IEnumerable(Of String) = (From segData As DataRow In segmentTable _
                   Select segData.Field(Of String)(SEGMENT_TABLE_SEG_ID_COLUMN)).Distinct().ToList()

      ' this is a new way of handling adding breaker status to the top level segment.
      ' It checks the breaker for each branch of the tree and makes the first found the parent
      Dim parentID As String = String.Empty

      ' Within each segment ID, the first row stays top level and each later row gets that first
      ' row's ID as its ParentID. Example: rows 7, 8 and 9, where 7 and 9 share a segment, leave
      ' row 9 with ParentID "7".
      For Each SegId As String In query
        Dim isFirst As Boolean = False
        For Each segRow In (From segData As DataRow In segmentTable Where segData.Field(Of String)(SEGMENT_TABLE_SEG_ID_COLUMN) = SegId _
                              Select segData)
          If Not isFirst Then
            parentID = segRow.Field(Of String)("ID")
            isFirst = True
          Else
            segRow("ParentID") = parentID
          End If
        Next
      Next

      ' Commits the added columns and their values before the table is bound.
      segmentTable.AcceptChanges()

      CType(Me.View, ISystemStatusView).BindData(segmentTable, Me.ReportName)
    End If
  End Sub

  Private Delegate Sub ProcessSegmentDataDelegate(ByVal segmentTable As DataTable)

  Private Sub _timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _timer.Tick
    Me.GetReportData()
  End Sub

  Private Sub _view_AutoRefreshEnableChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _view.AutoRefreshEnableChanged
    UserSettings.Get.DGC2020HD.MeterSystemSettings.AutoRefreshEnabled = Me._view.AutoRefreshEnabled
  End Sub

  ''' <summary>
  ''' Renders the view's link into a temporary text file and copies it to the clipboard line by
  ''' line. The Finally block deletes the file even if the export or the read fails.
  ''' </summary>
  Private Sub _view_CopyAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _view.CopyAll_Click
    Using ps As New DevExpress.XtraPrinting.PrintingSystem()
      Using pl As DevExpress.XtraPrinting.LinkBase = Me._view.AddToReport()
        pl.CreateDocument(ps)
        Dim filetoPrint As String = IO.Path.GetTempFileName
        Try
          pl.ExportToText(filetoPrint)

          If IO.File.Exists(filetoPrint) Then

            Using sr As System.IO.StreamReader = New System.IO.StreamReader(filetoPrint)
              Dim sb As StringBuilder = New StringBuilder
              Dim newline As String
              Do
                newline = sr.ReadLine()
                If newline IsNot Nothing Then
                  sb.AppendLine(newline)
                End If
              Loop Until newline Is Nothing

              Clipboard.SetDataObject(sb.ToString)

            End Using

          End If
        Finally
          If IO.File.Exists(filetoPrint) Then
            IO.File.Delete(filetoPrint)
          End If
        End Try
      End Using
    End Using
  End Sub


  ''' <summary>
  ''' Builds a fresh report from the current view and shows it in a print preview window.
  ''' </summary>
  Private Sub _view_Print_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _view.Print_Click
    Using pvf As PrintPreview = New PrintPreview

      Dim tempReport As Report = Me.CreateReport()

      tempReport.RefreshReport(True, True, True, False, False)
      pvf.ShowPreview(tempReport.PrintingSystem)
    End Using

  End Sub

  Private Sub _view_RefreshRateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _view.RefreshRateChanged
    UserSettings.Get.DGC2020HD.MeterSystemSettings.RefreshRate = Me._view.RefreshRate
  End Sub

  Private Sub _view_RefreshReport(ByVal sender As Object, ByVal e As EventArgs) Handles _view.RefreshReport
    Using Log.VerboseCall
      Me.GetReportData()
    End Using
  End Sub

  ''' <summary>
  ''' The export format is remembered per view under "&lt;control name&gt;::&lt;suffix&gt;". The
  ''' stored format is preselected, and whatever format the export ends with is saved back, by
  ''' update or by add.
  ''' </summary>
  Private Sub _view_SaveToFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _view.SaveToFile_Click
    Dim key As String = String.Join("::", _
                                    {DirectCast(Me.View, Control).Name, Me.View.ViewNameSuffix})

    Dim exportFormat As Report.ExportFileTypes = Me._defaultExportFileFormat
    If UserSettings.Get.Core.DefaultReportExportFormats.ContainsKey(key) Then
      exportFormat = CType(UserSettings.Get.Core.DefaultReportExportFormats(key), Report.ExportFileTypes)
    End If

    Dim report As Report = Me.CreateReport()
    report.ExportFileAsType = exportFormat
    report.ExportToFile(Me.App.GetMRUPath(DeviceMRUList.KeyTypes.Reports), String.Empty, True)
    If UserSettings.Get.Core.DefaultReportExportFormats.ContainsKey(key) Then
      UserSettings.Get.Core.DefaultReportExportFormats(key) = CType(report.ExportFileAsType, Integer)
    Else
      UserSettings.Get.Core.DefaultReportExportFormats.Add(key, CType(report.ExportFileAsType, Integer))
    End If

  End Sub

End Class
