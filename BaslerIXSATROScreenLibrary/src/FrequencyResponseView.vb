' A window that turns button clicks, selection changes and timer ticks into its own events, and
' lets the listening code change the screen through its public methods. The Tag on uiStart holds
' the test state: 0 means idle (Start) and 1 means running (Stop). SetScreenToStart and
' SetScreenToStop set that state, and IsTestRunning and the start click read it. There are two
' one-shot timers: uiStartFreqResp restarts monitoring after a delay, and uiTimerResults clears
' the result highlight after a delay.
Option Strict Off

Imports System.ComponentModel
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

Friend Class FrequencyResponseView
    Inherits BaseSettingsView

#Region " Events About Buttons Clicks "

    Public Event PlotEnabled()
    Public Event PlotDisabled()
    Public Event InitStartMonitoring()
    Public Event StartMonitoring()
    Public Event StopMonitoring()
    Public Event CloseForm(ByVal e As CancelEventArgs)
    Public Event ModeChanged()
    Public Event ShowBodePlot()
    Public Event TimerTick()
    Public Event AutoMinFreqChange(ByVal sender As Object, ByVal e As EventArgs)
    Public Event AutoMaxFreqChange(ByVal sender As Object, ByVal e As EventArgs)
    Public Event AutoMinFreqValidate(ByVal sender As Object, ByVal e As CancelEventArgs)
    Public Event AutoMaxFreqValidate(ByVal sender As Object, ByVal e As CancelEventArgs)
    Public Event ShowDataEditor()
    Public Event ScreenActivated()

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Arms the one-shot uiStartFreqResp timer. When it fires, StartMonitoring is raised only if
    ''' the test is still marked as running at that moment.
    ''' </summary>
    Public Sub AsyncStartMonitoring()
        Me.uiStartFreqResp.Enabled = True
    End Sub

    Public Sub ShowManualOptions()
        Me.uiAutoOptionsGroup.Visible = False
        Me.uiManualOptionsGroup.Visible = True
    End Sub

    Public Sub ShowAutoOptions()
        Me.uiManualOptionsGroup.Visible = False
        Me.uiAutoOptionsGroup.Visible = True
    End Sub

    Public Sub ShowTestFreq()
        Me.uiTestFreqGrp.Visible = True
    End Sub

    Public Sub HideTestFreq()
        Me.uiTestFreqGrp.Visible = False
    End Sub

    ''' <summary>
    ''' Shows the magnitude, phase and frequency boxes as white on blue. When autounformat is True,
    ''' uiTimerResults is started, and its tick restores the normal colours once.
    ''' </summary>
    Public Sub FormatResults(Optional ByVal autounformat As Boolean = False)
        Me.uiResponseMag.TextBox.BackColor = Color.DodgerBlue
        Me.uiResponsePhase.TextBox.BackColor = Color.DodgerBlue
        Me.uiResponseFreq.TextBox.BackColor = Color.DodgerBlue
        Me.uiResponseFreq.TextBox.ForeColor = Color.White
        Me.uiResponseMag.TextBox.ForeColor = Color.White
        Me.uiResponsePhase.TextBox.ForeColor = Color.White
        If autounformat = True Then
            Me.uiTimerResults.Enabled = True
        End If
    End Sub

    Public Sub UnFormatResults()
        Me.uiResponseMag.TextBox.BackColor = SystemColors.Control
        Me.uiResponsePhase.TextBox.BackColor = SystemColors.Control
        Me.uiResponseFreq.TextBox.BackColor = SystemColors.Control
        Me.uiResponseMag.TextBox.ForeColor = Color.Black
        Me.uiResponsePhase.TextBox.ForeColor = Color.Black
        Me.uiResponseFreq.TextBox.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' Tag 0 marks the test as idle. The start click and IsTestRunning both read this value.
    ''' </summary>
    Public Sub SetScreenToStart()
        Me.uiStart.Text = MLString.ml_string(192, "Start")
        Me.uiStart.Tag = 0
    End Sub

    Public Sub SetScreenToStop()
        Me.uiStart.Text = MLString.ml_string(191, "Stop")
        Me.uiStart.Tag = 1
    End Sub

    ''' <summary>
    ''' A Tag that was never set converts to 0, so the test reads as not running until
    ''' SetScreenToStop sets it to 1.
    ''' </summary>
    Public Function IsTestRunning() As Boolean
        Return CInt(Me.uiStart.Tag) = 1
    End Function

#End Region

#Region " Prevent Focus Shift"

    ''' <summary>
    ''' Both buttons stay disabled while the handlers of the raised events run, because the events
    ''' are raised synchronously. This method only writes the "Starting..." or "Stopping..."
    ''' caption, so the final caption depends on a handler calling SetScreenToStart or
    ''' SetScreenToStop.
    ''' </summary>
    Private Sub uiStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiStart.Click
        Me.uiStart.Enabled = False
        Me.uiExit.Enabled = False

        If CInt(Me.uiStart.Tag) = 0 Then
            Me.uiTestFreq.Text = "---"
            Me.uiStart.Text = MLString.ml_string(7840, "Starting...")
            ' Initialization is raised before the start request, so listeners can prepare before
            ' monitoring begins.
            RaiseEvent InitStartMonitoring()
            RaiseEvent StartMonitoring()
        Else
            Me.uiStart.Text = MLString.ml_string(7841, "Stopping...")
            RaiseEvent StopMonitoring()
        End If

        Me.uiStart.Enabled = True
        Me.uiExit.Enabled = True
    End Sub

    Private Sub uiRTMPlotOption_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiRTMPlotOption.CheckedChanged
        If Me.uiRTMPlotOption.Checked Then
            RaiseEvent PlotEnabled()
        Else
            RaiseEvent PlotDisabled()
        End If
    End Sub

    Private Sub uiExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiExit.Click
        Me.Close()
    End Sub


#End Region

#Region " Events About The Form "

    ''' <summary>
    ''' The CancelEventArgs object is passed on unchanged, so a handler can set Cancel to keep the
    ''' form open.
    ''' </summary>
    Private Sub FrequencyResponseView_FormClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        RaiseEvent CloseForm(e)
    End Sub

    Private Sub uiFRMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiFRMode.SelectedIndexChanged
        RaiseEvent ModeChanged()
    End Sub

    Private Sub uiBodePlot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiBodePlot.Click
        RaiseEvent ShowBodePlot()
    End Sub

    Private Sub uiAutoMaxFreq_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiAutoMaxFreq.SelectedIndexChanged
        RaiseEvent AutoMaxFreqChange(sender, e)
    End Sub

    Private Sub uiAutoMinFreq_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiAutoMinFreq.SelectedIndexChanged
        RaiseEvent AutoMinFreqChange(sender, e)
    End Sub

    Private Sub uiAutoMaxFreq_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        RaiseEvent AutoMaxFreqValidate(sender, e)
    End Sub

    Private Sub uiAutoMinFreq_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        RaiseEvent AutoMinFreqValidate(sender, e)
    End Sub

    Private Sub FrequencyResponseView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.uiTestFreqGrp.Visible = False
        ' Both option groups sit at the same spot, so ShowManualOptions and ShowAutoOptions swap
        ' them in place. The form width is then fitted to the right edge of uiFreqRespGroup plus a
        ' 25 pixel margin.
        Me.uiAutoOptionsGroup.Location = Me.uiManualOptionsGroup.Location
        Me.Width = Me.uiFreqRespGroup.Left + Me.uiFreqRespGroup.Width + 25
    End Sub

    ''' <summary>
    ''' The timer is stopped first, so the highlight is cleared only once for each call to
    ''' FormatResults(True).
    ''' </summary>
    Private Sub uiTimerResults_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiTimerResults.Tick
        Me.uiTimerResults.Enabled = False
        UnFormatResults()
    End Sub

    ''' <summary>
    ''' Checks the state again when the timer fires, so a stop that happened after
    ''' AsyncStartMonitoring was called keeps monitoring from restarting.
    ''' </summary>
    Private Sub uiStartFreqResp_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiStartFreqResp.Tick
        Me.uiStartFreqResp.Enabled = False
        If IsTestRunning() Then RaiseEvent StartMonitoring()
    End Sub

    Private Sub FrequencyResponseView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

    End Sub

    ''' <summary>
    ''' The first activation only sets the flag. ScreenActivated is raised only when the form is
    ''' activated again later.
    ''' </summary>
    Private Sub FreqResponseView_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If _initialized = False Then
            _initialized = True
            Return
        End If

        RaiseEvent ScreenActivated()
    End Sub

    Private _initialized As Boolean


    Private Sub FrequencyResponseView_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Each combo box gets its own copy of the uiFRMode font, so all five combo boxes show the
        ' same typeface as the mode selector.
        Me.uiOutputSignal.ComboBox.Font = Me.uiFRMode.Font.Clone()
        Me.uiInputSignal.ComboBox.Font = Me.uiFRMode.Font.Clone()
        Me.uiTestFreqManual.ComboBox.Font = Me.uiFRMode.Font.Clone()
        Me.uiAutoMaxFreq.ComboBox.Font = Me.uiFRMode.Font.Clone()
        Me.uiAutoMinFreq.ComboBox.Font = Me.uiFRMode.Font.Clone()
    End Sub

#End Region

#Region " Delayed Close "

    ''' <summary>
    ''' Any exception thrown by Close during this timer tick is caught and discarded.
    ''' </summary>
    Private Sub uiClose_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiClose.Tick
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub


#End Region

    Private Sub uiManualOptionsGroup_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiManualOptionsGroup.Enter

    End Sub


End Class
