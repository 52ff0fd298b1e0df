' Shows rated generator data in one of two ways: embedded in a view with an Edit button, or as a
' modal dialog opened by ShowDialog. In the dialog, ReadControlValues snapshots every included
' setting so that Cancel can write them back. OK validates, writes the CT and frequency selections
' into the style number and saves the relation values. UpdateRelationValues fills the derived
' rated quantities from PerUnitConversionHelper, and the requested indices preselect list entries
' once the view is built.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary

Public Class RatedDataController
    Inherits BaseRelationController

    Private WithEvents cancelButton As New BaslerButton
    Private WithEvents editButton As New BaslerButton
    Private WithEvents okButton As New BaslerButton
    ''' <summary>
    ''' Maps setting name to the value read during Initialize. SortedList.Add rejects a duplicate
    ''' key, so each setting may be bound to only one included control.
    ''' </summary>
    Private _originalValues As New SortedList(Of String, String)
    Private _helper As PerUnitConversionHelper
    Friend Property Dgc2020 As IDGC2020
    Private _isDialog As Boolean

    ''' <summary>
    ''' A value of -1 means no preselection; any other value is an index applied in
    ''' View_InitViewUpdated.
    ''' </summary>
    Private _requestedCT As Integer = -1
    Private _requestedFreq As Integer = -1


    Public Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String, useSettingGroups As Boolean, viewName As String, controllerName As String)
        Me.Dgc2020 = CType(app, IDGC2020)
        _helper = New PerUnitConversionHelper(app)
        MyBase.Initialize(app, viewNameSuffix, viewText, useSettingGroups, viewName, controllerName)

        ' _isDialog is set by ShowDialog before it calls Initialize, so outside the dialog all
        ' three stay disabled. MainPanel is also disabled when connected in live mode, and CT type
        ' and frequency whenever connected.
        SetEnabled("MainPanel", _isDialog AndAlso (Not app.IsConnected OrElse Not app.IsLiveMode))
        SetEnabled("STGenCtType", _isDialog AndAlso Not app.IsConnected)
        SetEnabled("FreqGenenerator", _isDialog AndAlso Not app.IsConnected)

        ' Runs after the base initialization, which reads the controls of the view's control
        ' table.
        ReadControlValues()
    End Sub

    ''' <summary>
    ''' Used to set dependencies between different controls' enabled and disabled states.
    ''' </summary>
    Protected Overrides Sub ControlSaved(sender As Object, e As System.EventArgs)
        ' Saving the generator frequency can change whether the rated frequency may be edited.
        If CType(sender, Control).Name = "FreqGenenerator" Then
            CheckFrequency()
        End If

        MyBase.ControlSaved(sender, e)
    End Sub

    Public Overrides Function IsControlAlwaysPrinted(ctl As Windows.Forms.Control) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Each named entry is overwritten with the helper's current value, and then the read-only
    ''' computed displays are refreshed.
    ''' </summary>
    Protected Overrides Sub UpdateRelationValues(values As System.Collections.Generic.SortedList(Of String, Double))
        values("BatteryVoltage") = _helper.BatteryVoltage
        values("RatedFrequency") = _helper.RatedFrequency
        values("RatedKva") = _helper.RatedKva
        values("RatedKvar") = _helper.RatedKvar
        values("RatedKw") = _helper.RatedKw
        values("RatedPf") = _helper.RatedPf
        values("RatedPhaseAmps") = _helper.RatedPhaseAmps
        values("RatedRpm") = _helper.RatedRpm
        values("RatedVolts") = _helper.RatedVolts
        values("RatedVoltsLN") = _helper.RatedVoltsLN
        values("RatedSecondaryPhaseAmps") = _helper.RatedSecondaryPhaseAmps
        values("RatedSecondaryVolts") = _helper.RatedSecondaryVolts
        UpdateNumericControls()
    End Sub

    Private Sub InitViewLoad() Handles MyBase.InitViewUpdated
        ' Buttons align to the right edge of the Freq control, and the dialog is made 32 pixels
        ' wider than that edge. When connected in live mode only Close is shown, wired to the
        ' cancel handler; otherwise OK sits at the edge and Cancel sits 16 pixels to its left.
        Dim right As Integer = Me.View.ControlTable("Freq").Right
        If Me._isDialog Then
            Me.View.Width = right + 32
            If Me.App.IsLiveMode AndAlso Me.App.IsConnected Then
                AddButton(cancelButton, MLString.ml_string(101, "Close"), right)
            Else
                AddButton(okButton, MLString.ml_string(5134, "OK"), right)
                AddButton(cancelButton, MLString.ml_string(99, "Cancel"), right - okButton.Width - 16)
            End If
        Else
            AddButton(editButton, MLString.ml_string(420, "Edit"), right)
        End If
    End Sub

    ''' <summary>
    ''' Blocks until the dialog closes. _isDialog and the requested indices are set before
    ''' Initialize, which reads them.
    ''' </summary>
    Public Overloads Sub ShowDialog(app As MainLibrary.IApplication, Optional newCtIndex As Integer = -1, Optional newFreqIndex As Integer = -1)
        Dim name As String = MLString.ml_string(5039, "Rated Data")
        If app.IsLiveMode AndAlso app.IsConnected Then
            name &= MLString.ml_string(5049, " - Disabled in Live Mode")
        End If
        Me._isDialog = True

        _requestedCT = newCtIndex
        _requestedFreq = newFreqIndex

        Me.Initialize(app, "", name, False, "RatedDataView", "RatedDataController")

        Me.View.ShowIcon = False
        Me.View.AutoScroll = False
        Me.View.AutoSize = True
        Me.View.ControlBox = False
        Me.View.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.ViewActive = True
        Me.View.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.View.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog

        Me.View.ShowDialog()
    End Sub

    ''' <summary>
    ''' Example: with right 400 and a button width of 75, the button is placed at Left 325, 15
    ''' pixels from the top.
    ''' </summary>
    Private Sub AddButton(btn As BaslerButton, text As String, right As Integer)
        btn.Text = text
        btn.Top = 15
        btn.Left = right - btn.Width
        Me.View.Controls.Add(btn)
        Me.View.ControlTable.Add(btn)
    End Sub


    ''' <summary>
    ''' Rated frequency is editable only when the generator frequency is the _5060 mode.
    ''' </summary>
    Private Sub CheckFrequency()
        SetEnabled("FreqRated", Me.Dgc2020.GenFrequency = IDGC2020.GenFrequencyModes._5060)
    End Sub

    ''' <summary>
    ''' The view stays inactive while a separate dialog instance edits the data, and its controls
    ''' are reread after that dialog closes.
    ''' </summary>
    Private Sub OpenDialog()
        Me.ViewActive = False
        Dim ratedDataController As New RatedDataController
        ratedDataController.ShowDialog(Me.App)
        Me.UpdateViewControls()
        Me.ViewActive = True
    End Sub

    Private Sub UpdateNumericControl(ctrlName As String, value As String)
        CType(Me.View.ControlTable(ctrlName), INumericControl).Text = value
    End Sub

    ''' <summary>
    ''' N0 shows whole numbers with group separators, so 1234.6 displays as 1,235 in an English
    ''' culture. Secondary amps keep two decimals.
    ''' </summary>
    Private Sub UpdateNumericControls()
        UpdateNumericControl("RatedPhaseAmps", _helper.RatedPhaseAmps.ToString("N0"))
        UpdateNumericControl("RatedKva", _helper.RatedKva.ToString("N0"))
        UpdateNumericControl("RatedKvar", _helper.RatedKvar.ToString("N0"))
        UpdateNumericControl("RatedSecondaryPhaseAmps", _helper.RatedSecondaryPhaseAmps.ToString("N2"))
        UpdateNumericControl("RatedSecondaryVolts", _helper.RatedSecondaryVolts.ToString("N0"))
    End Sub

    ''' <summary>
    ''' Overwrites zero-based characters 9 and 10 with the first digit of the CT and frequency enum
    ''' values, so a value of 12 would write '1'. The style number must have at least 11 characters.
    ''' </summary>
    Private Sub UpdateStyleNumber()
        ' Current Transformer Rating
        Dim sn As Char() = Me.App.StyleNumber.ToCharArray()
        sn(9) = CInt(_dgc2020.CT).ToString()(0)

        ' Generator Frequency
        sn(10) = CInt(_dgc2020.GenFrequency).ToString()(0)

        Me.App.StyleNumber = New String(sn)
    End Sub

    ''' <summary>
    ''' Only controls that have a valid setting included for the active CC data are recorded.
    ''' </summary>
    Private Sub ReadControlValues()
        For Each control As Control In Me.View.ControlTable.Items
            Dim item As ScreenObjectCollection.ScreenObjectItem =
                Me.App.GetScreenObject(Me.View.Name, control.Name, Me.View.ViewNameSuffix)
            If item IsNot Nothing AndAlso item.HasValidSettingItem() AndAlso
               App.CustomAppRules.CCIsIncludedInCCField(item.CCField, Me.App.ActiveCCData, "") Then
                _originalValues.Add(item.SettingName, Me.App.GetSettingValue(item.SettingName))
            End If
        Next
    End Sub

    Private Sub cancelButton_Click(sender As System.Object, e As System.EventArgs) Handles cancelButton.Click
        ' Writes back every snapshot value, undoing edits saved while the dialog was open, and
        ' then closes the dialog.
        For Each kvp As KeyValuePair(Of String, String) In _originalValues
            App.SaveSetting(kvp.Key, kvp.Value)
        Next
        Me.View.Close()
    End Sub

    Private Sub editButton_Click(sender As System.Object, e As System.EventArgs) Handles editButton.Click
        OpenDialog()
    End Sub

    Private Sub okButton_Click(sender As System.Object, e As System.EventArgs) Handles okButton.Click
        ' Validate commits the focused control's pending edit before the style number and relation
        ' settings are written. The dialog stays open if saving fails.
        Me.View.Validate()
        UpdateStyleNumber()
        If UpdateRelationSettingValues() Then
            Me.View.Close()
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the dependent enabled state and the computed figures on every control update.
    ''' </summary>
    Private Sub View_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        CheckFrequency()
        UpdateNumericControls()
    End Sub

    Private Sub View_InitViewUpdated() Handles MyBase.InitViewUpdated
        If _requestedCT <> -1 Then
            Me.SetSelectedIndex("STGenCtType", _requestedCT)
        End If

        If _requestedFreq <> -1 Then
            Me.SetSelectedIndex("FreqGenenerator", _requestedFreq)
        End If
    End Sub
End Class
