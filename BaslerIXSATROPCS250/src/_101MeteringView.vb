' Drives a breaker control panel with two-press trip and close buttons, plus informational and
' blocked tag buttons. The first press of Trip or Close sends a select command and arms that
' choice. A second press of the same button sends the operate command and disarms it. While a
' choice is armed, a blink timer toggles the shared selected LED and a select timer clears the
' choice when it expires. Timer events arrive on thread-pool threads, so each method that touches
' controls checks InvokeRequired and re-enters itself on the UI thread.
Option Explicit On
Option Strict On

Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary.BaseController
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO
Imports Basler.ShapeControls

Imports System.Drawing
Imports System.Timers
Imports System.Windows.Forms

Public Class _101MeteringView
#Region "Data"

    Private _enabled As Boolean
    ''' <summary>
    ''' True while the info LED reports a nonzero state; it decides whether the info button sends a
    ''' tag or an untag, and it lights the tagged rectangle.
    ''' </summary>
    Private _TaggedInformational As Boolean
    ''' <summary>
    ''' True while the block LED reports a nonzero state; it makes uiClose_Click show a message
    ''' instead of sending, and it keeps the info button disabled in SetEnabled.
    ''' </summary>
    Private _TaggedBlocked As Boolean
    Private _controller As _101Controller
    ''' <summary>
    ''' Tag-type values passed to SendTagKey: Inform from the info button, Block from the block
    ''' button.
    ''' </summary>
    Private Inform As String = "1"
    Private Block As String = "2"
    ''' <summary>
    ''' Command values sent with both the select and operate keys: SetOrTrip from the Trip button,
    ''' ResetOrClose from the Close button.
    ''' </summary>
    Private SetOrTrip As String = "1"
    Private ResetOrClose As String = "2"
    Private _isTripSelected As Boolean
    Private _isCloseSelected As Boolean
    ''' <summary>
    ''' Select timeout in milliseconds (25000 ms = 25 s); it is reassigned as the interval each time
    ''' a selection is armed.
    ''' </summary>
    Private _selectTime As Integer = 25000

    ''' <summary>
    ''' AutoReset is left at its default, but the elapsed handler disarms the selection and that
    ''' setter stops the timer, so it fires once per selection.
    ''' </summary>
    Private WithEvents _selectTripTimer As New System.Timers.Timer(_selectTime)
    Private WithEvents _selectCloseTimer As New System.Timers.Timer(_selectTime)
    ''' <summary>
    ''' Blink half-period in milliseconds: the LED spends 500 ms on, then 500 ms off.
    ''' </summary>
    Private _blinkTime As Integer = 500
    ''' <summary>
    ''' Shared by both blink timers and read by UpdateSelectedLED; arming one selection clears the
    ''' other, so one blink timer drives it at a time.
    ''' </summary>
    Private _blinkStateOn As Boolean

    ''' <summary>
    ''' Each blink handler stops its timer and restarts it only while its selection is still armed,
    ''' so the next tick is scheduled after the current one has run.
    ''' </summary>
    Private WithEvents _tripBlinkTimer As New System.Timers.Timer(_blinkTime)
    Private WithEvents _closeBlinkTimer As New System.Timers.Timer(_blinkTime)

    ''' <summary>
    ''' Setting the value stores it and then applies it to the controls, which also re-reads the tag
    ''' LEDs and refreshes the tag button captions.
    ''' </summary>
    Property Enabled() As Boolean
        Get
            Return _enabled
        End Get
        Set(ByVal value As Boolean)
            _enabled = value
            SetEnabled(value)
        End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' The setter starts or stops the close blink and select timers through SetIsCloseSelected, so
    ''' assigning this property is how close is armed or disarmed.
    ''' </summary>
    Private Property IsCloseSelected() As Boolean
        Get
            Return _isCloseSelected
        End Get
        Set(ByVal value As Boolean)
            _isCloseSelected = value
            SetIsCloseSelected(value)
        End Set
    End Property

    Private Property IsTripSelected() As Boolean
        Get
            Return _isTripSelected
        End Get
        Set(ByVal value As Boolean)
            _isTripSelected = value
            SetIsTripSelected(value)
        End Set
    End Property

    ''' <summary>
    ''' Casts to _101Controller, so a controller of another type throws InvalidCastException here;
    ''' the click handlers send through this typed reference.
    ''' </summary>
    Public Overloads Overrides Sub Initialize(ByVal controller As BaseController)
        _controller = CType(controller, _101Controller)
        MyBase.Controller = controller

        uiTrip.FlatStyle = Windows.Forms.FlatStyle.Standard
        uiClose.FlatStyle = Windows.Forms.FlatStyle.Standard

        uiSelectedMessage.Text = ""
    End Sub

    ''' <summary>
    ''' While close stays armed, it toggles the LED and restarts the timer for another 500 ms; once
    ''' close is disarmed, it forces the LED off and does not restart.
    ''' </summary>
    Private Sub _closeBlinkTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles _closeBlinkTimer.Elapsed
        _closeBlinkTimer.Stop()
        If IsCloseSelected Then
            _blinkStateOn = Not _blinkStateOn
            UpdateSelectedLED()
            _closeBlinkTimer.Interval = _blinkTime
            _closeBlinkTimer.Start()
        Else
            _blinkStateOn = False
            UpdateSelectedLED()
        End If

    End Sub

    ''' <summary>
    ''' Fires when 25 s pass without a second Close press: it disarms close, turns the LED off and
    ''' clears the message, so the next press starts again with a select.
    ''' </summary>
    Private Sub _selectCloseTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles _selectCloseTimer.Elapsed
        IsCloseSelected = False
        _blinkStateOn = False
        UpdateSelectedLED()
        ControlHelpers.SetControlText(uiSelectedMessage, "")
    End Sub

    ''' <summary>
    ''' Trip counterpart of the close timeout, with the same steps.
    ''' </summary>
    Private Sub _selectTripTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles _selectTripTimer.Elapsed
        IsTripSelected = False
        _blinkStateOn = False
        UpdateSelectedLED()
        ControlHelpers.SetControlText(uiSelectedMessage, "")
    End Sub

    Private Sub _tripBlinkTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles _tripBlinkTimer.Elapsed
        _tripBlinkTimer.Stop()
        If IsTripSelected Then
            _blinkStateOn = Not _blinkStateOn
            UpdateSelectedLED()
            _tripBlinkTimer.Interval = _blinkTime
            _tripBlinkTimer.Start()
        Else
            _blinkStateOn = False
            UpdateSelectedLED()
        End If

    End Sub

    ''' <summary>
    ''' With close not armed, sends a select with the close value and arms close. With close armed,
    ''' sends the operate command with the same value and disarms it. While blocked, only a message
    ''' is shown.
    ''' </summary>
    Private Sub uiClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiClose.Click
        If Not _TaggedBlocked Then
            Dim x As String
            Dim v As String
            If IsCloseSelected Then
                x = AppCommonKeys.Operate101
                v = ResetOrClose
                _controller.App.SaveAndSendDataToDevice(v, x, Me, String.Format("Operate Key: {0} = Value: {1}", x, v), True, False, False, True, False, True)
                ' Disarming stops both close timers, so the LED is switched off here because the
                ' stopped blink timer will not run again to do it.
                IsCloseSelected = False
                _blinkStateOn = False
                UpdateSelectedLED()
                ControlHelpers.SetControlText(uiSelectedMessage, "")
            Else
                x = AppCommonKeys.Select101
                v = ResetOrClose
                _controller.App.SaveAndSendDataToDevice(v, x, Me, String.Format("Select Key: {0} = Value: {1}", x, v), True, False, False, True, False, True)
                ' Arming close starts its blink timer and its 25 s timeout; disarming trip stops
                ' trip's timers, leaving the shared blink flag to the close timer.
                IsCloseSelected = True
                IsTripSelected = False
                ControlHelpers.SetControlText(uiSelectedMessage, "Close Selected")
            End If
        Else
            ShowBlockedMessage()
        End If

    End Sub

    ''' <summary>
    ''' Same two-press select-then-operate sequence as uiClose_Click, sending SetOrTrip.
    ''' </summary>
    Private Sub uiTrip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiTrip.Click
        Dim x As String
        Dim v As String
        If IsTripSelected Then
            x = AppCommonKeys.Operate101
            v = SetOrTrip
            _controller.App.SaveAndSendDataToDevice(v, x, Me, String.Format("Operate Key: {0} = Value: {1}", x, v), True, False, False, True, False, True)
            IsTripSelected = False
            _blinkStateOn = False
            UpdateSelectedLED()
            ControlHelpers.SetControlText(uiSelectedMessage, "")
        Else
            x = AppCommonKeys.Select101
            v = SetOrTrip
            _controller.App.SaveAndSendDataToDevice(v, x, Me, String.Format("Select Key: {0} = Value: {1}", x, v), True, False, False, True, False, True)
            IsTripSelected = True
            IsCloseSelected = False
            ControlHelpers.SetControlText(uiSelectedMessage, "Trip Selected")
        End If

    End Sub

    ''' <summary>
    ''' Sends a tag when not informationally tagged and an untag when tagged; the flag itself
    ''' changes only when Update101Buttons reads the info LED again.
    ''' </summary>
    Private Sub uiInfoButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiInfoButton.Click
        If Not _TaggedInformational Then
            _controller.SendTagKey(Inform, AppCommonKeys.Tag101)
        Else
            _controller.SendTagKey(Inform, AppCommonKeys.Untag101)
        End If
    End Sub

    ''' <summary>
    ''' Same tag/untag choice as the info button, driven by the blocked flag and sending the Block
    ''' type.
    ''' </summary>
    Private Sub uiBlockButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiBlockButton.Click
        If Not _TaggedBlocked Then
            _controller.SendTagKey(Block, AppCommonKeys.Tag101)
        Else
            _controller.SendTagKey(Block, AppCommonKeys.Untag101)
        End If
    End Sub

    ''' <summary>
    ''' When called from another thread, it re-invokes itself on the UI thread and passes the value
    ''' in a one-element array.
    ''' </summary>
    Private Sub SetEnabled(ByVal value As Boolean)
        If Me.InvokeRequired Then
            Dim d As New SetValueDelegate(AddressOf SetEnabled)
            Me.Invoke(d, New Object() {value})
        Else
            uiTrip.Enabled = value
            uiClose.Enabled = value
            uiBlockButton.Enabled = value
            ' Reads _TaggedBlocked as it stood before Update101Buttons below re-reads the block
            ' LED.
            uiInfoButton.Enabled = value And Not _TaggedBlocked
            uiTitle.Enabled = value
            uiTripLED.Enabled = value
            uiCloseLED.Enabled = value
            Me.Rectangle.Enabled = False
            Update101Buttons()
        End If
    End Sub


    ''' <summary>
    ''' Arming restarts both close timers; disarming stops them and restores the default back color
    ''' of the Close button.
    ''' </summary>
    Private Sub SetIsCloseSelected(ByVal value As Boolean)
        If Me.InvokeRequired Then
            Dim d As New SetValueDelegate(AddressOf SetIsCloseSelected)
            Me.Invoke(d, New Object() {value})
        Else
            Select Case value
                Case True
                    ' Setting Interval before Start makes a re-arm begin a fresh 500 ms blink
                    ' period and a fresh 25 s timeout.
                    _closeBlinkTimer.Interval = _blinkTime
                    _closeBlinkTimer.Start()
                    _selectCloseTimer.Interval = _selectTime
                    _selectCloseTimer.Start()
                Case False
                    _closeBlinkTimer.Stop()
                    _selectCloseTimer.Stop()
                    uiClose.BackColor = System.Windows.Forms.Control.DefaultBackColor
            End Select
        End If
    End Sub

    Private Sub SetIsTripSelected(ByVal value As Boolean)
        If Me.InvokeRequired Then
            Dim d As New SetValueDelegate(AddressOf SetIsTripSelected)
            Me.Invoke(d, New Object() {value})
        Else
            Select Case value
                Case True
                    _tripBlinkTimer.Interval = _blinkTime
                    _tripBlinkTimer.Start()
                    _selectTripTimer.Interval = _selectTime
                    _selectTripTimer.Start()
                Case False
                    _tripBlinkTimer.Stop()
                    _selectTripTimer.Stop()
                    uiTrip.BackColor = System.Windows.Forms.Control.DefaultBackColor
            End Select
        End If
    End Sub

    Private Sub ShowBlockedMessage()
        MessageBox.Show("The Breaker Control Switch is currently Blocked.", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    ''' <summary>
    ''' An LEDState of 0 counts as untagged and any other value as tagged. For example, a block LED
    ''' state of 1 sets _TaggedBlocked, changes the caption to Reset and makes Close show the
    ''' blocked message.
    ''' </summary>
    Private Sub Update101Buttons()
        If Me.InvokeRequired Then
            Dim d As New MethodInvoker(AddressOf Update101Buttons)
            Me.Invoke(d)
        Else

            If uiInfoLED.LEDState = 0 Then
                _TaggedInformational = False
                ControlHelpers.SetControlText(uiInfoButton, "Set")
            Else
                _TaggedInformational = True
                ControlHelpers.SetControlText(uiInfoButton, "Reset")
            End If

            If uiBlockLED.LEDState = 0 Then
                _TaggedBlocked = False
                ControlHelpers.SetControlText(uiBlockButton, "Set")
            Else
                _TaggedBlocked = True
                ControlHelpers.SetControlText(uiBlockButton, "Reset")
            End If
            UpdateTaggedLED()
        End If

    End Sub

    ''' <summary>
    ''' Paints the selected LED green while the blink flag is on and grey otherwise, then refreshes
    ''' it so the change shows at once.
    ''' </summary>
    Private Sub UpdateSelectedLED()
        If Me.InvokeRequired Then
            Dim d As New MethodInvoker(AddressOf UpdateSelectedLED)
            Me.Invoke(d)
        Else
            If _blinkStateOn Then
                uiSelectedLED.GradiantOptions = New GradiantProperties(System.Drawing.Color.GreenYellow, System.Drawing.Color.Green, Drawing2D.LinearGradientMode.ForwardDiagonal)
            Else
                uiSelectedLED.GradiantOptions = New GradiantProperties(System.Drawing.Color.WhiteSmoke, System.Drawing.Color.Gray, Drawing2D.LinearGradientMode.ForwardDiagonal)
            End If
            uiSelectedLED.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Shades the rectangle salmon to gold when either tag flag is set, and grey when neither is.
    ''' </summary>
    Private Sub UpdateTaggedLED()
        If Me.InvokeRequired Then
            Dim d As New MethodInvoker(AddressOf UpdateTaggedLED)
            Me.Invoke(d)
        Else
            If _TaggedInformational Or _TaggedBlocked Then
                Rectangle.GradiantOptions = New GradiantProperties(System.Drawing.Color.LightSalmon, System.Drawing.Color.Gold, Drawing2D.LinearGradientMode.ForwardDiagonal)
            Else
                Rectangle.GradiantOptions = New GradiantProperties(System.Drawing.Color.WhiteSmoke, System.Drawing.Color.Gray, Drawing2D.LinearGradientMode.ForwardDiagonal)
            End If
            Rectangle.Refresh()
        End If
    End Sub

#End Region

#Region "Delegates"
    ''' <summary>
    ''' Matches the Boolean setters so they can marshal themselves onto the UI thread through
    ''' Invoke.
    ''' </summary>
    Private Delegate Sub SetValueDelegate(ByVal value As Boolean)

#End Region

End Class
