Imports System.ComponentModel
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DeviceLibrary

Partial Friend Class TimeResponseView
    Inherits MainLibrary.BaseSettingsView

#Region "Events"

    Public Event StartTimeResponse()
    Public Event TimeDelayReached()
    Public Event StopTimeResponse()
    Public Event TestSignalChanged()
    Public Event CloseForm(e As CancelEventArgs)

#End Region

#Region "Constructors - Destructors - Shared"

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region "Variables"

    Dim _initialized As Boolean

#End Region

#Region "Methods"

    Private Sub uiStart_Click(sender As Object, e As EventArgs) Handles uiStart.Click
        ' Tag holds the run state: 0 stopped, 1 running. The designer stores it as the string "0",
        ' so CInt is needed before comparing.
        If CInt(uiStart.Tag) = 0 Then
            uiStart.Tag = 1
            uiStart.Text = ml_string(191, "Stop")
            RaiseEvent StartTimeResponse()
        Else
            uiStart.Tag = 0
            uiStart.Text = ml_string(192, "Start")
            RaiseEvent StopTimeResponse()
        End If
    End Sub

    Public Sub ResetTest()
        ' Resets only the button; unlike a click, this raises no StopTimeResponse.
        uiStart.Tag = 0
        uiStart.Text = ml_string(192, "Start")
    End Sub
    Public Function IsTestRunning() As Boolean
        Return (CInt(uiStart.Tag) = 1)
    End Function

    Public Sub StopTest()
        If Me.IsTestRunning Then
            ' Goes through the click handler so the Tag, the caption and StopTimeResponse change
            ' together.
            uiStart.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Event to let the base class Generator_TimeResponse know that the Test Signal has been changed.  It just forwards the event.
    ''' </summary>
    Private Sub uiSTSSignal_SelectedIndexChanged(sender As Object, e As EventArgs) Handles uiSTSSignal.SelectedIndexChanged
        RaiseEvent TestSignalChanged()
    End Sub

    ''' <summary>
    ''' The test signal settings should be disabled while the test is running or enabled when the test is stopped
    ''' </summary>
    ''' <param name="enable">enable the fields (true) or disable the fields (false)</param>
    Public Sub EnableTestSignalControls(enable As Boolean)
        ' The uiSTSSignal selector is not included here, so its state is left as it is.
        uiSTSMagnitude.Enabled = enable
        uiSTSFrequency.Enabled = enable
        uiSTSOffset.Enabled = enable
        uiSTSDuration.Enabled = enable
    End Sub

    Public Sub EnableSweepFreqControls(enable As Boolean)
        uiSSFSweepType.Enabled = enable
        uiSSFFreqStep.Enabled = enable
        uiSSFStartFreq.Enabled = enable
        uiSSFStopFreq.Enabled = enable
    End Sub

    Private Sub uiExit_Click(sender As Object, e As EventArgs) Handles uiExit.Click
        Me.Close()
    End Sub

    Private Sub TimeResponseView_FormClosing(sender As Object, e As CancelEventArgs) Handles Me.FormClosing
        ' The host may set e.Cancel to keep the window open.
        RaiseEvent CloseForm(e)
    End Sub

    Private Sub uiTRTimeDelay_Load(sender As Object, e As EventArgs)

    End Sub

    Private Sub uiTimeDelayTimer_Tick(sender As Object, e As EventArgs) Handles uiTimeDelayTimer.Tick
        ' Raised on every tick while the timer is enabled.
        RaiseEvent TimeDelayReached()
    End Sub

#End Region

End Class
