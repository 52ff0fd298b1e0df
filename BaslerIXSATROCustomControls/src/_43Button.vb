' A user control for a two-step select-then-operate switch, with a button, two state LEDs, a tag
' LED and a Switch/Pulse combo box. On a first click, Button_Click sets KeysToSend to a Sel_ key.
' On a click while IsSelected is True, it clears the selection, sets an Opp_ key and raises Click
' and Validating. The click path itself never sets IsSelected to True; only the IsSelected setter
' does that. While IsSelected is True, the blink timer toggles the LED for the current State every
' 500 ms, and the select timer clears the selection after 25 s. Enabled changes pass through a
' CompatibilityHelper, which can set Enabled back through its SetEnabled event.
Imports Basler.Utilities

Public Class _43Button
    Inherits System.Windows.Forms.UserControl
    Implements ICompatibilityControl

#Region "Public Enumerations"
    ''' <summary>
    ''' Only two underlying values exist, so every alias maps to one of the two LEDs in
    ''' UpdateLEDState.
    ''' </summary>
    Public Enum ButtonState
        DeEnergized
        Energized
        ' Names the screens use.
        Low = DeEnergized
        Released = DeEnergized
        Deselected = DeEnergized
        High = Energized
    End Enum
    ''' <summary>
    ''' Disable is 0 and is the default of _mode; Button_Click matches no case for it, so no key is
    ''' chosen in that mode.
    ''' </summary>
    Public Enum Modes
        Disable
        SwitchPulse
        Switch
        Pulse
        ' Names the screens use.
        Off = Disable
        MultiMode = SwitchPulse
        MomentaryFixed = Pulse
    End Enum
    ''' <summary>
    ''' The first click chooses a Sel_ value and the second click an Opp_ value; None is the initial
    ''' value of KeysToSend.
    ''' </summary>
    Public Enum Keys
        None
        Opp_Set
        Opp_Reset
        Opp_Pulse
        Sel_Set
        Sel_Reset
        Sel_Pulse
        ' Key numbers devices use: 1 to 3 operate, 4 to 6 select.
        Key_1 = Opp_Set
        Key_2 = Opp_Reset
        Key_3 = Opp_Pulse
        Key_4 = Sel_Set
        Key_5 = Sel_Reset
        Key_6 = Sel_Pulse
    End Enum
#End Region

#Region "Private Data Members"
    Private _buttonState As ButtonState = ButtonState.DeEnergized
    Private _isBlocked As Boolean      ' Blocked from user initiated operations.
    Private _isInformational As Boolean 'Ui would like this to display in informational purposes

    ' Delegate definitions
    Delegate Sub SetEnabledDelegate(ByVal enabled As Boolean)

    Event Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Event Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
    Event Locked(ByVal sender As System.Object, ByVal e As System.EventArgs)

    Private _energizedState As String = MLString.ml_string(12, "ON")
    Private _deEnergizedState As String = MLString.ml_string(13, "OFF")
    ''' <summary>
    ''' Re-entrancy guard for Button_Click, because the three click sources share one handler and
    ''' message boxes shown inside it pump further clicks.
    ''' </summary>
    Private _clickHandlerInProcess As Boolean
    Private Const SELECTTIMEDELAY As Integer = 25000 ' time in ms before the control will switch from selected to deselected state.
    Private Const BLINKTIME As Integer = 500    'time in ms before selected LED toggles
    Private _isSelected As Boolean
    Private WithEvents _selectTimer As New System.Timers.Timer(SELECTTIMEDELAY)
    ''' <summary>
    ''' Both timers stay stopped until IsSelected is set True, and the blink handler stops and
    ''' restarts its own timer on each tick.
    ''' </summary>
    Private WithEvents _ledBlinkTimer As New System.Timers.Timer(BLINKTIME)

    Private _text As String = ""
    Private _mode As Modes
    Private _IsValidObject As Boolean
    Private _KeysToSend As Keys = Keys.None
#End Region


#Region "Constructor"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        EnergizedState = MLString.ml_string(12, "ON")
        ' Assigning through the properties rather than the fields also copies the strings into the
        ' LED descriptions.
        DeEnergizedState = MLString.ml_string(13, "OFF")
        Button.FlatStyle = Windows.Forms.FlatStyle.Standard
        Button.BackColor = SystemColors.Control
        ' Index 0 means Switch and index 1 means Pulse; the Mode setter and Button_Click both rely
        ' on this order.
        uiSwitchType.Items.Add(MLString.ml_string(369, "Switch"))
        uiSwitchType.Items.Add(MLString.ml_string(370, "Pulse"))
        uiSwitchType.SelectedIndex = 0
        _selectTimer.SynchronizingObject = Me
        _ledBlinkTimer.SynchronizingObject = Me
    End Sub

#End Region

#Region "Properties"
    <System.ComponentModel.Category("Basler Properties"), _
      System.ComponentModel.Description("Description for Label")> _
    <System.ComponentModel.DefaultValue("")> _
    <System.ComponentModel.Localizable(True)> _
    Public Property Label() As String
        Get
            Return _text
        End Get
        Set(ByVal value As String)
            _text = value
            ' The same text is also used as the {0} placeholder in the blocked message.
            Me.Button.Text = _text
        End Set
    End Property

    <System.ComponentModel.Category("Basler Properties"), _
       System.ComponentModel.Description("String associated with the Energized State of the 43 Element")> _
    <System.ComponentModel.DefaultValue("ON")> _
    <System.ComponentModel.Localizable(True)> _
    Public Property EnergizedState() As String
        Get
            Return _energizedState
        End Get
        Set(ByVal value As String)
            _energizedState = value
            uiEnergizedLED.Description = value
        End Set
    End Property

    <System.ComponentModel.Category("Basler Properties"), _
     System.ComponentModel.Description("String associated with the Energized State of the 43 Element")> _
     <System.ComponentModel.DefaultValue("OFF")> _
     <System.ComponentModel.Localizable(True)> _
    Public Property DeEnergizedState() As String
        Get
            Return _deEnergizedState
        End Get
        Set(ByVal value As String)
            _deEnergizedState = value
            uiDeEnergizedLED.Description = value
        End Set
    End Property

    Public Property IsBlocked() As Boolean
        Get
            Return _isBlocked
        End Get
        Set(ByVal value As Boolean)
            _isBlocked = value
            ' Blocking lights the tag LED, as being informational does.
            UpdateTaggedLED()
        End Set
    End Property
    Public Property Mode() As Modes
        Get
            Return _mode
        End Get
        Set(ByVal value As Modes)
            _mode = value
            ' For example, Mode = Switch gives index 0 with the combo disabled, and Mode =
            ' SwitchPulse on an enabled control gives index 0 with the combo enabled. Setting Mode
            ' always discards a user's earlier Pulse choice.
            If _mode = Modes.Pulse Then
                uiSwitchType.SelectedIndex = 1 ' set drop down to pulse
                uiSwitchType.Enabled = False
            Else
                uiSwitchType.SelectedIndex = 0 ' Set drop down to switch
                uiSwitchType.Enabled = Enabled And _mode = Modes.SwitchPulse
            End If
        End Set
    End Property

    Public Property IsInformational() As Boolean
        Get
            Return _isInformational
        End Get
        Set(ByVal value As Boolean)
            _isInformational = value
            UpdateTaggedLED()
        End Set
    End Property

    Public Property State() As ButtonState
        Get
            Return _buttonState
        End Get
        Set(ByVal value As ButtonState)
            _buttonState = value
            ' While selected, the blink timer goes on to flash whichever LED matches the new
            ' State.
            UpdateLEDState()
        End Set
    End Property

    <ComponentModel.Browsable(False), _
        ComponentModel.Description("Returns true if the object was setup correctly.")> _
    Public Property IsValidObject() As Boolean
        Get
            Return _IsValidObject
        End Get
        Set(ByVal Value As Boolean)
            _IsValidObject = Value
        End Set
    End Property

    Public Property KeysToSend() As Keys
        Get
            Return _KeysToSend
        End Get
        Set(ByVal Value As Keys)
            _KeysToSend = Value
        End Set
    End Property

    Public Property IsSelected() As Boolean
        Get
            Return _isSelected
        End Get
        Set(ByVal value As Boolean)
            _isSelected = value

            ' Selecting locks the combo so the effective mode can't change between the two clicks.
            ' Deselecting stops both timers and restores steady LEDs, since blinking may have left
            ' an LED off.
            Select Case value
                Case True
                    _ledBlinkTimer.Start()
                    _selectTimer.Start()
                    uiSwitchType.Enabled = False

                Case False
                    _ledBlinkTimer.Stop()
                    _selectTimer.Stop()
                    UpdateLEDState()

            End Select

        End Set
    End Property
    <ComponentModel.Browsable(False), ComponentModel.DefaultValue(True)> _
    Public Property IsCompatible() As Boolean Implements ICompatibilityControl.IsCompatible
        Get
            Return _compatibilityHelper.IsCompatible
        End Get
        Set(value As Boolean)
            _compatibilityHelper.IsCompatible = value
        End Set
    End Property

#End Region

#Region "Methods"
    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        ' The helper was given the base-class handlers as delegates, so it decides whether and
        ' when they run.
        _compatibilityHelper.OnEnabledChanged(e, Me.Enabled)
    End Sub
    Protected Overrides Sub OnParentEnabledChanged(e As EventArgs)
        _compatibilityHelper.OnParentEnabledChanged(e)
    End Sub

    Private WithEvents _compatibilityHelper As New CompatibilityHelper(AddressOf MyBase.OnEnabledChanged, AddressOf MyBase.OnParentEnabledChanged)
    Private Sub _compatibilityHelper_SetEnabled(enabled As Boolean) Handles _compatibilityHelper.SetEnabled
        ' The helper asks for an Enabled change through this event, applied via InvokeIfNecessary.
        Me.InvokeIfNecessary(Sub() Me.Enabled = enabled)
    End Sub

    Private Sub Button_Click(sender As Object, e As EventArgs) Handles uiEnergizedLED.Click, uiDeEnergizedLED.Click, Button.Click
        ''' Handle each button in exact same manner
        Dim effectiveMode As Modes
        If _clickHandlerInProcess Then
            Exit Sub
        End If
        _clickHandlerInProcess = True
        Try
            ' Example: in SwitchPulse mode with combo index 1, effectiveMode is Pulse. In Disable
            ' mode no case matches, so effectiveMode keeps its default, Disable.
            Select Case Me.Mode
                Case Modes.SwitchPulse
                    If uiSwitchType.SelectedIndex = 1 Then ' if pulse selected then
                        effectiveMode = Modes.Pulse   ' Mode is work on is one in Switch Type combobox.
                    Else
                        effectiveMode = Modes.Switch
                    End If

                Case Modes.Switch
                    effectiveMode = Modes.Switch

                Case Modes.Pulse
                    effectiveMode = Modes.Pulse
            End Select
            If IsSelected Then
                ' Second click operates the selected button
                If _isBlocked = False Then
                    Select Case effectiveMode
                        Case Modes.Switch
                            ' Clearing the selection first stops both timers and restores steady
                            ' LEDs before the operate key is chosen.
                            IsSelected = False
                            ' DeEnergized leads to Opp_Set and Energized to Opp_Reset.
                            If Me.State = ButtonState.DeEnergized Then
                                KeysToSend = Keys.Opp_Set
                            ElseIf Me.State = ButtonState.Energized Then
                                KeysToSend = Keys.Opp_Reset
                            End If
                            ' Update the combobox after the command is sent.
                            uiSwitchType.InvokeIfNecessary(Sub() uiSwitchType.Enabled = Me.Enabled And _mode = Modes.SwitchPulse)
                        Case Modes.Pulse
                            IsSelected = False
                            KeysToSend = Keys.Opp_Pulse
                            ' Update the combobox after the command is sent.
                            uiSwitchType.InvokeIfNecessary(Sub() uiSwitchType.Enabled = Me.Enabled And _mode = Modes.SwitchPulse)
                    End Select

                Else
                    ' When blocked, the selection is left as it is and no key is set, but Click
                    ' and Validating are still raised below.
                    ShowBlockedMessage()
                End If


                ' Raised on every click made while selected, including blocked clicks and Disable
                ' mode, with Nothing as the event arguments.
                RaiseEvent Click(Me, Nothing)
                RaiseEvent Validating(Me, Nothing)

            Else ' First Click just make button selected.
                ' First click sets the button
                If Not _isBlocked Then

                    ' The first click only chooses the Sel_ key from the mode and State; it
                    ' doesn't change IsSelected.
                    Select Case effectiveMode
                        Case Modes.Switch
                            If Me.State = ButtonState.DeEnergized Then
                                KeysToSend = Keys.Sel_Set

                            ElseIf Me.State = ButtonState.Energized Then
                                KeysToSend = Keys.Sel_Reset
                            End If
                        Case Modes.Pulse
                            KeysToSend = Keys.Sel_Pulse
                    End Select
                Else
                    ShowBlockedMessage()
                End If
            End If
        Catch ex As Exception
            ' Any exception in the click path is shown as an error box instead of propagating.
            Windows.Forms.MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs even after an exception, so later clicks aren't locked out.
            _clickHandlerInProcess = False
        End Try

    End Sub

    Private Sub _43Button_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        ' The combo ends up enabled only when the control is enabled and in SwitchPulse mode; a
        ' disabled control always disables it.
        If Me.Enabled AndAlso Me.Mode <> Modes.SwitchPulse Then
            uiSwitchType.Enabled = False
        Else
            uiSwitchType.Enabled = Me.Enabled

        End If
    End Sub

    Private Sub ShowBlockedMessage()
        ' Uses the Label text as {0}.
        Windows.Forms.MessageBox.Show(String.Format(MLString.ml_string(15, "{0} Control Switch is currently Blocked."), _text), "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    ''' <summary>
    ''' System.Timers.Timer raises Elapsed on a thread-pool thread unless SynchronizingObject is
    ''' set. The constructor sets it to this control, so Elapsed runs on the UI thread.
    ''' </summary>
    Private Sub _selectTimer_Elapsed(ByVal sender As System.Object, _
        ByVal e As System.Timers.ElapsedEventArgs) Handles _selectTimer.Elapsed
        ' After 25 s without an operating click, the selection lapses and the combo is re-enabled
        ' according to the mode.
        IsSelected = False
        UpdateLEDState()
        uiSwitchType.InvokeIfNecessary(Sub() uiSwitchType.Enabled = Me.Enabled And _mode = Modes.SwitchPulse)
    End Sub

    Private Sub _ledBlinkTimer_Elapsed(ByVal sender As System.Object, _
        ByVal e As System.Timers.ElapsedEventArgs) Handles _ledBlinkTimer.Elapsed
        Dim led As BaslerLEDAndLabel
        ' Stopping first keeps ticks from overlapping; the timer is restarted at the end only
        ' while still selected, which gives one toggle per 500 ms.
        _ledBlinkTimer.Stop()
        If Not Me.IsSelected Then
            Exit Sub
        End If
        ' Blinks the LED that matches the current State, the same one UpdateLEDState lights.
        If State = ButtonState.Energized Then
            led = uiEnergizedLED
        Else
            led = uiDeEnergizedLED
        End If

        ' Toggles between 0 and 1; any other non-zero value goes to 0.
        If led.LEDState = 0 Then
            led.LEDState = 1
        Else
            led.LEDState = 0
        End If

        If Me.IsSelected Then
            _ledBlinkTimer.Start()
        End If
    End Sub


    Private Sub UpdateTaggedLED()
        Dim isTagWithConditional As Boolean
        ' The tag LED shows 1 when the control is informational or blocked, otherwise 0.
        isTagWithConditional = _isInformational Or _isBlocked
        uiTagLED.InvokeIfNecessary(Sub() uiTagLED.LEDState = If(isTagWithConditional, 1, 0))
    End Sub
    Private Sub UpdateLEDState()
        ' Exactly one of the two state LEDs is set to 1 for each State value.
        Select Case State
            Case ButtonState.DeEnergized
                uiEnergizedLED.LEDState = 0
                uiDeEnergizedLED.LEDState = 1

            Case ButtonState.Energized
                uiEnergizedLED.LEDState = 1
                uiDeEnergizedLED.LEDState = 0
        End Select

    End Sub

#End Region
End Class
