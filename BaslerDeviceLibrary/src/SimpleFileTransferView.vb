' Provides a dockable status window for file transfers: a title, two message lines, a progress bar
' and Cancel/Close buttons. Every method that touches controls re-invokes itself on the UI thread,
' so a worker thread may call any of them. InitializeStatus must run before the window is shown,
' since it stores the optional work delegate. The first Activated or Shown event then runs that
' delegate on a new thread, handing it CloseForm so the work can close the window when it ends.
' Progress updates clamp at Maximum and rewrite the second line as a byte count. Cancel only
' raises a flag that the worker must poll.
Imports Basler.Utilities

Public Class SimpleFileTransferView
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent
    Implements IStatusView

    Public Delegate Sub InitializeStatusDelegate(ByVal title As String, _
        ByVal messageLine1 As String, _
        ByVal messageLine2 As String, _
        ByVal showProgressBar As Boolean, _
        ByVal progressBarMax As Integer, _
        ByVal progressBarStep As Integer, _
        ByVal isTopMost As Boolean, _
        ByVal theDelegate As Utilities.WaitView.WaitViewDelegate, _
        ByVal delegateState As Object, _
        ByVal showCancelButton As Boolean)

    Private Delegate Sub MessageDelegate(ByVal message As String)
    Private Delegate Sub ProgressDelegate(ByVal value As Integer)
    Private Delegate Sub ProgressVisibleDelegate(ByVal state As Boolean)

    ''' <summary>
    ''' Default for the optional text parameters, so InitializeStatus can tell an omitted argument
    ''' apart from a supplied one and substitute the WaitView defaults.
    ''' </summary>
    Private Const EMPTY_STRING As String = "*EMPTY*"
    ''' <summary>
    ''' Set by the Cancel button and cleared only by Initialize. Nothing here stops the transfer;
    ''' the worker has to read CancelTransfer itself.
    ''' </summary>
    Dim _cancelTransfer As Boolean = False
    Dim _delegate As Utilities.WaitView.WaitViewDelegate
    Dim _delegateState As Object
    ''' <summary>
    ''' Guards _delegateHasRun so repeated Activated/Shown events start at most one worker thread.
    ''' </summary>
    Dim _lock As Object = New Object()
    Dim _delegateHasRun As Boolean
    ''' <summary>
    ''' Set only by InitializeStatus when showProgressBar is True and never cleared here; while
    ''' False, the step, value and reset methods do nothing.
    ''' </summary>
    Dim _usingProgressBar As Boolean = False
    Dim _status As IStatusView.StatusMessages = IStatusView.StatusMessages.MessageOK

    Public Sub New()
        InitializeComponent()
    End Sub

    ReadOnly Property CancelTransfer() As Boolean
        Get
            Return _cancelTransfer
        End Get
    End Property

    ''' <summary>
    ''' Resets the view between transfers and disables Cancel until InitializeStatus is called with
    ''' showCancelButton True.
    ''' </summary>
    Public Sub Initialize()
        _cancelTransfer = False
        uiStatusMessage.Text = ""
        uiStatusMessage2.Text = ""

        uiCancelButton.Enabled = False
        uiCloseButton.Enabled = True
    End Sub

    Private Sub uiCancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiCancelButton.Click
        _cancelTransfer = True
    End Sub

    Private Sub uiCloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiCloseButton.Click
        Close()
    End Sub

    ''' <summary>
    ''' Only stored; changing it has no effect on the display.
    ''' </summary>
    Property Status() As IStatusView.StatusMessages Implements IStatusView.Status
        Get
            Status = _status
        End Get
        Set(ByVal Value As IStatusView.StatusMessages)
            _status = Value
        End Set
    End Property

    Property DisplayProgress() As Boolean Implements IStatusView.DisplayProgress
        Get
            DisplayProgress = uiProgress.Visible
        End Get
        Set(ByVal Value As Boolean)
            SetProgressVisibleState(Value)
        End Set
    End Property

    ReadOnly Property ThisForm() As System.Windows.Forms.Form Implements IStatusView.ThisForm
        Get
            ThisForm = Me
        End Get
    End Property

    ReadOnly Property Message1() As String Implements IStatusView.Message1
        Get
            Message1 = uiStatusMessage.Text
        End Get
    End Property

    ReadOnly Property Message2() As String Implements IStatusView.Message2
        Get
            Message2 = uiStatusMessage2.Text
        End Get
    End Property

    ReadOnly Property IsClosing() As Boolean Implements IStatusView.IsClosing
        Get
            Return False
        End Get
    End Property

    Public Sub InitializeStatus(Optional ByVal title As String = EMPTY_STRING, _
    Optional ByVal messageLine1 As String = EMPTY_STRING, _
    Optional ByVal messageLine2 As String = EMPTY_STRING, _
    Optional ByVal showProgressBar As Boolean = False, _
    Optional ByVal progressBarMax As Integer = 100, _
    Optional ByVal progressBarStep As Integer = 1, _
    Optional ByVal isTopMost As Boolean = True, _
    Optional ByVal theDelegate As Utilities.WaitView.WaitViewDelegate = Nothing, _
    Optional ByVal delegateState As Object = Nothing, _
    Optional ByVal showCancelButton As Boolean = False) Implements IStatusView.InitializeStatus

        ' Invoke blocks the calling thread until the same call has run on the UI thread with
        ' identical arguments.
        If Me.InvokeRequired Then
            Me.Invoke(New InitializeStatusDelegate(AddressOf InitializeStatus), title, messageLine1, messageLine2, showProgressBar, progressBarMax, progressBarStep, isTopMost, theDelegate, delegateState, showCancelButton)
        Else
            If title = EMPTY_STRING Then
                title = Utilities.WaitView.DEFAULT_TITLE
            End If

            If messageLine1 = EMPTY_STRING Then
                messageLine1 = Utilities.WaitView.DEFAULT_MESS_LINE1
            End If

            If messageLine2 = EMPTY_STRING Then
                messageLine2 = Utilities.WaitView.DEFAULT_MESS_LINE2
            End If

            Text = title
            uiStatusMessage.Text = messageLine1
            uiStatusMessage2.Text = messageLine2

            ' The bar is hidden and reset to zero first, then shown again only when requested, so
            ' a reused view starts from an empty bar.
            uiProgress.Visible = False
            uiProgress.Maximum = progressBarMax
            uiProgress.Step = progressBarStep
            uiProgress.Value = 0


            TopMost = isTopMost
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            ' Cancel is only ever enabled here, so an earlier enabled state persists unless
            ' Initialize has run.
            If showCancelButton Then uiCancelButton.Enabled = True

            ' A Nothing delegate leaves any previously stored delegate and state in place.
            If theDelegate IsNot Nothing Then
                _delegate = theDelegate
                _delegateState = delegateState
            End If

            If showProgressBar Then
                _usingProgressBar = True
                uiProgress.Visible = True
            End If
        End If
    End Sub

    Public Sub CloseView() Implements IStatusView.CloseView
        CloseForm()
    End Sub

    Public Sub ShowView() Implements IStatusView.ShowView
        Me.Show()
    End Sub

    ''' <summary>
    ''' The default of -1, like any negative value, advances by the bar's own Step. Example: Maximum
    ''' 100, Value 95, stepValue 10 gives 5 remaining steps, which is at most 10, so Value becomes
    ''' exactly 100.
    ''' </summary>
    Public Sub PerformProgressStep(Optional ByVal stepValue As Integer = -1) Implements IStatusView.PerformProgressStep
        Dim RemainingSteps As Integer

        If Me.InvokeRequired Then
            Me.Invoke(New ProgressDelegate(AddressOf PerformProgressStep), stepValue)
        Else
            If _usingProgressBar Then
                RemainingSteps = uiProgress.Maximum - uiProgress.Value
                If (stepValue >= 0) Then
                    If (RemainingSteps <= stepValue) Then 'Don't allow the progress bar to attempt to step past the maximum value.
                        uiProgress.Value += (RemainingSteps)
                    Else
                        uiProgress.Value += stepValue
                    End If
                Else                                      'stepValue was not specified.
                    ' When no step is given, the same clamp is applied against Step, so the bar
                    ' fills exactly instead of overshooting.
                    If (RemainingSteps <= uiProgress.Step) Then
                        uiProgress.Value += RemainingSteps 'Don't allow the progress bar to attempt to step past the maximum value.
                    Else
                        uiProgress.PerformStep()
                    End If
                End If
                ' Reports the bar's value as a byte count with thousands separators, for example
                ' 12345 becomes "12,345 Bytes Sent" under a culture that uses commas.
                UpdateMessage2(String.Format(ml_string(84, "{0} Bytes Sent"), Format(uiProgress.Value, "#,##0")))
                Refresh()
            End If
        End If
    End Sub

    Public Sub SetProgressValue(ByVal value As Integer) Implements IStatusView.SetProgressValue
        If Me.InvokeRequired Then
            Me.Invoke(New ProgressDelegate(AddressOf SetProgressValue), value)
        Else
            If _usingProgressBar Then
                ' Only the upper bound is clamped; anything at or above Maximum pins the bar to
                ' full.
                If value < uiProgress.Maximum Then
                    uiProgress.Value = value
                Else
                    uiProgress.Value = uiProgress.Maximum
                End If

                UpdateMessage2(String.Format(ml_string(84, "{0} Bytes Sent"), Format(uiProgress.Value, "#,##0")))
                Refresh()
            End If
        End If
    End Sub

    Public Sub UpdateMessage1(ByVal message As String) Implements IStatusView.UpdateMessage1
        If Me.InvokeRequired Then
            Me.Invoke(New MessageDelegate(AddressOf UpdateMessage1), message)
        Else
            uiStatusMessage.Text = message
            Refresh()
        End If
    End Sub

    Public Sub UpdateMessage2(ByVal message As String) Implements IStatusView.UpdateMessage2
        If Me.InvokeRequired Then
            Me.Invoke(New MessageDelegate(AddressOf UpdateMessage2), message)
        Else
            uiStatusMessage2.Text = message
            Refresh()
        End If
    End Sub

    Public Sub ResetProgressIndication() Implements IStatusView.ResetProgressIndication
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf ResetProgressIndication))
        Else
            If _usingProgressBar Then
                uiProgress.Value = 0
                Refresh()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike the step methods, this applies whether or not the progress bar is in use.
    ''' </summary>
    Public Sub UpdateProgressMax(ByVal maxValue As Integer) Implements IStatusView.UpdateProgressMax
        If Me.InvokeRequired Then
            Me.Invoke(New ProgressDelegate(AddressOf UpdateProgressMax), maxValue)
        Else
            uiProgress.Maximum = maxValue
        End If
    End Sub

    Public Sub UpdateProgressStep(ByVal stepValue As Integer) Implements IStatusView.UpdateProgressStep
        If Me.InvokeRequired Then
            Me.Invoke(New ProgressDelegate(AddressOf UpdateProgressStep), stepValue)
        Else
            uiProgress.Step = stepValue
        End If
    End Sub

    ''' <summary>
    ''' Backs the DisplayProgress setter. It does not touch _usingProgressBar, so showing the bar
    ''' this way does not enable progress updates.
    ''' </summary>
    Private Sub SetProgressVisibleState(ByVal state As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New ProgressVisibleDelegate(AddressOf SetProgressVisibleState), state)
        Else
            uiProgress.Visible = state
        End If
    End Sub

    ''' <summary>
    ''' Activated can fire many times (and, where no window manager activates the dialog, only Shown
    ''' fires); the first of them sets the flag, so later ones start no new thread.
    ''' </summary>
    Private Sub View_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated, Me.Shown
        If _delegate IsNot Nothing Then
            Dim delegateRan As Boolean

            SyncLock (_lock)
                delegateRan = _delegateHasRun
                _delegateHasRun = True
            End SyncLock

            ' The worker gets the selected language as its UI culture, so ml_string lookups made
            ' from it resolve in that language.
            If Not delegateRan Then
                ' The thread is not marked IsBackground, so it keeps the process alive until the
                ' delegate returns.
                Dim backgroundThread As New System.Threading.Thread(AddressOf RunCode)
                backgroundThread.CurrentUICulture = SelectedLanguage.SelectedCulture
                backgroundThread.Start()
            End If
        End If
    End Sub

    Private Sub RunCode()
        SyncLock (_lock)
            _delegateHasRun = True
        End SyncLock

        ' The delegate receives a callback that closes this window, the view itself for status
        ' calls, and the state given to InitializeStatus.
        _delegate(AddressOf CloseForm, Me, _delegateState)
    End Sub

    ''' <summary>
    ''' Safe to call from the worker thread because it marshals itself, which is why it is handed to
    ''' the delegate and also used by CloseView.
    ''' </summary>
    Private Sub CloseForm()
        If Me.InvokeRequired Then
            Me.Invoke(New WaitView.CloseFormDelegate(AddressOf CloseForm))
        Else
            Me.Close()
        End If
    End Sub
End Class
