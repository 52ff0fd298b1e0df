' Lets the user edit logic-gate symbol and simulation display settings, seeding each control from
' UserSettings in the constructor and writing back only on OK. The colour buttons and numeric text
' boxes change only the on-screen controls, so Cancel or closing the form leaves the settings
' untouched. Each numeric box shares one key filter and one range check, and a shared Enter-key
' flag links the KeyPress, Validating and Validated handlers so that Enter moves on like Tab once
' the input passes. SaveChanges then copies the control values into UserSettings and records
' whether the symbol type changed.
Option Strict On
Imports Basler.ConfigSettings

Friend Class UserOptionsView

#Region "Member variables"
    ' Key presses Keys.Enter and Keys.Tab trigger Validate method to be called.
    'If the validation fails, the focus will not be given to the control that triggered Enter or Tab key.
    'Hence, tabbing between controls is eliminated.
    'To enable tabbing, Validate method needs to be called and Validating event set to Cancel = False when the input is valid 
    Private _enterKeyPressed As Boolean
    ''' <summary>
    ''' Set only inside SaveChanges when the chosen symbol index differs from the stored one, and
    ''' never reset afterwards.
    ''' </summary>
    Private _logicGateSymbolChanged As Boolean
#End Region

#Region "Public Properties"
    ''' <summary>
    ''' Lets the caller learn, after the form closes, whether OK stored a different symbol type.
    ''' </summary>
    Public ReadOnly Property LogicGateSymbolChanged() As Boolean
        Get
            Return _logicGateSymbolChanged
        End Get
    End Property
#End Region

#Region "Constructor"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        uiLogicGateSymbolType.Items.Add(MLString.ml_string(476, "ANSI Symbols"))
        ' Items are added in this order so that list index 0 is ANSI and 1 is IEC, which is how
        ' SymbolType is read and written as a plain index.
        uiLogicGateSymbolType.Items.Add(MLString.ml_string(477, "IEC Symbols"))
        uiLogicGateSymbolType.SelectedIndex = UserSettings.Get.LogicLibrary.LogicGates.SymbolType

        ' Colours are stored as ARGB integers; the two sample labels are the only place the
        ' pending colour choices are held until SaveChanges reads them back.
        uiLogic0Sample.BackColor = Color.FromArgb(UserSettings.Get.LogicLibrary.LogicSimulation.Logic0Color)
        uiLogic0Sample.ForeColor = Color.FromArgb(UserSettings.Get.LogicLibrary.LogicSimulation.TextColor)
        uiLogic1Sample.BackColor = Color.FromArgb(UserSettings.Get.LogicLibrary.LogicSimulation.Logic1Color)
        uiLogic1Sample.ForeColor = Color.FromArgb(UserSettings.Get.LogicLibrary.LogicSimulation.TextColor)
        uiSimulationDelay.Text = UserSettings.Get.LogicLibrary.LogicSimulation.SimulationDelay.ToString()
        uiTimerScaleFactor.Text = UserSettings.Get.LogicLibrary.LogicSimulation.TimeScaleFactor.ToString()
        uiCounterScaleFactor.Text = UserSettings.Get.LogicLibrary.LogicSimulation.CountScaleFactor.ToString()
        uiLogicLegendState.Checked = UserSettings.Get.LogicLibrary.LogicSimulation.ShowLegend

    End Sub
#End Region

#Region "Event Handlers"
    Private Sub uiLogic0ColorSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiLogic0ColorSelect.Click
        Using uiColorDialog As New ColorDialog()
            ' The dialog starts from the stored setting, and only a non-Cancel result updates the
            ' sample label, so the setting itself waits for OK.
            uiColorDialog.Color = Color.FromArgb(UserSettings.Get.LogicLibrary.LogicSimulation.Logic0Color)
            If uiColorDialog.ShowDialog() <> DialogResult.Cancel Then
                uiLogic0Sample.BackColor = uiColorDialog.Color
            End If
        End Using
    End Sub

    Private Sub uiLogic1ColorSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiLogic1ColorSelect.Click
        Using uiColorDialog As New ColorDialog()
            uiColorDialog.Color = Color.FromArgb(UserSettings.Get.LogicLibrary.LogicSimulation.Logic1Color)
            If uiColorDialog.ShowDialog() <> DialogResult.Cancel Then
                uiLogic1Sample.BackColor = uiColorDialog.Color
            End If
        End Using
    End Sub

    ''' <summary>
    ''' SaveChanges parses the text boxes with CInt, so it relies on the Validating range checks
    ''' having already accepted their contents.
    ''' </summary>
    Private Sub uiOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.SaveChanges()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Text colour has no separate holder, so both samples take the new fore colour and SaveChanges
    ''' later reads it back from the Logic 0 sample alone.
    ''' </summary>
    Private Sub uiTextColorSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiTextColorSelect.Click
        Using uiColorDialog As New ColorDialog()
            uiColorDialog.Color = Color.FromArgb(UserSettings.Get.LogicLibrary.LogicSimulation.TextColor)
            If uiColorDialog.ShowDialog() <> DialogResult.Cancel Then
                uiLogic0Sample.ForeColor = uiColorDialog.Color
                uiLogic1Sample.ForeColor = uiColorDialog.Color
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Selecting all on entry means the first typed digit replaces the old value rather than
    ''' appending to it.
    ''' </summary>
    Private Sub uiSimulationDelay_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiSimulationDelay.Enter
        CType(sender, TextBox).SelectAll()
    End Sub

    Private Sub uiSimulationDelay_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles uiSimulationDelay.KeyPress
        Me.KeyPressHandler(sender, e)
    End Sub

    ''' <summary>
    ''' Validated fires only when Validating did not cancel, so the Tab is sent only for accepted
    ''' input and focus stays put on a rejected value.
    ''' </summary>
    Private Sub uiSimulationDelay_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiSimulationDelay.Validated
        If _enterKeyPressed Then
            'This value needs to be set to false at some point. Here, at Validated event
            _enterKeyPressed = False
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub uiSimulationDelay_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles uiSimulationDelay.Validating
        ' Simulation delay must round to a whole number from 100 to 1000.
        Me.ValidatingHandler(sender, e, 100, 1000)
    End Sub

    Private Sub uiTimerScaleFactor_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiTimerScaleFactor.Enter
        CType(sender, TextBox).SelectAll()
    End Sub

    Private Sub uiTimerScaleFactor_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles uiTimerScaleFactor.KeyPress
        Me.KeyPressHandler(sender, e)
    End Sub

    Private Sub uiTimerScaleFactor_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiTimerScaleFactor.Validated
        If _enterKeyPressed Then
            'This value needs to be set to false at some point. Here, at Validated event
            _enterKeyPressed = False
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub uiTimerScaleFactor_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles uiTimerScaleFactor.Validating
        ' Timer and counter scale factors share the range 1 to 100.
        Me.ValidatingHandler(sender, e, 1, 100)
    End Sub

    Private Sub uiCounterScaleFactor_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiCounterScaleFactor.Enter
        CType(sender, TextBox).SelectAll()
    End Sub

    Private Sub uiCounterScaleFactor_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles uiCounterScaleFactor.KeyPress
        Me.KeyPressHandler(sender, e)
    End Sub

    Private Sub uiCounterScaleFactor_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiCounterScaleFactor.Validated
        If _enterKeyPressed Then
            'This value needs to be set to false at some point. Here, at Validated event
            _enterKeyPressed = False
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub uiCounterScaleFactor_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles uiCounterScaleFactor.Validating
        Me.ValidatingHandler(sender, e, 1, 100)
    End Sub

    ''' <summary>
    ''' Digits and control characters such as Backspace pass through; every other key is swallowed,
    ''' so a minus sign or decimal point cannot be typed, though pasted text still reaches the
    ''' numeric check.
    ''' </summary>
    Private Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar) Then
            ' Enter raises the flag and forces validation of the active control at once; the
            ' Validated handler then clears the flag and sends a Tab to move focus.
            If CStr(e.KeyChar) = vbCr Then
                _enterKeyPressed = True
                'Try to trigger Validate event
                Validate()
                'key press was handled by setting Handled property. No need to update the form.
                e.Handled = True
            End If
        Else
            'discard any key pressed   
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Each setting is written only when it differs from the stored value, so the symbol-type flag
    ''' reports a real change and not just a press of OK.
    ''' </summary>
    Private Sub SaveChanges()
        If uiLogicGateSymbolType.SelectedIndex <> UserSettings.Get.LogicLibrary.LogicGates.SymbolType Then
            UserSettings.Get.LogicLibrary.LogicGates.SymbolType = uiLogicGateSymbolType.SelectedIndex
            _logicGateSymbolChanged = True
        End If
        If (uiLogic0Sample.BackColor.ToArgb() <> UserSettings.Get().LogicLibrary.LogicSimulation.Logic0Color) Then
            UserSettings.Get().LogicLibrary.LogicSimulation.Logic0Color = uiLogic0Sample.BackColor.ToArgb()
        End If
        If (uiLogic1Sample.BackColor.ToArgb() <> UserSettings.Get().LogicLibrary.LogicSimulation.Logic1Color) Then
            UserSettings.Get().LogicLibrary.LogicSimulation.Logic1Color = uiLogic1Sample.BackColor.ToArgb()
        End If
        If (uiLogic0Sample.ForeColor.ToArgb() <> UserSettings.Get().LogicLibrary.LogicSimulation.TextColor) Then
            UserSettings.Get().LogicLibrary.LogicSimulation.TextColor = uiLogic0Sample.ForeColor.ToArgb()
        End If
        ' CInt here cannot fail on text that passed ValidatingHandler; a decimal entry rounds the
        ' same way here as it did during validation.
        If (CInt(uiSimulationDelay.Text) <> UserSettings.Get().LogicLibrary.LogicSimulation.SimulationDelay) Then
            UserSettings.Get().LogicLibrary.LogicSimulation.SimulationDelay = CInt(uiSimulationDelay.Text)
        End If
        If (CInt(uiTimerScaleFactor.Text) <> UserSettings.Get().LogicLibrary.LogicSimulation.TimeScaleFactor) Then
            UserSettings.Get().LogicLibrary.LogicSimulation.TimeScaleFactor = CInt(uiTimerScaleFactor.Text)
        End If
        If (CInt(uiCounterScaleFactor.Text) <> UserSettings.Get().LogicLibrary.LogicSimulation.CountScaleFactor) Then
            UserSettings.Get().LogicLibrary.LogicSimulation.CountScaleFactor = CInt(uiCounterScaleFactor.Text)
        End If
        If (uiLogicLegendState.Checked <> UserSettings.Get().LogicLibrary.LogicSimulation.ShowLegend) Then
            UserSettings.Get().LogicLibrary.LogicSimulation.ShowLegend = uiLogicLegendState.Checked
        End If
    End Sub

    ''' <summary>
    ''' Shared by all three numeric boxes; setting e.Cancel keeps focus in the box and stops its
    ''' Validated handler from running.
    ''' </summary>
    Private Sub ValidatingHandler(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs, ByVal min As Integer, ByVal max As Integer)
        Dim tb As TextBox = DirectCast(sender, TextBox)
        ' IsNumeric also accepts text such as "99.5". It is then rounded, for example "99.5"
        ' becomes 100, which passes a 1 to 100 range.
        If Not IsNumeric(tb.Text) Then
            ' An empty box fails IsNumeric too, so blank input gets this message rather than an
            ' out-of-range one.
            MessageBox.Show(String.Format(MLString.ml_string(478, "The value entered is not numeric.  Valid range is from {0} to {1}."), CStr(min), CStr(max)), MLString.ml_string(437, "Entry Error"))
            e.Cancel = True
            tb.SelectAll()
            Exit Sub
        End If
        Dim numValue As Double = Math.Round(CDbl(tb.Text))
        ' For example, "1500" in the delay box rounds to 1500, which is above the maximum of 1000,
        ' so the message shows, the event is cancelled and the text is reselected for retyping.
        If numValue < CInt(min) OrElse numValue > CInt(max) Then
            MessageBox.Show(String.Format(MLString.ml_string(479, "The value entered is outside the valid range.  Valid range is from {0} to {1}."), CStr(min), CStr(max)), MLString.ml_string(437, "Entry Error"))
            e.Cancel = True
            tb.SelectAll()
        End If
    End Sub
#End Region

End Class
