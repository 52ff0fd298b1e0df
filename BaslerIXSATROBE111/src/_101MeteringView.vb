' Drives a breaker control panel where trip and close each need two presses: the first sends a
' select key and the second an operate key, both through the controller's App, and a LED blinks
' while a selection is pending. The two private selection properties start or stop a per-side
' blink timer and a 25-second select timer, and expiry of the select timer drops the selection.
' The timers are System.Timers.Timer, so their handlers run off the UI thread, and each helper
' that touches controls re-invokes itself on the control's thread. The tag flags are read from the
' info and block LEDs in Update101Buttons, which runs each time Enabled is set. The click handlers
' use _controller, so Initialize must run first.
Imports Basler.IXSATRO.CustomControls

Partial Public Class _101MeteringView
    Private _enabled As Boolean
    Private _TaggedInformational As Boolean
    Private _TaggedBlocked As Boolean
    Private _controller As _101Controller

    ''' <summary>
    ''' Inform and Block are the tag-type values passed as the first argument to SendTagKey;
    ''' SetOrTrip and ResetOrClose are the values sent with the select and operate keys for the trip
    ''' and close sides.
    ''' </summary>
    Private Inform As String = "1"
    Private Block As String = "2"
    Private SetOrTrip As String = "1"
    Private ResetOrClose As String = "2"

    ''' <summary>
    ''' Backing fields only: assign through IsTripSelected and IsCloseSelected so the timers and
    ''' button colour follow the state.
    ''' </summary>
    Private _isTripSelected As Boolean
    Private _isCloseSelected As Boolean

    ''' <summary>
    ''' 25000 ms is 25 seconds; a selection not operated within that window is cleared by the
    ''' matching select timer.
    ''' </summary>
    Private _selectTime As Integer = 25000
    Private WithEvents _selectTripTimer As New System.Timers.Timer(_selectTime)
    Private WithEvents _selectCloseTimer As New System.Timers.Timer(_selectTime)

    ''' <summary>
    ''' 500 ms per toggle gives one full on-off blink each second.
    ''' </summary>
    Private _blinkTime As Integer = 500
    ''' <summary>
    ''' One blink phase is shared by both sides, which works because selecting one side clears the
    ''' other.
    ''' </summary>
    Private _blinkStateOn As Boolean
    Private WithEvents _tripBlinkTimer As New System.Timers.Timer(_blinkTime)
    Private WithEvents _closeBlinkTimer As New System.Timers.Timer(_blinkTime)

    ''' <summary>
    ''' Lets the Boolean setters pass themselves and their argument to Invoke when called off the UI
    ''' thread.
    ''' </summary>
    Private Delegate Sub SetValueDelegate(ByVal value As Boolean)

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Setting this stores the value and pushes it to every control, which also refreshes the tag
    ''' buttons.
    ''' </summary>
    Public Property Enabled() As Boolean
        Get
            Return _enabled
        End Get
        Set(ByVal value As Boolean)
            _enabled = value
            SetEnabled(value)
        End Set
    End Property

    ''' <summary>
    ''' Assigning runs SetIsCloseSelected, so True starts the close blink and select timers and
    ''' False stops them.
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
    ''' CType throws if the controller is not a _101Controller; the typed copy gives access to App
    ''' and SendTagKey.
    ''' </summary>
    Public Overrides Sub Initialize(ByVal controller As Basler.IXSATRO.MainLibrary.BaseController)
        _controller = CType(controller, _101Controller)
        Me.Controller = controller

        uiTrip.FlatStyle = FlatStyle.Standard
        uiClose.FlatStyle = FlatStyle.Standard

        uiSelectedMessage.Text = ""
    End Sub

    ' The close blink timer triggers LED state updates.
    Private Sub _closeBlinkTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles _closeBlinkTimer.Elapsed
        ' Stopping first keeps a new tick from firing while this one runs; the timer restarts only
        ' while close is still selected, so clearing the selection ends the chain after one final
        ' off update.
        _closeBlinkTimer.Stop()

        If IsCloseSelected Then
            ' Toggle LED state when the blink timer is not disabled.
            _blinkStateOn = Not _blinkStateOn
            UpdateSelectedLED()
            ' Interval is reset before the restart so each blink phase lasts the full 500 ms.
            _closeBlinkTimer.Interval = _blinkTime
            _closeBlinkTimer.Start()
        Else
            ' Assure that the LED is in the off state if the blink timer is disabled.
            _blinkStateOn = False
            UpdateSelectedLED()
        End If
    End Sub

    ' When the close select timer is triggered the close blink timer is disabled.
    Private Sub _selectCloseTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles _selectCloseTimer.Elapsed
        ' The setter stops both close timers and resets the button colour; the lines after it
        ' force the LED off and clear the message.
        IsCloseSelected = False
        _blinkStateOn = False
        UpdateSelectedLED()
        ControlHelpers.SetControlText(uiSelectedMessage, "")
    End Sub

    ' When the trip select timer is triggered the trip blink timer is disabled.
    Private Sub _selectTripTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles _selectTripTimer.Elapsed
        ' Same timeout path as close: an unoperated trip selection is dropped after 25 seconds.
        IsTripSelected = False
        _blinkStateOn = False
        UpdateSelectedLED()
        ControlHelpers.SetControlText(uiSelectedMessage, "")
    End Sub

    ' The trip blink timer triggers LED state updates.
    Private Sub _tripBlinkTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles _tripBlinkTimer.Elapsed
        ' Same self-restarting blink scheme as close, driven by IsTripSelected.
        _tripBlinkTimer.Stop()

        If IsTripSelected Then
            ' Toggle LED state when the blink timer is not disabled.
            _blinkStateOn = Not _blinkStateOn
            UpdateSelectedLED()
            _tripBlinkTimer.Interval = _blinkTime
            _tripBlinkTimer.Start()
        Else
            ' Assure that the LED is in the off state if the blink timer is disabled.
            _blinkStateOn = False
            UpdateSelectedLED()
        End If
    End Sub

    ''' <summary>
    ''' Close is refused with a message while the block tag is set.
    ''' </summary>
    Private Sub uiClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiClose.Click
        If Not _TaggedBlocked Then
            ' Example: a first press sends Select101 with "2", sets close selected and clears any
            ' trip selection; a second press within 25 seconds sends Operate101 with "2" and
            ' returns to idle.
            If IsCloseSelected Then
                ' Take breaker out of selected state
                Dim operateString As String = AppCommonKeys.Operate101
                Dim operateKey As String = ResetOrClose
                Dim analyticString As String = $"Operate Key: {operateString} = Value: {operateKey}"
                _controller.App.SaveAndSendDataToDevice(operateKey, operateString, Me, analyticString, True, False, False, True, False, True)

                IsCloseSelected = False
                _blinkStateOn = False
                UpdateSelectedLED()
                ControlHelpers.SetControlText(uiSelectedMessage, "")
            Else
                ' Select the breaker
                Dim selectString As String = AppCommonKeys.Select101
                Dim selectKey As String = ResetOrClose
                Dim analyticString As String = $"Select Key: {selectString} = Value: {selectKey}"
                _controller.App.SaveAndSendDataToDevice(selectKey, selectString, Me, analyticString, True, False, False, True, False, True)

                IsCloseSelected = True
                ' Clearing trip here keeps only one side blinking, since both sides share
                ' _blinkStateOn.
                IsTripSelected = False
                ControlHelpers.SetControlText(uiSelectedMessage, MLString.ml_string(4188, "Close Selected"))
            End If
        Else
            ShowBlockedMessage()
        End If
    End Sub

    Private Sub uiTrip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiTrip.Click
        ' Trip uses the same select-then-operate sequence with value "1", without the block check
        ' that close has.
        If IsTripSelected Then
            ' Take the breaker out of selected state
            Dim operateString As String = AppCommonKeys.Operate101
            Dim operateKey As String = SetOrTrip
            Dim analyticString As String = $"Operate Key: {operateString} = Value: {operateKey}"
            _controller.App.SaveAndSendDataToDevice(operateKey, operateString, Me, analyticString, True, False, False, True, False, True)

            IsTripSelected = False
            _blinkStateOn = False
            UpdateSelectedLED()
            ControlHelpers.SetControlText(uiSelectedMessage, "")
        Else
            ' Select the breaker
            Dim selectString As String = AppCommonKeys.Select101
            Dim selectKey As String = SetOrTrip
            Dim analyticString As String = $"Select Key: {selectString} = Value: {selectKey}"
            _controller.App.SaveAndSendDataToDevice(selectKey, selectString, Me, analyticString, True, False, False, True, False, True)

            IsTripSelected = True
            IsCloseSelected = False
            ControlHelpers.SetControlText(uiSelectedMessage, MLString.ml_string(4189, "Trip Selected"))
        End If
    End Sub

    ''' <summary>
    ''' The flag is not flipped here; it changes only when Update101Buttons next reads the info LED.
    ''' </summary>
    Private Sub uiInfoButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiInfoButton.Click
        If Not _TaggedInformational Then
            _controller.SendTagKey(Inform, AppCommonKeys.Tag101)
        Else
            _controller.SendTagKey(Inform, AppCommonKeys.Untag101)
        End If
    End Sub

    ''' <summary>
    ''' Sends tag or untag for the block type; _TaggedBlocked likewise follows the block LED, not
    ''' this click.
    ''' </summary>
    Private Sub uiBlockButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiBlockButton.Click
        If Not _TaggedBlocked Then
            _controller.SendTagKey(Block, AppCommonKeys.Tag101)
        Else
            _controller.SendTagKey(Block, AppCommonKeys.Untag101)
        End If
    End Sub

    ''' <summary>
    ''' Marshals to the UI thread, then applies the value to each control. The info button also
    ''' stays off while blocked, using the block flag from the previous LED read because the refresh
    ''' runs last.
    ''' </summary>
    Private Sub SetEnabled(ByVal value As Boolean)
        If Me.InvokeRequired Then
            Dim d As New SetValueDelegate(AddressOf Me.SetEnabled)
            Me.Invoke(d, New Object() {value})
        Else
            uiTrip.Enabled = value

            uiClose.Enabled = value

            uiBlockButton.Enabled = value
            uiInfoButton.Enabled = value And (Not _TaggedBlocked)

            Me.uiTitle.Enabled = value

            uiTripLED.Enabled = value
            uiCloseLED.Enabled = value

            ' The tag rectangle is always disabled; it only shows colour.
            Rectangle.Enabled = False

            Update101Buttons() 'Refresh buttons under limited access

        End If
    End Sub

    ''' <summary>
    ''' True starts both close timers and False stops them. The False path does not switch the LED
    ''' off, so callers do that themselves.
    ''' </summary>
    Private Sub SetIsCloseSelected(ByVal value As Boolean)
        If Me.InvokeRequired Then
            Dim d As New SetValueDelegate(AddressOf Me.SetIsCloseSelected)
            Me.Invoke(d, New Object() {value})
        Else
            Select Case value
                Case True
                    _closeBlinkTimer.Interval = _blinkTime
                    _closeBlinkTimer.Start()

                    _selectCloseTimer.Interval = _selectTime
                    _selectCloseTimer.Start()
                Case False
                    ' Stop blink and select timers.
                    _closeBlinkTimer.Stop()
                    _selectCloseTimer.Stop()

                    ' Revert the button to the default background color.
                    uiClose.BackColor = System.Windows.Forms.Control.DefaultBackColor
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Mirror of SetIsCloseSelected for the trip timers and the trip button colour.
    ''' </summary>
    Private Sub SetIsTripSelected(ByVal value As Boolean)
        If Me.InvokeRequired Then
            Dim d As New SetValueDelegate(AddressOf Me.SetIsTripSelected)
            Me.Invoke(d, New Object() {value})
        Else
            Select Case value
                Case True
                    _tripBlinkTimer.Interval = _blinkTime
                    _tripBlinkTimer.Start()

                    _selectTripTimer.Interval = _selectTime
                    _selectTripTimer.Start()
                Case False
                    ' Stop blink and select timers.
                    _tripBlinkTimer.Stop()
                    _selectTripTimer.Stop()

                    ' Revert the button to the default background color.
                    uiTrip.BackColor = System.Windows.Forms.Control.DefaultBackColor
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Modal warning shown when close is pressed while blocked.
    ''' </summary>
    Private Sub ShowBlockedMessage()
        System.Windows.Forms.MessageBox.Show(MLString.ml_string(4190, "The Breaker Control Switch is currently Blocked."), "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    ''' <summary>
    ''' Reads both tag LEDs, sets each flag and its button label to match, then recolours the tag
    ''' rectangle. Example: block LED on gives _TaggedBlocked True and a "Reset" label on the block
    ''' button.
    ''' </summary>
    Private Sub Update101Buttons()

        If Me.InvokeRequired Then
            Dim d As New System.Windows.Forms.MethodInvoker(AddressOf Me.Update101Buttons)
            Me.Invoke(d)
        Else
            'Set the Button states according to The LED
            If uiInfoLED.LEDState = LEDState.LEDStateValue.Off Then
                _TaggedInformational = False
                ControlHelpers.SetControlText(uiInfoButton, MLString.ml_string(4191, "Set"))
            Else
                _TaggedInformational = True
                ControlHelpers.SetControlText(uiInfoButton, MLString.ml_string(6, "Reset")) 'look in strings.resx
            End If
            If uiBlockLED.LEDState = LEDState.LEDStateValue.Off Then
                _TaggedBlocked = False
                ControlHelpers.SetControlText(uiBlockButton, MLString.ml_string(4191, "Set"))
            Else
                _TaggedBlocked = True
                ControlHelpers.SetControlText(uiBlockButton, MLString.ml_string(6, "Reset"))
            End If

            UpdateTaggedLED()
        End If
    End Sub

    ''' <summary>
    ''' Exit Sub after Invoke makes the drawing below run only on the UI thread, where the
    ''' marshalled call repeats it.
    ''' </summary>
    Private Sub UpdateSelectedLED()
        If Me.InvokeRequired Then
            Dim d As New System.Windows.Forms.MethodInvoker(AddressOf Me.UpdateSelectedLED)
            Me.Invoke(d)
            Exit Sub
        End If

        ' Green when the blink phase is on and grey when off; a single LED serves both trip and
        ' close.
        If _blinkStateOn Then
            uiSelectedLED.GradiantOptions = New Basler.ShapeControls.GradiantProperties(Color.GreenYellow, Color.Green, Drawing2D.LinearGradientMode.ForwardDiagonal)
        Else
            uiSelectedLED.GradiantOptions = New Basler.ShapeControls.GradiantProperties(Color.WhiteSmoke, Color.Gray, Drawing2D.LinearGradientMode.ForwardDiagonal)
        End If
        uiSelectedLED.Refresh()
    End Sub

    ''' <summary>
    ''' Tag rectangle is salmon and gold when either tag is set and grey when neither is; same
    ''' marshalling as UpdateSelectedLED.
    ''' </summary>
    Private Sub UpdateTaggedLED()
        If Me.InvokeRequired Then
            Dim d As New System.Windows.Forms.MethodInvoker(AddressOf Me.UpdateTaggedLED)
            Me.Invoke(d)
            Exit Sub
        End If

        If _TaggedInformational Or _TaggedBlocked Then
            Rectangle.GradiantOptions = New Basler.ShapeControls.GradiantProperties(Color.LightSalmon, Color.Gold, Drawing2D.LinearGradientMode.ForwardDiagonal)
        Else
            Rectangle.GradiantOptions = New Basler.ShapeControls.GradiantProperties(Color.WhiteSmoke, Color.Gray, Drawing2D.LinearGradientMode.ForwardDiagonal)
        End If
        Rectangle.Refresh()
    End Sub

End Class
