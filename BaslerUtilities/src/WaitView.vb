' A wait dialog implementing IStatusView that shows a title, two message lines and an optional
' progress bar, and can run caller-supplied work on a worker thread. Callers usually call
' Initialize first to set the text, the progress range and a WaitViewDelegate, then ShowDialog or
' ShowView. The first Activated or Shown event starts RunCode on a new thread, which passes
' CloseForm, the view and the state object to the delegate, so the work can report progress and
' close the dialog itself. Each public mutator checks InvokeRequired and re-calls itself on the UI
' thread, so worker threads may call them directly.
Imports System.ComponentModel
Imports System.Threading
Imports System.Windows.Forms


Public Class WaitView
    Inherits Form
    Implements IStatusView

#Region "Member Data"
    ' Empty string denotes no value to private members
    Private Const EMPTY_STRING As String = "*EMPTY*"

    ''' <summary>
    ''' While False, PerformProgressStep, SetProgressValue and ResetProgressIndication do nothing;
    ''' only Initialize and the DisplayProgress setter change it.
    ''' </summary>
    Private _usingProgressBar As Boolean = False
    ''' <summary>
    ''' Work set by Initialize and run once per arming by RunCode, with _delegateState as its third
    ''' argument.
    ''' </summary>
    Private _delegate As WaitViewDelegate
    Private _delegateState As Object
    ''' <summary>
    ''' Guards _delegateHasRun, which the UI thread and the worker thread both touch.
    ''' </summary>
    Private _lock As New Object()
    ''' <summary>
    ''' Reset to False by Initialize when a new delegate arrives; set True by the Activated/Shown
    ''' handler before it starts the thread, so one arming starts only one run.
    ''' </summary>
    Private _delegateHasRun As Boolean
    ''' <summary>
    ''' Nothing when the view is standalone; used for centering at Load and as the owner in
    ''' ShowView.
    ''' </summary>
    Private _owner As Windows.Forms.ContainerControl = Nothing
    ''' <summary>
    ''' Set once closing starts by any route, so CloseForm becomes a no-op and running work can poll
    ''' IsClosing to stop.
    ''' </summary>
    Private _isClosing As Boolean = False
    ' Do we want to background image to disappear, and only show the progress bar?
    Private _HideDisplay As Boolean

#End Region

#Region "Constructor"
    Public Sub New()

        ' Chains to the owner constructor with Nothing, so both constructors share one setup path.
        Me.New(Nothing)

    End Sub

    Public Sub New(ByVal owner As ContainerControl)

        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        _owner = owner

        'Add any initialization after the InitializeComponent() call.
        uiProgress.Maximum = 10 ' Max amount in case not set by user
        uiProgress.Step = 1 ' Incremental value in case not set by user

    End Sub

#End Region

#Region "Properties"
    ''' <summary>
    ''' Read through ml_string on every access, not cached, with the literal as the fallback text;
    ''' Initialize uses it when the title argument is the sentinel.
    ''' </summary>
    Public Shared ReadOnly Property DEFAULT_TITLE() As String
        Get
            Return ml_string(51, "Processing, Please Wait...")
        End Get
    End Property

    Public Shared ReadOnly Property DEFAULT_MESS_LINE1() As String
        Get
            Return ml_string(14, "Processing")
        End Get
    End Property

    Public Shared ReadOnly Property DEFAULT_MESS_LINE2() As String
        Get
            Return ml_string(15, "(Please Wait...)")
        End Get
    End Property
#End Region

#Region "Delegates"
    ' Delegates for asynchronous calls sent from other than 
    ' the parent (i.e.; thread) class
    Delegate Sub CloseFormDelegate()
    ''' <summary>
    ''' Mirrors Initialize's ten parameters in order, so Invoke can re-call Initialize with the same
    ''' argument list.
    ''' </summary>
    Delegate Sub InitializeDelegate(ByVal title As String, ByVal messageLine1 As String, ByVal messageLine2 As String, _
                      ByVal showProgressBar As Boolean, ByVal progressBarMax As Integer, ByVal progressBarStep As Integer, _
                      ByVal isTopMost As Boolean, ByVal theDelegate As WaitViewDelegate, ByVal delegateState As Object, _
                      ByVal showCancelButton As Boolean)
    Private Delegate Sub ProgressDelegate(ByVal value As Integer)
    Private Delegate Sub ProgressVisibleDelegate(ByVal state As Boolean)
    Private Delegate Sub MessageDelegate(ByVal message As String)
    ''' <summary>
    ''' Contract for the background work: it runs on the worker thread and gets CloseForm, this view
    ''' as IStatusView and the caller's state, so it should touch the form only through the
    ''' interface members, which marshal to the UI thread.
    ''' </summary>
    Delegate Sub WaitViewDelegate(ByVal closeDelegate As CloseFormDelegate, ByVal view As IStatusView, ByVal state As Object)
    Private Delegate Function ShowDialogDelegate(ByVal owner As ContainerControl) As DialogResult

#End Region
#Region "Override Methods"
    ''' <summary>
    ''' When the owner belongs to another thread, this re-calls itself through owner.Invoke and
    ''' returns the dialog result produced on that thread.
    ''' </summary>
    Overloads Function ShowDialog(ByVal owner As ContainerControl) As DialogResult
        Dim result As DialogResult = DialogResult.OK
        If owner IsNot Nothing AndAlso owner.InvokeRequired Then
            result = CType(owner.Invoke(New ShowDialogDelegate(AddressOf ShowDialog), owner), DialogResult)
        Else
            If owner IsNot Nothing Then
                Me.StartPosition = FormStartPosition.CenterParent
            Else
                Me.StartPosition = FormStartPosition.CenterScreen
            End If
            ' With HideDisplay the form is borderless, zero-sized and fully transparent, yet it is
            ' still shown modally, so it blocks its owner while nothing of it can be seen.
            If Me.HideDisplay Then 'hide the image
                Me.Text = String.Empty
                Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                Me.Width = 0
                Me.Height = 0
                Me.BackColor = Color.White
                Me.AllowTransparency = True
                Me.Opacity = 0
            End If
            ' MyBase.ShowDialog blocks until the form closes; CloseForm sets DialogResult to OK
            ' before closing.
            If owner Is Nothing Then
                result = MyBase.ShowDialog()
            Else
                result = MyBase.ShowDialog(owner)
            End If
        End If
        Return result
    End Function
#End Region
#Region "Property event handlers"
    Public Property HideDisplay As Boolean
        Get
            Return _HideDisplay
        End Get
        Set(ByVal value As Boolean)
            _HideDisplay = value
        End Set
    End Property
#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Activated fires each time the dialog gains focus (and, where no window manager activates
    ''' it, only Shown fires), so the delegate is started only once: the first of them marks it as run.
    ''' </summary>
    Private Sub WaitView_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated, Me.Shown

        Dim delegateHasRun As Boolean

        ' If delegate exists AND has not run, run it.
        If _delegate IsNot Nothing Then

            ' Reading and setting the flag inside one lock acts as a test-and-set, so when
            ' Activated and Shown both fire, only the first starts a thread.
            SyncLock (_lock)
                delegateHasRun = Me._delegateHasRun
                Me._delegateHasRun = True
            End SyncLock

            If delegateHasRun = False Then

                ' One can set the name of a thread at any time, but only once.
                Dim newThread As New Threading.Thread(AddressOf RunCode) With {
                    .Name = "WaitViewRunCodeThread",
                    .CurrentUICulture = SelectedLanguage.SelectedCulture
                }
                ' The thread is left in the foreground (the Thread default), so the process keeps
                ' running until the delegate returns.
                newThread.Start()

            End If

        End If

    End Sub

    Private Sub WaitView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Uses the owner given to the constructor, which can differ from the owner passed to
        ' ShowDialog.
        FormUtils.CenterChildFormInOwner(Me, _owner, False)
    End Sub

    Private Sub WaitView_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        _isClosing = True

    End Sub

#End Region

#Region "IStatusView Interface Implementation"

    Public Property Status() As IStatusView.StatusMessages = IStatusView.StatusMessages.Unknown Implements IStatusView.Status

    Public Property DisplayProgress() As Boolean Implements IStatusView.DisplayProgress

        Get
            DisplayProgress = uiProgress.Visible
        End Get

        Set(ByVal value As Boolean)
            ' Setting this also turns the progress updates that are gated by _usingProgressBar on
            ' or off.
            SetProgressVisibleState(value)
        End Set

    End Property

    Public ReadOnly Property ThisForm() As Form Implements IStatusView.ThisForm
        Get
            ThisForm = Me
        End Get
    End Property

    Public ReadOnly Property Message1() As String Implements IStatusView.Message1
        Get
            Message1 = uiWaitMessage1.Text
        End Get
    End Property

    Public ReadOnly Property Message2() As String Implements IStatusView.Message2
        Get
            Message2 = uiWaitMessage2.Text
        End Get
    End Property

    Public ReadOnly Property IsClosing() As Boolean Implements IStatusView.IsClosing
        Get
            IsClosing = _isClosing
        End Get
    End Property

    ''' <summary>
    ''' Example: Initialize(messageLine1:="Copying") gives DEFAULT_TITLE, "Copying",
    ''' DEFAULT_MESS_LINE2, a hidden bar with Maximum 100 and Step 1, a topmost form without a
    ''' control box, and no change to any earlier delegate.
    ''' </summary>
    Public Sub Initialize(Optional ByVal title As String = "*EMPTY*", Optional ByVal messageLine1 As String = "*EMPTY*", Optional ByVal messageLine2 As String = "*EMPTY*", _
                  Optional ByVal showProgressBar As Boolean = False, Optional ByVal progressBarMax As Integer = 100, Optional ByVal progressBarStep As Integer = 1, _
                  Optional ByVal isTopMost As Boolean = True, Optional ByVal theDelegate As WaitViewDelegate = Nothing, Optional ByVal delegateState As Object = Nothing, _
                  Optional ByVal showCancelButton As Boolean = False) Implements IStatusView.InitializeStatus

        ' Invoke is synchronous, so on return the form has already been updated.
        If Me.InvokeRequired = True Then
            Me.Invoke(New InitializeDelegate(AddressOf Initialize), title, messageLine1, messageLine2, showProgressBar, progressBarMax, progressBarStep, isTopMost, theDelegate, delegateState, showCancelButton)
        Else

            ' Do we want default values?
            If title = EMPTY_STRING Then title = DEFAULT_TITLE
            If messageLine1 = EMPTY_STRING Then messageLine1 = DEFAULT_MESS_LINE1
            If messageLine2 = EMPTY_STRING Then messageLine2 = DEFAULT_MESS_LINE2

            ' Note that NOT initializing any parameter results in resetting message string to empty.
            Me.Text = title
            uiWaitMessage1.Text = messageLine1
            uiWaitMessage2.Text = messageLine2

            ' Reset this back anyway otherwise if finished long process with progress bar,
            ' second process without progress bar, we'll reset it here.
            uiProgress.Visible = False
            uiProgress.Maximum = progressBarMax
            uiProgress.Step = progressBarStep
            uiProgress.Value = 0 ' Reset progress value as well

            Me.TopMost = isTopMost

            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            ' The title-bar control box is the only cancel the user gets; closing through it
            ' raises FormClosing, which sets _isClosing.
            Me.ControlBox = showCancelButton

            ' Initialize only ever turns _usingProgressBar on; a bar left over from earlier work
            ' stays enabled for updates until DisplayProgress is set to False.
            If showProgressBar = True Then
                _usingProgressBar = True
                uiProgress.Visible = True
            End If

            ' Will be null if not initialized that way. Allow to insert a delegate on the fly if needed.
            If Not theDelegate Is Nothing Then
                _delegate = theDelegate
                _delegateState = delegateState
                SyncLock (_lock)
                    _delegateHasRun = False
                End SyncLock
            End If

        End If ' InvokeRequired 

    End Sub

    Public Sub CloseView() Implements IStatusView.CloseView
        CloseForm()
    End Sub

    ''' <summary>
    ''' Shows the form without blocking: it first moves onto the owner's thread when the owner is a
    ''' Form, then onto this form's own thread, before calling Show.
    ''' </summary>
    Public Sub ShowView() Implements IStatusView.ShowView

        ' Check for valid owner, otherwise will show in standalone form.
        If (Not _owner Is Nothing) AndAlso (TypeOf _owner Is Form) Then
            Dim ownerForm As Form = DirectCast(_owner, Form)
            If ownerForm.InvokeRequired = True Then
                ownerForm.Invoke(New MethodInvoker(AddressOf ShowView))
                Return
            End If
        End If

        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf ShowView))
        Else

            Me.Show(_owner)
            ' Refresh repaints at once, since the UI thread may be busy with work right after
            ' Show.
            Me.Refresh()

        End If

    End Sub

    ''' <summary>
    ''' A negative stepValue means use the control's Step; either way the value stops at Maximum,
    ''' e.g. with Maximum 10, Value 8 and Step 5, the default call adds the 2 that remain and
    ''' reaches 10, while PerformProgressStep(1) gives 9.
    ''' </summary>
    Public Sub PerformProgressStep(Optional ByVal stepValue As Integer = -1) Implements IStatusView.PerformProgressStep

        If Me.InvokeRequired Then

            Me.Invoke(New ProgressDelegate(AddressOf PerformProgressStep), stepValue)

        Else

            If _usingProgressBar = True Then

                Dim availStep As Integer = uiProgress.Maximum - uiProgress.Value

                ' if value is positive, we do a definite step.
                If stepValue >= 0 Then

                    If availStep <= stepValue Then
                        uiProgress.Value += availStep
                    Else
                        uiProgress.Value += stepValue
                    End If

                Else

                    If availStep <= uiProgress.Step Then
                        uiProgress.Value += availStep
                    Else
                        uiProgress.PerformStep()
                    End If

                End If

                Me.Refresh()

            End If

        End If

    End Sub

    Public Sub SetProgressValue(ByVal value As Integer) Implements IStatusView.SetProgressValue

        ' Only marshals once the window handle exists; before that it sets the control directly on
        ' the calling thread.
        If Me.InvokeRequired AndAlso Me.IsHandleCreated Then
            Me.Invoke(New ProgressDelegate(AddressOf SetProgressValue), value)
        Else

            If _usingProgressBar = True Then
                ' Values at or above Maximum are clamped, e.g. 150 with Maximum 100 shows 100.
                If value < uiProgress.Maximum Then
                    uiProgress.Value = value
                Else
                    uiProgress.Value = uiProgress.Maximum
                End If
                Me.Refresh()
            End If

        End If

    End Sub

    Public Sub UpdateMessage1(ByVal message As String) Implements IStatusView.UpdateMessage1

        If Me.InvokeRequired = True Then
            Me.Invoke(New MessageDelegate(AddressOf UpdateMessage1), message)
        Else
            uiWaitMessage1.Text = message
            ' Forces a repaint so the new text appears even while the UI thread runs long work.
            Me.Refresh()
        End If

    End Sub

    Public Sub UpdateMessage2(ByVal message As String) Implements IStatusView.UpdateMessage2

        If Me.InvokeRequired = True Then
            Me.Invoke(New MessageDelegate(AddressOf UpdateMessage2), message)
        Else
            uiWaitMessage2.Text = message
            Me.Refresh()
        End If

    End Sub

    ' Names a device plug-in uses for the two message lines.
    Public Sub UpdateMessLine1(ByVal message As String)
        ' Forwards to the IStatusView members so these names get the same marshaling.
        UpdateMessage1(message)
    End Sub

    Public Sub UpdateMessLine2(ByVal message As String)
        UpdateMessage2(message)
    End Sub

    Public Sub ResetProgressIndication() Implements IStatusView.ResetProgressIndication

        If Me.InvokeRequired = True Then
            Me.Invoke(New MethodInvoker(AddressOf ResetProgressIndication))
        Else

            ' Ignored unless the bar is in use, like the other value updates.
            If _usingProgressBar = True Then
                uiProgress.Value = 0
                Me.Refresh()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Unlike the value updates, this is not gated by _usingProgressBar, so the range can be set
    ''' before the bar is shown; later PerformProgressStep calls clamp against the new Maximum.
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

#End Region

#Region "Helpers"

    ''' <summary>
    ''' Handed to the work as closeDelegate, so it is usually called from the worker thread; any
    ''' exception from closing is swallowed.
    ''' </summary>
    Private Sub CloseForm()

        Try

            If Not (_isClosing) Then

                If Me.InvokeRequired Then
                    Me.Invoke(New CloseFormDelegate(AddressOf CloseForm))
                Else
                    ' This DialogResult becomes the return value of a pending ShowDialog.
                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                End If ' invoke required

            End If ' is Closing

        Catch ex As Exception

            ' If can't close this form for whatever reason, at least gracefully trap this
            ' Usually told by IStatusView to close and is in transition to naturally closing.

        End Try

    End Sub

    ''' <summary>
    ''' Runs on the worker thread and calls the delegate synchronously; if the delegate returns
    ''' without calling CloseForm, the dialog stays open.
    ''' </summary>
    Private Sub RunCode()

        SyncLock (_lock)
            _delegateHasRun = True
        End SyncLock

        _delegate.Invoke(AddressOf CloseForm, Me, _delegateState)

    End Sub

    ''' <summary>
    ''' Backs the DisplayProgress setter, keeping the update gate and the bar's visibility in step.
    ''' </summary>
    Private Sub SetProgressVisibleState(ByVal state As Boolean)

        If Me.InvokeRequired Then
            Me.Invoke(New ProgressVisibleDelegate(AddressOf SetProgressVisibleState), state)
        Else

            _usingProgressBar = state
            uiProgress.Visible = state

        End If

    End Sub
#End Region

End Class
