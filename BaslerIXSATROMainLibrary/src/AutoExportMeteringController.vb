' Runs a repeating metering export. It first checks the interval, export count, directory and base
' filename entered in the view, then exports once at once and starts a timer. The timer ticks
' about every 950 ms; each tick updates a per-interval progress bar and a whole-run progress bar,
' and starts a new export when an interval has passed. Each export writes directory\base_N.csv and
' runs inside a modal wait dialog. A lost connection pauses the timer and a new connection resumes
' it; Stop and closing either window end the run.
Imports System.ComponentModel
Imports System.IO
Imports Basler.TracerX
Imports Basler.Utilities
Imports System.Timers

''' <summary>
''' Handles auto export metering on a timer and writes each export to a new numbered CSV file.
''' </summary>
Public Class AutoExportMeteringController

#Region "CONSTANTS"
  Const MAX_INTERVAL As Integer = 60
  Const MIN_INTERVAL As Integer = 5
#End Region

#Region "PRIVATE VARIABLES"

  ''' <summary>
  ''' The dialog this controller drives; it is also the timer's SynchronizingObject, so Elapsed is
  ''' raised on the dialog's thread and timer_tick can update controls.
  ''' </summary>
  Private WithEvents _view As AutoExportMetering
  Private _app As IApplication
  Private WithEvents _exportTimer As New System.Timers.Timer()
  Private _directory As String
  Private _fileName As String
  Private _intervalTime As Integer
  Private _numExports As Integer
  ''' <summary>
  ''' Exports finished in the current run; CreatePath numbers the next file as this count plus one.
  ''' </summary>
  Private _numExportsPerformed As Integer
  Private _timeSpan As TimeSpan
  ''' <summary>
  ''' Start of the current interval; timer_tick measures per-interval progress from it and resets it
  ''' after each timed export.
  ''' </summary>
  Private _currentTime As DateTime
  Private _startTime As DateTime
  ''' <summary>
  ''' The countdown fields below are written by timer_tick and read by uiProgress_CustomDisplay to
  ''' draw the progress-bar text.
  ''' </summary>
  Private _secsleft As Integer
  Private _minsLeft As Integer
  Private _totalHoursLeft As Integer
  Private _totalsecsleft As Integer
  Private _totalminsLeft As Integer

  ''' <summary>
  ''' Filter passed to every export; it stays Nothing until UpdateMeteringFilter has run.
  ''' </summary>
  Private _filter As String()
  Private Const EXT As String = ".csv"
  Private Const PROGRESSBAR_MAX As Integer = 100
  ''' <summary>
  ''' Whether the timer was running when the connection dropped, so a reconnect can resume it.
  ''' </summary>
  Private _oldTimerState As Boolean

  Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.MainLibrary.AutoExportMeteringController")

#End Region

#Region "NESTED CLASSES"
  ''' <summary>
  ''' State shared with the wait dialog: ExportMeteringSub sets CompletedSuccessfully, and
  ''' ExportMetering reads it after the dialog closes.
  ''' </summary>
  Private Class ExportMeteringData
    Public FileName As String
    Public CompletedSuccessfully As Boolean
  End Class

#End Region


#Region "PUBLIC FUNCTIONS"
  ''' <summary>
  ''' Initializes an instance of the AutoExportMeteringController object.
  ''' </summary>
  ''' <param name="app">The IApplication object.</param>
  ''' <param name="owner">The container control that owns all of the child dialogs.</param>
  Public Sub initialize(ByVal app As IApplication, ByVal owner As ContainerControl)
    _app = app
    _view = New AutoExportMetering
    ' The view gets the controller before it is shown, so its events can call back into it.
    _view.Initialize(Me)
    Dim _form As Form = _app.MainView
    AddHandler _form.FormClosing, AddressOf MainViewClosing
    AddHandler _app.ConnectionCreated, AddressOf ConnectionCreated
    AddHandler _app.ConnectionDestroyed, AddressOf ConnectionDestroyed
    _view.Show(owner)
  End Sub
#End Region

#Region "PRIVATE FUNCTIONS"

  Private Sub MainViewClosing(sender As Object, e As FormClosingEventArgs)
    ' Acts only when no earlier handler has cancelled the main window's close.
    If Not e.Cancel Then
      If _exportTimer IsNot Nothing Then
        _exportTimer.Enabled = False
      End If
      RemoveHandler _app.ConnectionCreated, AddressOf ConnectionCreated
      RemoveHandler _app.ConnectionDestroyed, AddressOf ConnectionDestroyed
      _view.Close()
    End If
  End Sub

  Private Sub ConnectionCreated(ByVal e As Communications.ConnectedEventArgs)
    If _oldTimerState Then
      _exportTimer.Enabled = True
    End If
  End Sub

  Private Sub ConnectionDestroyed(ByVal e As Communications.DisconnectedEventArgs)
    If _exportTimer IsNot Nothing Then
      ' The running state is saved before the timer is turned off, or ConnectionCreated would
      ' always see False.
      _oldTimerState = _exportTimer.Enabled
      _exportTimer.Enabled = False
    End If
  End Sub

  Private Function ValidateInput() As Boolean
    ' TryParse writes straight into _intervalTime, so a failed parse leaves 0, which the 5-60
    ' minute range also rejects; 4 or 61 fail as well.
    If Integer.TryParse(_view.uiInterval.Text, _intervalTime) = False OrElse _intervalTime < 5 Or _intervalTime > 60 Then
      CustomMessageBoxController.ShowMessage(_view, ml_string(4670, "Enter a valid interval time in minutes (5-60)!"), "", ml_string(4685, "Invalid Interval Time"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      Return False
    End If

    ' The export count is checked only for a limited run, and must be 1-300.
    If _view.uiUnlimited.Checked = False Then
      If Integer.TryParse(_view.uiExport.Text, _numExports) = False OrElse _numExports < 1 Or _numExports > 300 Then
        CustomMessageBoxController.ShowMessage(_view, ml_string(4682, "Enter a valid number of exports (1-300)!"), "", ml_string(4684, "Invalid Number Of Exports"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Return False
      End If
    End If

    If _view.uiBaseFileName.Text = String.Empty Then
      CustomMessageBoxController.ShowMessage(_view, String.Format(ml_string(4683, "The base filename ""{0}"" is invalid!"), _view.uiBaseFileName.Text), "", ml_string(4680, "Filename Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      Return False
    ElseIf Not System.IO.Directory.Exists(_view.uiDirectoryName.Text) Then
      CustomMessageBoxController.ShowMessage(_view, ml_string(4672, "The directory you are trying to save to does not exist!"), _view.uiDirectoryName.Text, ml_string(4671, "Directory Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      Return False
    Else
      ' Adding a backslash and then calling GetDirectoryName makes "C:\Data" and "C:\Data\" both
      ' become "C:\Data", so CreatePath adds exactly one separator.
      _directory = _view.uiDirectoryName.Text
      If Not _directory.EndsWith("\") Then
        _directory = String.Format("{0}\", _directory)
      End If
      _directory = System.IO.Path.GetDirectoryName(_directory)
      Try
        _fileName = System.IO.Path.GetFileName(_view.uiBaseFileName.Text)
        ' GetFileName drops any path part, so input like "sub\meter" gives "meter", differs from
        ' the text and is rejected.
        If _fileName <> _view.uiBaseFileName.Text Then
          CustomMessageBoxController.ShowMessage(_view, ml_string(4681, "Invalid filename!"), _view.uiBaseFileName.Text, ml_string(4680, "Filename Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
          Return False
        End If
        For Each invalidchar As Char In System.IO.Path.GetInvalidFileNameChars
          If _fileName.Contains(invalidchar) Then
            CustomMessageBoxController.ShowMessage(_view, ml_string(4681, "Invalid filename!"), _view.uiBaseFileName.Text, ml_string(4680, "Filename Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
          End If
        Next
        ' A trailing ".csv" is removed in any letter case, so "Meter.CSV" becomes "Meter" and
        ' CreatePath does not add the extension twice.
        If _fileName.ToLower.EndsWith(EXT) Then
          _fileName = _fileName.Remove(_fileName.Length - EXT.Length)
        End If
      Catch ex As Exception
        CustomMessageBoxController.ShowMessage(_view, ml_string(4681, "Invalid filename!"), _view.uiBaseFileName.Text, ml_string(4680, "Filename Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Return False
      End Try
      Return True
    End If
  End Function

  Public Sub uiStart_Clicked()

    If _exportTimer IsNot Nothing Then
      ' The stop branch also runs while a run is paused by a disconnect, so Stop works offline;
      ' clearing _oldTimerState keeps a later reconnect from restarting the run.
      If _exportTimer.Enabled OrElse _oldTimerState Then
        _exportTimer.Enabled = False
        _view.uiStart.Text = ml_string(4678, "Start")
        _view.uiOK.Enabled = True
        ' The count box comes back only when the run is limited.
        _view.uiExport.Enabled = Not _view.uiUnlimited.Checked
        _view.uiUnlimited.Enabled = True
        _view.uiInterval.Enabled = True
        _view.uiDirectoryName.Enabled = True
        _view.uiBaseFileName.Enabled = True
        _view.uiExportProgress.EditValue = 0
        _view.uiTotalProgress.EditValue = 0
        _numExportsPerformed = 0
        _minsLeft = 0
        _secsleft = 0
        _totalminsLeft = 0
        _totalsecsleft = 0
        _totalHoursLeft = 0
        _oldTimerState = False
      Else
        If ValidateInput() Then
          ' Reset before CreatePath so the first file of a run is numbered 1.
          _numExportsPerformed = 0
          ' The first export happens right away. The timer starts only if it succeeds, so a failed
          ' first export leaves the run stopped.
          If ExportMetering(CreatePath) Then
            _exportTimer.Interval = 950
            _timeSpan = New TimeSpan(0, _intervalTime, 0)

            _currentTime = Now
            _startTime = Now

            _exportTimer.AutoReset = True
            _exportTimer.Enabled = True
            _exportTimer.SynchronizingObject = _view
            ' Set to 1 to count the export just done, so the next timed export writes file 2.
            _numExportsPerformed = 1
            _view.uiStart.Text = ml_string(4679, "Stop")
            _view.uiOK.Enabled = False
            _view.uiExport.Enabled = False
            _view.uiInterval.Enabled = False
            _view.uiDirectoryName.Enabled = False
            _view.uiUnlimited.Enabled = False
            _view.uiBaseFileName.Enabled = False

            _view.uiExportProgress.Properties.Step = 1
            _view.uiExportProgress.Properties.Maximum = PROGRESSBAR_MAX
            _view.uiExportProgress.Properties.Minimum = 0
            _view.uiTotalProgress.EditValue = 0
            ' The total bar is set up only for limited runs; unlimited runs have no end to
            ' measure.
            If _view.uiUnlimited.Checked = False Then
              _view.uiTotalProgress.Properties.Maximum = PROGRESSBAR_MAX
              _view.uiTotalProgress.Properties.Minimum = 0
              _view.uiTotalProgress.Properties.Step = 1
            End If
          End If
        End If
      End If
    End If
  End Sub

  Private Function CanViewClose() As Boolean
    ' Confirmation is asked only while the timer is enabled; a run paused by a disconnect closes
    ' without asking.
    If _exportTimer IsNot Nothing AndAlso _exportTimer.Enabled Then
      Dim msg As String = String.Format(ml_string(4677, "Closing the window will stop the export of metering.{0}Do you still want to close?"), vbNewLine)

      Dim result = CustomMessageBoxController.ShowMessage(_view, msg, "", "IXSATROPlus®", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
      If result = Windows.Forms.DialogResult.Yes Then
        Return True
      Else
        Return False
      End If
    Else
      Return True
    End If
  End Function

  ''' <summary>
  ''' Handles when the view closes 
  ''' </summary>
  Public Sub ViewClosing(ByVal e As FormClosingEventArgs)
    ' Only a close started by the user can be vetoed; other close reasons go straight to cleanup.
    If e.CloseReason = CloseReason.UserClosing AndAlso Not CanViewClose() Then
      e.Cancel = True
      Exit Sub
    End If

    If _exportTimer IsNot Nothing Then
      ' The timer is disposed, not just stopped, so the controller can't start another run after
      ' its view closes.
      _exportTimer.Dispose()
    End If
    _oldTimerState = False
    Dim form As Form = _app.MainView
    RemoveHandler form.FormClosing, AddressOf MainViewClosing
    RemoveHandler _app.ConnectionCreated, AddressOf ConnectionCreated
    RemoveHandler _app.ConnectionDestroyed, AddressOf ConnectionDestroyed
  End Sub

  Public Sub uiOK_Clicked()
    If CanViewClose() Then
      _view.Close()
    End If
  End Sub

  ''' <summary>
  ''' Exports the metering.
  ''' </summary>
  ''' <param name="fileName">The filename to save the report as.</param>
  Private Function ExportMetering(ByVal fileName As String) As Boolean
    ' The result is whatever ExportMeteringSub left in state when the wait dialog closed; it stays
    ' False unless the sub reaches its end.
    Dim result As Boolean = False
    Using log.VerboseCall()

      Using _waitview As New WaitView
        Dim state As New ExportMeteringData
        state.FileName = fileName
        state.CompletedSuccessfully = False
        _waitview.Initialize("*EMPTY*", ml_string(4676, "Please Wait"), ml_string(4673, "Exporting Metering..."), False, PROGRESSBAR_MAX, 1, True, AddressOf ExportMeteringSub, state, False)

        _waitview.ShowDialog(_view)

        result = state.CompletedSuccessfully
      End Using

      If Not result Then
        CustomMessageBoxController.ShowMessage(_view, ml_string(4674, "Failed to export metering. The proccess will now stop."), "", ml_string(4675, "Export Failed"), MessageBoxButtons.OK, MessageBoxIcon.Hand)
      End If
      log.Verbose(WindowsGuiResourceUtils.ToString)
    End Using
    Return result
  End Function

  ''' <summary>
  ''' Marks success only after CreateMeteringReport returns, then calls closeDel to end the modal
  ''' wait dialog.
  ''' </summary>
  Private Sub ExportMeteringSub(ByVal closeDel As WaitView.CloseFormDelegate, ByVal view As IStatusView, ByVal state As Object)
    Dim data As ExportMeteringData = DirectCast(state, ExportMeteringData)
    Dim builder As New TreeReportBuilder(_app)
    builder.CreateMeteringReport(Report.Command.Export, _filter, data.FileName)
    data.CompletedSuccessfully = True
    closeDel.Invoke()
  End Sub

  Private Sub timer_tick() Handles _exportTimer.Elapsed
    ' Progress is computed from Now, so time spent while the real-time service is paused still
    ' counts, and an export can start on the first tick after the pause.
    If _app.ServiceManager.PauseRealTimeService = False Then

      Dim result As Boolean = True
      ' Example: a 10-minute interval is 600 s; after 150 s this gives (1 - 450/600) * 100 = 25.
      _view.uiExportProgress.EditValue = (1 - ((_timeSpan.TotalSeconds - ((Now - _currentTime).TotalSeconds)) / _timeSpan.TotalSeconds)) * 100
      ' Example: 450 s left gives 7 minutes, and 30 is written to _secsleft.
      _minsLeft = Math.DivRem(CInt(_timeSpan.TotalSeconds - ((Now - _currentTime).TotalSeconds)), 60, _secsleft)
      If _view.uiUnlimited.Checked = False Then
        If _numExports > 1 Then
          ' The first export is at the start, so the run spans _numExports - 1 intervals; with 4
          ' exports of 10 minutes (1800 s), 900 s in shows 50.
          _view.uiTotalProgress.EditValue = (1 - (((_timeSpan.TotalSeconds * (_numExports - 1)) - ((Now - _startTime).TotalSeconds)) / (_timeSpan.TotalSeconds * (_numExports - 1)))) * 100
        Else
          _view.uiTotalProgress.EditValue = PROGRESSBAR_MAX
        End If
        ' Splits the whole-run remainder into hours, then minutes and seconds; 900 s left gives 0
        ' hours, 15 minutes, 0 seconds.
        _totalHoursLeft = Math.DivRem(CInt((_timeSpan.TotalSeconds * (_numExports - 1)) - ((Now - _startTime).TotalSeconds)), 3600, _totalminsLeft)
        _totalminsLeft = Math.DivRem((_totalminsLeft), 60, _totalsecsleft)
        ' When the interval countdown reaches 45 seconds, _currentTime moves by the gap between
        ' the two seconds values. If the total shows 47, the interval start moves 2 s later, so
        ' the interval also shows 47.
        If _secsleft = 45 Then
          _currentTime = _currentTime + New TimeSpan(0, 0, _totalsecsleft - _secsleft)
        End If

      End If

      ' At the interval boundary a new interval starts from Now, the bar is cleared and the next
      ' file is written.
      If (Now - _currentTime).TotalSeconds >= _timeSpan.TotalSeconds Then
        _currentTime = Now
        _view.uiExportProgress.EditValue = 0
        result = ExportMetering(CreatePath)
        ' The count goes up even if the export failed; a failure stops the run through result
        ' instead.
        _numExportsPerformed += 1
      End If

      ' And binds tighter than Or: the run stops when a limited run reaches its count, or after
      ' any failed export. uiStart_Clicked takes its stop branch because the timer is enabled.
      If _numExportsPerformed >= _numExports And Not _view.uiUnlimited.Checked Or Not result Then
        uiStart_Clicked()
      End If

    End If
  End Sub

  Public Sub uiFileName_Button_Click()
    Using dlg As New FolderBrowserDialog
      dlg.ShowNewFolderButton = True
      ' The chosen folder is put into the view only if it still exists.
      If dlg.ShowDialog() = DialogResult.OK Then
        If Not System.IO.Directory.Exists(dlg.SelectedPath) Then
          CustomMessageBoxController.ShowMessage(_view, ml_string(4672, "The directory you are trying to save to does not exist!"), _directory, ml_string(4671, "Directory Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
          Exit Sub
        End If
        _view.uiDirectoryName.Text = dlg.SelectedPath
      End If
    End Using
  End Sub

  Public Sub uiUnlimited_Check()
    _view.uiExport.Enabled = Not _view.uiUnlimited.Checked
  End Sub

  Private Function CreatePath() As String
    ' Example: directory "C:\Data", base "Meter" and 2 exports done gives "C:\Data\Meter_3.csv".
    Return String.Format("{0}\{1}_{2}{3}", _directory, _fileName, _numExportsPerformed + 1, EXT)
  End Function

  Public Sub uiProgress_CustomDisplay(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.CustomDisplayTextEventArgs)
    ' The total bar shows h:mm:ss and the interval bar mm:ss. Negative values, which DivRem gives
    ' once the time is past, show as "0:00".
    If CType(sender, Control).Name = "uiTotalProgress" Then
      'Total number of exports progress already performed.
      If _totalminsLeft < 0 Or _totalsecsleft < 0 Then
        e.DisplayText = "0:00"
      Else
        e.DisplayText = String.Format("{2}:{0:00}:{1:00}", _totalminsLeft, _totalsecsleft, _totalHoursLeft)
      End If
    Else
      'Per interval progress
      If _minsLeft < 0 Or _secsleft < 0 Then
        e.DisplayText = "0:00"
      Else
        e.DisplayText = String.Format("{0:00}:{1:00}", _minsLeft, _secsleft)
      End If
    End If
  End Sub

  Public Sub UpdateMeteringFilter()
    Dim treeReportBuilder As New TreeReportBuilder(_app)

    ' The current filter goes into GetMeteringFilter, and what it returns is stored for the
    ' exports that follow.
    _filter = treeReportBuilder.GetMeteringFilter(_filter, Nothing)
  End Sub
  
#End Region

End Class
