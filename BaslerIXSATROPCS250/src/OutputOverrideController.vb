' Drives the output override screen, where each output has status LEDs, a label, an override
' enable button, and an action combo with its own send button, all found by name on the LED
' container. AutoGenControlsAdded must run first: it stores the container's collection in
' _controls, then wires LED bits, labels and combo lists. ControlsUpdated is marshalled to the
' view's thread. Before initialization it sets every button to the disabled defaults; afterwards
' it reads each output's override enable bit to set the button text, prompt and send value and to
' show or hide the action controls. Choosing a combo entry copies its index into the matching
' action button.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports Basler.IXSATRO.ScreenLibrary

Public Class OutputOverrideController
    Inherits BaseMeterController


#Region " Member Declarations "

    ''' <summary>
    ''' Filled by InitializeLabels so that entry i is the Output{i+1}Label control; the update loop
    ''' indexes it by position in OutputLabels.
    ''' </summary>
    Private _labels As BaslerLabel()
    Private _ioapp As IIoApp
    ''' <summary>
    ''' Set in AutoGenControlsAdded; every name lookup in this class goes through it, so none of
    ''' them can run before that handler.
    ''' </summary>
    Private _controls As Control.ControlCollection

    ''' <summary>
    ''' Has the same signature as the ControlsUpdated handler, so the handler can call itself again
    ''' through View.Invoke.
    ''' </summary>
    Private Delegate Sub ControlsUpdateDelegate(ByVal initializedState As Boolean)


#End Region


#Region " Required Initializations "

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        _ioapp = DirectCast(app, IIoApp)
        MyBase.Initialize(app, viewNameSuffix, viewText)
        ' Runs after the base initialization so the update works on a fully set up view.
        UpdateViewControls()

    End Sub

#End Region


#Region " Public / Protected Methods "

    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ctl = DirectCast(sender, BaslerComboBox)

        ' Example: choosing index 3 in Output2ActionList makes Output2ActionButton send "3".
        SetActionButtonValue(ctl.Name, ctl.SelectedIndex.ToString)

    End Sub


#End Region


#Region " Private Methods "

    Private Sub LogicOverrideControlle_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded

        ' The LED container is specific to OutputOverrideMeterView, so the view is cast here to
        ' reach it.
        With DirectCast(View, OutputOverrideMeterView)
            _controls = .LedContainer.Controls
        End With

        ' Bit numbers, labels and lists all read from _controls, which is why the container is
        ' captured before them.
        InitializeBitNumbers()
        InitializeLabels()
        InitializeLists()


    End Sub

    Private Sub LogicOverrideController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated

        ' Events may arrive on another thread; the handler calls itself again on the view's thread
        ' and returns, so the code below runs only on that thread.
        If View.InvokeRequired Then
            View.Invoke(New ControlsUpdateDelegate(AddressOf LogicOverrideController_ControlsUpdated), initializedState)
            Return
        End If


        If Initialized Then

            UpdateButtons()

            For i As Integer = 0 To _ioapp.OutputLabels.Length - 1
                _labels(i).Text = _ioapp.OutputLabels(i)
            Next

        Else

            ' Before initialization, every override button gets the disabled text and prompt,
            ' whatever the device state.
            InitializeButtons()

        End If


    End Sub


    ''' <summary>
    ''' Tells the named LED which binary point bit it reflects.
    ''' </summary>
    Private Sub SetLedBit(ByVal contolName As String, ByVal bit As Integer)

        Dim led = DirectCast(_controls(contolName), BaslerLEDAndLabel)
        led.Bit = bit

    End Sub

    ''' <summary>
    ''' Returns the opposite of the current state as the value a click will send: 0 gives "1", and
    ''' any non-zero state gives "0".
    ''' </summary>
    Private Shared Function Toggle(ByVal state As Integer) As String

        If state = 0 Then Return "1"

        Return "0"

    End Function

    ''' <summary>
    ''' Control names are 1-based while the point arrays are 0-based, so index 0 wires
    ''' Output1ControlStatus and Output1StateStatus.
    ''' </summary>
    Private Sub InitializeBitNumbers()

        For i = 0 To AppCommonBinaryPoints.LogicOverrideControlStatus.Count - 1
            SetLedBit( _
                String.Format("Output{0}ControlStatus", i + 1), _
                AppCommonBinaryPoints.LogicOverrideControlStatus(i))

            SetLedBit( _
                String.Format("Output{0}StateStatus", i + 1), _
                AppCommonBinaryPoints.OutputBits(i))
        Next

    End Sub

    Private Sub InitializeLabels()

        Dim labels(AppCommonBinaryPoints.OutputBits.Count - 1) As BaslerLabel

        For i = 0 To AppCommonBinaryPoints.OutputBits.Count - 1

            Dim text As String

            ' The first output is the alarm contact; the rest are numbered from 1, so
            ' Output2StaticLabel reads "Output 1" and Output3StaticLabel reads "Output 2".
            If i = 0 Then

                text = "Output Alarm"

            Else

                text = String.Format("Output {0}", i.ToString)

            End If


            Dim n As Label = DirectCast(_controls(String.Format("Output{0}StaticLabel", i + 1)), BaslerLabel)
            n.Text = text
            n.TextAlign = ContentAlignment.BottomLeft

            labels(i) = DirectCast(_controls(String.Format("Output{0}Label", i + 1)), BaslerLabel)
            labels(i).TextAlign = ContentAlignment.BottomLeft


        Next

        _labels = labels

    End Sub


    ''' <summary>
    ''' Runs while the view is not yet initialized; UpdateButtons replaces this text and prompt once
    ''' live data exists.
    ''' </summary>
    Private Sub InitializeButtons()
        For i As Integer = 1 To AppCommonBinaryPoints.OutputBits.Count

            Const PromptMessage = "Warning, this will enable direct control of the output contact, potentially causing or preventing breaker operation.  Do you wish to proceed?"

            Dim button = String.Format("Output{0}Control", i)
            Dim b = DirectCast(_controls(button), BaslerButton)
            b.Text = "Disabled"
            b.PromptOnClick = True
            'Override the generic message with something more to the point.

            b.PromptMessage = PromptMessage

            Dim actionButton = String.Format("Output{0}ActionButton", i)
            Dim actionList = String.Format("Output{0}ActionList", i)

            Dim list = DirectCast(_controls(actionList), BaslerComboBox)
            Dim ab = DirectCast(_controls(actionButton), BaslerButton)
            ab.FlatStyle = FlatStyle.Standard
            ab.PromptOnClick = False
            ab.PromptMessage = "Are you sure you want to do this?"
            ' InitializeLists has already selected index 0, so each action button starts out
            ' sending "0".
            ab.DataToSend = CStr(list.SelectedIndex)
        Next

    End Sub

    Private Sub InitializeLists()

        For i As Integer = 1 To AppCommonBinaryPoints.OutputBits.Count

            Dim actionList = String.Format("Output{0}ActionList", i)

            Dim list = DirectCast(_controls(actionList), BaslerComboBox)

            ' Looks up the screen object for this combo in the active set, which
            ' SetupBaslerComboBoxForControlScreen uses to fill the list.
            Dim lui = App.GetScreenObject(View, list, SCT.Active)

            SetupBaslerComboBoxForControlScreen(lui, list)

            list.SelectedIndex = 0

        Next

    End Sub

    Private Sub SetActionButtonValue(ByVal comboName As String, ByVal value As String)

        ' Relies on the naming pattern: Output3ActionList maps to Output3ActionButton.
        Dim actionName = comboName.Replace("ActionList", "ActionButton")

        Dim btn = DirectCast(_controls(actionName), BaslerButton)

        btn.DataToSend = value

    End Sub

    Private Sub UpdateButtons()

        For i As Integer = 1 To AppCommonBinaryPoints.OutputBits.Count

            UpdateOverrideButton(String.Format("Output{0}Control", i), i)

        Next

    End Sub

    Private Sub UpdateOverrideButton(ByVal buttonControlName As String, ByVal outputNumber As Integer)

        Dim b = DirectCast(_controls(buttonControlName), BaslerButton)
        ' outputNumber is 1-based, so output 1 reads entry 0 of LogicOverrideControlEnable.
        Dim state = GetBpiValue(AppCommonBinaryPoints.LogicOverrideControlEnable(outputNumber - 1))

        ' When the override is off, clicking asks for confirmation and the action controls are
        ' hidden. When it is on, there is no prompt and the action controls are shown.
        If state = 0 Then
            b.Text = "Disabled"
            b.PromptOnClick = True

            SetActionControlStates(outputNumber, False)

        Else
            b.Text = "Enabled"
            b.PromptOnClick = False

            SetActionControlStates(outputNumber, True)

        End If

        ' A disabled output (state 0) sends "1" to enable it; an enabled one sends "0" to turn it
        ' off.
        b.DataToSend = Toggle(state)

    End Sub

    Private Sub SetActionControlStates(ByVal outputNumber As Integer, ByVal state As Boolean)

        Dim comboName = String.Format("Output{0}ActionList", outputNumber)
        Dim buttonName = String.Format("Output{0}ActionButton", outputNumber)

        Dim list = DirectCast(_controls(comboName), BaslerComboBox)
        ' Visible is written only when it differs from the wanted state.
        If list.Visible <> state Then list.Visible = state

        Dim b = DirectCast(_controls(buttonName), BaslerButton)
        If b.Visible <> state Then b.Visible = state

    End Sub

#End Region


End Class
