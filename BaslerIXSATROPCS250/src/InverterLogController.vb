Imports System.Globalization
Imports System.IO
Imports Basler.Utilities
Imports DevExpress.XtraCharts

''' <summary>
''' Controller of the Inverter Log screen: downloads the inverter log files from the device into the
''' log directory (IPCS_250.ConfigFile, DatFile, DebugFile), reads the energy records of log.dat and
''' charts them per hour of a day (daily) or per day of a week (weekly). The six tabs name six
''' consecutive periods; the scroll buttons move the tabs along the logged periods.
''' </summary>
''' <remarks>
''' log.dat holds one record a line: "yyyy-MM-dd HH:mm:ss,energy in kWh,error code" (0 = no error);
''' lines that do not read so are skipped.
''' </remarks>
Public Class InverterLogController
    Inherits BaseMeterController

    Private Const NUM_TABS As Integer = 6
    Private ReadOnly _errorColor As Color = Color.Red

    Private _pcs250 As IPCS_250
    Private _records As New List(Of LogRecord)
    Private _periods As New List(Of Date)
    Private _firstTab As Integer
    Private _chartInitialized As Boolean

    ''' <summary>One energy record of the log.</summary>
    Public Structure LogRecord
        Public Time As Date
        Public Value As Double
        Public ErrorCode As Integer
    End Structure

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _pcs250 = DirectCast(app, IPCS_250)
        ' The screen starts on the daily line chart (the designer checks no graph mode or type).
        If LogView IsNot Nothing Then
            LogView.uiDaily.Checked = True
            LogView.uiLine.Checked = True
        End If
        MyBase.Initialize(app, viewNameSuffix, viewText)
        Refresh()
    End Sub

    Private ReadOnly Property LogView() As InverterLog
        Get
            Return TryCast(View, InverterLog)
        End Get
    End Property

    ''' <summary>True once the chart has been given the log's data.</summary>
    Public ReadOnly Property ChartInitialized() As Boolean
        Get
            Return _chartInitialized
        End Get
    End Property

    ''' <summary>True when the chart shows a day per hour, False for a week per day.</summary>
    Private ReadOnly Property IsDaily() As Boolean
        Get
            Return LogView Is Nothing OrElse LogView.uiDaily.Checked
        End Get
    End Property

#Region "Log data"

    ''' <summary>Reads the records of a log.dat text; lines that are not "time,value,error" are skipped.</summary>
    Friend Shared Function ParseLog(ByVal lines As IEnumerable(Of String)) As List(Of LogRecord)
        Dim result As New List(Of LogRecord)
        For Each line As String In lines
            Dim parts() As String = line.Split(","c)
            If parts.Length < 2 Then Continue For
            Dim record As New LogRecord
            If Not Date.TryParse(parts(0).Trim, CultureInfo.InvariantCulture, DateTimeStyles.None, record.Time) Then Continue For
            If Not Double.TryParse(parts(1).Trim, NumberStyles.Float, CultureInfo.InvariantCulture, record.Value) Then Continue For
            If parts.Length > 2 Then Integer.TryParse(parts(2).Trim, record.ErrorCode)
            result.Add(record)
        Next
        result.Sort(Function(a, b) a.Time.CompareTo(b.Time))
        Return result
    End Function

    ''' <summary>The start of the period (day, or week starting on Sunday) that holds the time.</summary>
    Friend Shared Function PeriodStart(ByVal time As Date, ByVal daily As Boolean) As Date
        If daily Then Return time.Date
        Return time.Date.AddDays(-CInt(time.DayOfWeek))
    End Function

    ''' <summary>The chart's argument of a record: its hour (daily) or its day (weekly).</summary>
    Friend Shared Function PointTime(ByVal time As Date, ByVal daily As Boolean) As Date
        If daily Then Return time.Date.AddHours(time.Hour)
        Return time.Date
    End Function

    ''' <summary>The logged periods in order, each once.</summary>
    Friend Shared Function GetPeriods(ByVal records As IEnumerable(Of LogRecord), ByVal daily As Boolean) As List(Of Date)
        Return records.Select(Function(r) PeriodStart(r.Time, daily)).Distinct().OrderBy(Function(d) d).ToList()
    End Function

    ''' <summary>The chart's table: Time (hour or day), Value (kWh) and Error, one row a record.</summary>
    Friend Shared Function BuildTable(ByVal records As IEnumerable(Of LogRecord), ByVal daily As Boolean) As DataTable
        Dim table As New DataTable("InverterLog")
        table.Columns.Add("Time", GetType(Date))
        table.Columns.Add("Value", GetType(Double))
        table.Columns.Add("Error", GetType(Double))
        For Each r As LogRecord In records
            table.Rows.Add(PointTime(r.Time, daily), r.Value, CDbl(r.ErrorCode))
        Next
        Return table
    End Function

#End Region

#Region "Called by the view"

    ''' <summary>Reads the log files from the device into the log directory, then shows them.</summary>
    Public Sub Download()
        Try
            Directory.CreateDirectory(_pcs250.LogDirectory)
            Dim files()() As String = {New String() {_pcs250.ConfigKey, _pcs250.ConfigFile},
                                       New String() {_pcs250.DatKey, _pcs250.DatFile},
                                       New String() {_pcs250.DebugKey, _pcs250.DebugFile}}
            Dim ok As Boolean = True
            Using waitForm As New WaitView()
                waitForm.Initialize("Inverter Log", "Reading the inverter log", "*EMPTY*", False, 100, 1, False,
                                    Sub(closeForm As WaitView.CloseFormDelegate, status As IStatusView, state As Object)
                                        Try
                                            For Each f As String() In files
                                                If App.ServiceManager.FileTransferManager.ReadReportFile(f(0), "Reading " & Path.GetFileName(f(1)), "Download Successful!", "Download Failed!", status, 10000, True) Then
                                                    FileUtils.CreateFile(App.ServiceManager.FileTransferManager.Buffer, f(1))
                                                Else
                                                    ok = False
                                                End If
                                            Next
                                        Catch ex As Exception
                                            Log.Error(ex)
                                            ok = False
                                        Finally
                                            closeForm.Invoke()
                                        End Try
                                    End Sub, Nothing, False)
                waitForm.ShowDialog(View)
            End Using
            If Not ok Then
                MessageBox.Show("There was an error downloading the inverter log.", App.ProgramData.DeviceName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            Log.Error(ex)
        End Try
        Refresh()
    End Sub

    ''' <summary>Reads log.dat again (no records when it is missing) and shows the latest period.</summary>
    Public Sub Refresh()
        Try
            If File.Exists(_pcs250.DatFile) Then
                _records = ParseLog(File.ReadAllLines(_pcs250.DatFile))
            Else
                _records = New List(Of LogRecord)
            End If
        Catch ex As Exception
            Log.Error(ex)
            _records = New List(Of LogRecord)
        End Try
        ScrollFarRight()
        _chartInitialized = True
    End Sub

    Public Sub ScrollFarLeft()
        LoadPeriods()
        ShowTabs(0, 0)
    End Sub

    Public Sub ScrollFarRight()
        LoadPeriods()
        Dim first As Integer = Math.Max(0, _periods.Count - NUM_TABS)
        ShowTabs(first, Math.Max(0, Math.Min(NUM_TABS, _periods.Count) - 1))
    End Sub

    Public Sub ScrollLeft()
        ShowTabs(_firstTab - 1, SelectedTab)
    End Sub

    Public Sub ScrollRight()
        ShowTabs(_firstTab + 1, SelectedTab)
    End Sub

    ''' <summary>Shows the period of the selected tab.</summary>
    Public Sub TabChanged()
        ShowPeriod()
    End Sub

    ''' <summary>Draws the first series as line, bar, step line or area, as the Graph Type choice says.</summary>
    Public Sub SetChartType()
        If LogView Is Nothing Then Return
        With LogView
            Dim newView As SeriesViewBase
            If .uiBar.Checked Then
                newView = New SideBySideBarSeriesView
            ElseIf .uiStepLine.Checked Then
                newView = New StepLineSeriesView
            ElseIf .uiArea.Checked Then
                newView = New AreaSeriesView
            Else
                newView = New LineSeriesView
            End If
            newView.Color = .uiChart.Series(0).View.Color
            .uiChart.Series(0).View = newView
            .uiChart.Invalidate()
        End With
    End Sub

    ''' <summary>A double-click on a day of the weekly chart shows that day hour by hour.</summary>
    Public Sub ChartMouseClick(ByVal location As Point)
        If LogView Is Nothing OrElse IsDaily Then Return
        Dim hit As ChartHitInfo = LogView.uiChart.CalcHitInfo(location)
        If hit.SeriesPoint Is Nothing Then Return
        Dim day As Date = CDate(hit.SeriesPoint.Argument).Date
        LogView.uiDaily.Checked = True
        LoadPeriods()
        Dim index As Integer = _periods.IndexOf(day)
        If index >= 0 Then ShowTabs(index, 0)
    End Sub

    ''' <summary>Colours a point red when its hour or day logged an error.</summary>
    Friend Sub CustomDrawSeriesPoint(ByVal e As CustomDrawSeriesPointEventArgs)
        If e.Series Is Nothing OrElse e.SeriesPoint Is Nothing OrElse LogView Is Nothing Then Return
        Dim errors As Series = LogView.uiChart.Series("Series 2")
        If errors Is Nothing Then Return
        For Each p As SeriesPoint In errors.Points
            If Equals(p.Argument, e.SeriesPoint.Argument) AndAlso p.Values.Length > 0 AndAlso p.Values(0) > 0 Then
                e.SeriesDrawOptions.Color = _errorColor
            End If
        Next
    End Sub

#End Region

#Region "Private methods"

    Private ReadOnly Property SelectedTab() As Integer
        Get
            If LogView Is Nothing Then Return 0
            Return Math.Max(0, LogView.uiTabControl.SelectedTabPageIndex)
        End Get
    End Property

    Private Sub LoadPeriods()
        _periods = GetPeriods(_records, IsDaily)
        If LogView Is Nothing Then Return
        With LogView
            Dim title As String = If(IsDaily, "Daily Output", "Weekly Output")
            .uiOutputlbl.Text = title
            If .uiChart.Titles.Count > 0 Then .uiChart.Titles(0).Text = title
            .uiChart.DataSource = BuildTable(_records, IsDaily)
        End With
    End Sub

    ''' <summary>Names the six tabs after the periods from firstTab on and selects one of them.</summary>
    Private Sub ShowTabs(ByVal firstTab As Integer, ByVal selected As Integer)
        _firstTab = Math.Max(0, Math.Min(firstTab, _periods.Count - NUM_TABS))
        If LogView Is Nothing Then Return
        With LogView
            For i As Integer = 0 To Math.Min(NUM_TABS, .uiTabControl.TabPages.Count) - 1
                Dim index As Integer = _firstTab + i
                .uiTabControl.TabPages(i).Text = If(index < _periods.Count, _periods(index).ToShortDateString, String.Empty)
            Next
            .uiScrollFarLeft.Enabled = _firstTab > 0
            .uiScrollLeft.Enabled = _firstTab > 0
            .uiScrollRight.Enabled = _firstTab + NUM_TABS < _periods.Count
            .uiScrollFarRight.Enabled = _firstTab + NUM_TABS < _periods.Count
            If .uiTabControl.SelectedTabPageIndex <> selected Then
                .uiTabControl.SelectedTabPageIndex = selected
            End If
        End With
        ShowPeriod()
    End Sub

    ''' <summary>Limits the chart to the period of the selected tab.</summary>
    Private Sub ShowPeriod()
        If LogView Is Nothing Then Return
        Dim index As Integer = _firstTab + SelectedTab
        Dim start As Date = If(index < _periods.Count, _periods(index), Date.Today)
        Dim finish As Date = If(IsDaily, start.AddDays(1), start.AddDays(7))
        With LogView.uiChart
            For Each s As Series In .Series
                s.DataFilters.ClearAndAddRange(New DataFilter() {New DataFilter("Time", "System.DateTime", DataFilterCondition.GreaterThanOrEqual, start),
                                                                 New DataFilter("Time", "System.DateTime", DataFilterCondition.LessThan, finish)})
            Next
            .RefreshData()
        End With
    End Sub

#End Region

End Class
