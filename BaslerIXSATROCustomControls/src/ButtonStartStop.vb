Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.Threading

''' <summary>
''' Start/stop toggle whose state lives in Tag: 0 when stopped and 1 when started.
''' </summary>
Public Class ButtonStartStop
    Public Delegate Function ButtonStartStopDelayedEnabledDelegate() As Boolean
    Public Event ButtonEnabled()
    Public Event ButtonDisabled()

    Public Simulate As Boolean = False

    Private _startedText As String
    <Localizable(True), Category("Customize"), DefaultValue("")> _
    Public Property StartedText() As String
        Get
            Return _startedText
        End Get
        Set(ByVal value As String)
            _startedText = value
        End Set
    End Property

    Private _stoppedText As String
    <Localizable(True), Category("Customize"), DefaultValue("")> _
    Public Property StoppedText() As String
        Get
            Return _stoppedText
        End Get
        Set(ByVal value As String)
            _stoppedText = value
        End Set
    End Property

    Private _delayedEnabledFn As ButtonStartStopDelayedEnabledDelegate
    Private _delayedEnabledStatusText As String
    Private _delayTimeout As Integer
    Private _delayPending As Boolean = False

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub SetText(ByVal txt As String)
        uiStatus.Text = txt
    End Sub

    ''' <summary>
    ''' fn is called on a worker thread, so it must not touch controls directly. timeOut is in
    ''' seconds, and fn is polled every 250 ms.
    ''' </summary>
    Public Sub SetDelay(ByVal fn As ButtonStartStopDelayedEnabledDelegate, ByVal statusText As String, Optional ByVal timeOut As Integer = 10)
        _delayedEnabledStatusText = statusText
        _delayedEnabledFn = fn
        _delayTimeout = timeOut
    End Sub

    Public Sub EnableButton(ByVal enable As Boolean)
        _delayPending = False
        If enable Then
            'We are turning the acquire on
            uiStatus.Image = Nothing
            uibtnStartStop.ImageIndex = 1
            Me.Tag = 1
            uiStatus.BackColor = Color.GreenYellow
            uiStatus.Text = _startedText
            ' Refresh paints the new status immediately, before the ButtonEnabled handlers run.
            Me.Refresh()
            RaiseEvent ButtonEnabled()
        Else
            'We are turning the acquire off
            uiStatus.Image = Nothing
            uibtnStartStop.ImageIndex = 0
            Me.Tag = 0
            uiStatus.BackColor = Color.Gainsboro
            uiStatus.Text = _stoppedText
            RaiseEvent ButtonDisabled()
        End If
    End Sub

#Region "Private implementation"

    Private Sub EnableDelay()
        uibtnStartStop.ImageIndex = 0
        uiStatus.BackColor = Color.Yellow
        uiStatus.Text = _delayedEnabledStatusText
        uiStatus.Image = picLoading.Image
        Me.Refresh()
    End Sub

    Private Sub ToggleStartStop()
        If _delayPending Then Exit Sub

        ' The designer starts Tag as the string "0", which CType also converts to 0.
        If CType(Me.Tag, Integer) = 0 Then
            'We are currently off
            If _delayedEnabledFn IsNot Nothing Then
                'Do the delayed enable thing

                EnableDelay()

                ' start the background thread to check the delayed enable function
                Dim work As New ThreadStart(AddressOf MonitorDelay)
                Dim t As New Thread(work)
                ' A background thread does not keep the application alive if it closes while
                ' waiting.
                t.IsBackground = True
                _delayPending = True
                t.Start()
            Else
                EnableStartButton()
            End If
        Else
            'We are currently on
            EnableStopButton()
        End If
    End Sub

    Private Sub ButtonStartStop_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        uiStatus.Text = _stoppedText
    End Sub

    Private Sub ButtonStartStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Click, uibtnStartStop.Click, uiStatus.Click
        ToggleStartStop()
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. UI changes go through EnableStartButton and EnableStopButton,
    ''' which marshal back to the UI thread.
    ''' </summary>
    Private Sub MonitorDelay()

        ' This function checks the delayed enabled function first. If the first check comes back false,
        ' retry four times a second. 

        For x As Integer = 0 To 4 * _delayTimeout - 1

            ' With the default timeout of 10, x runs from 0 to 39. That gives 40 calls with 250 ms
            ' sleeps, about 10 seconds. A timeout of 0 or less skips the loop entirely.
            If _delayedEnabledFn() Then

                ' Got the delayed enable answer, enable the button
                EnableStartButton()
                Exit Sub
            End If

            Thread.Sleep(250)

        Next


        ' Simulate turns a timeout into a start instead of a stop.
        If Simulate Then
            ' If simulated, just go ahead and return true. 
            EnableStartButton()
        Else
            ' The function didn't return true after the timeout seconds
            ' Go ahead and disable the button

            EnableStopButton()
        End If

    End Sub


    Private Sub EnableStartButton()
        If Me.InvokeRequired Then
            ' BeginInvoke queues the call on the UI thread and returns without waiting, so the
            ' worker thread ends right away.
            Me.BeginInvoke(New MethodInvoker(AddressOf EnableStartButton))
        Else
            EnableButton(True)
        End If
    End Sub

    Private Sub EnableStopButton()
        If Me.InvokeRequired Then
            Me.BeginInvoke(New MethodInvoker(AddressOf EnableStopButton))
        Else
            EnableButton(False)
        End If
    End Sub

#End Region

End Class
