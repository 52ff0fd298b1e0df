' Dialog that edits a real-time display options object: the constructor loads the options into the
' controls, OK writes the control values back, and Cancel only closes. Before saving, OK calls
' CheckLayoutChanged, which compares the stored values with the controls and records the result in
' IsLayoutChanged. Graph height is range-checked while typing focus leaves it and is disabled
' whenever auto-size is checked.
Imports Basler.IXSATRO.CustomControls

Public Class AnalysisOptionsView
    ''' <summary>
    ''' Choices bound to the history combo box; the options property they feed is named in minutes.
    ''' </summary>
    Private ReadOnly _durations() As Integer = {1, 2, 5, 10, 15, 20, 25, 30}
    Private ReadOnly _pollRates() As Integer = {100, 150, 250, 500}
    ''' <summary>
    ''' The options object given to the constructor; only uiOK_Click writes to it, so cancelling
    ''' leaves it as it was.
    ''' </summary>
    Private ReadOnly _displayOptions As RTMUserDisplayOptions
    ''' <summary>
    ''' Shared by every ShowError call, so each control keeps at most one error icon.
    ''' </summary>
    Private _errP As New ErrorProvider

    ''' <summary>
    ''' True after OK when graph height, graph count, auto-size, cursors or layout differ from the
    ''' stored options; history duration, poll rate and sync scrolling never set it.
    ''' </summary>
    Property IsLayoutChanged As Boolean
    ''' <summary>
    ''' Constructor.
    ''' </summary>
    ''' <param name="DisplayOptions"></param>
    ''' <param name="maxGraphs"></param>
    ''' <remarks></remarks>
    Public Sub New(ByRef DisplayOptions As RTMUserDisplayOptions, ByRef maxGraphs As Integer)
        InitializeComponent()

        _displayOptions = DisplayOptions

        uiHistoryDuration.DataSource = _durations
        uiPollRate.DataSource = _pollRates

        ' Make a list for the number of graphs combo box
        For i = 1 To maxGraphs
            uiGphCount.Items.Add(i.ToString())
        Next

        uiGphCount.Text = _displayOptions.NumGraphsDisplayed
        uiGphHeight.Text = _displayOptions.GraphHeight.ToString
        uiHistoryDuration.Text = _displayOptions.HistoryDurationinMin
        uiPollRate.Text = _displayOptions.PollRateInMs
        uiAutoSize.Checked = _displayOptions.AutoSizeEnabled
        uiCursorsEnable.Checked = _displayOptions.CursorsEnabled
        uiSyncGraphScrolling.Checked = _displayOptions.SyncGraphsEnabled

        ' A layout value with no matching case leaves every radio unchecked, and OK then keeps the
        ' stored LayoutType.
        Select Case _displayOptions.LayoutType
            Case RTMUserDisplayOptions.EnumLayoutType.Stack
                uiDTStack.Checked = True
            Case RTMUserDisplayOptions.EnumLayoutType.Tile2
                uiDTTile2.Checked = True
            Case RTMUserDisplayOptions.EnumLayoutType.Tile3
                uiDTTile3.Checked = True
            Case RTMUserDisplayOptions.EnumLayoutType.Mix
                uiDTMix.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Re-applies the auto-size rule at display, since CheckedChanged does not fire when the
    ''' constructor sets the box to its current value.
    ''' </summary>
    Private Sub AnalysisOptionsView_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        If uiAutoSize.Checked Then
            uiGphHeight.Enabled = False
        Else
            uiGphHeight.Enabled = True
        End If
    End Sub
    Private Sub uiGphHeight_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles uiGphHeight.KeyPress
        ' allow numeric only
        NumericTextBoxHandler.OnKeyPress(uiGphHeight.Text, e, False, False, True)
    End Sub
    Private Sub uiGphHeight_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles uiGphHeight.Validating

        ' An empty message clears the icon; on failure, cancelling keeps focus in the box until a
        ' value from 120 to 2400 is entered.
        If NumericTextBoxHandler.ValidateRange(uiGphHeight, 120.0F, 2400.0F) Then
            ShowError(uiGphHeight, String.Empty)
        Else
            Dim infoMsg As String = " (120-2400)"
            ShowError(uiGphHeight, ml_string(281, "Value is out of range") & infoMsg)
            e.Cancel = True
        End If
    End Sub
    Public Sub ShowError(ByVal ctrl As Control, ByVal msg As String)
        With _errP
            ' Clearing first makes every new message count as a different error, so
            ' BlinkIfDifferentError blinks even when the same text is set twice.
            .SetError(ctrl, String.Empty)
            .SetIconAlignment(ctrl, ErrorIconAlignment.MiddleRight)
            .SetIconPadding(ctrl, 2)
            .BlinkRate = 500
            .BlinkStyle = ErrorBlinkStyle.BlinkIfDifferentError
            .SetError(ctrl, msg)
        End With
    End Sub
    Private Sub uiOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiOK.Click

        ' Must run before the values below are saved, because it compares the old option values
        ' with the controls.
        CheckLayoutChanged()

        'save options
        _displayOptions.HistoryDurationinMin = uiHistoryDuration.Text
        _displayOptions.PollRateInMs = uiPollRate.Text
        _displayOptions.GraphHeight = uiGphHeight.Text
        _displayOptions.AutoSizeEnabled = uiAutoSize.Checked
        _displayOptions.NumGraphsDisplayed = uiGphCount.Text
        _displayOptions.CursorsEnabled = uiCursorsEnable.Checked
        _displayOptions.SyncGraphsEnabled = uiSyncGraphScrolling.Checked

        uiGphHeight.Enabled = False

        ' Each radio's Tag holds its layout value, the same one CheckLayoutChanged compared
        ' against.
        If uiDTStack.Checked Then _displayOptions.LayoutType = uiDTStack.Tag
        If uiDTTile2.Checked Then _displayOptions.LayoutType = uiDTTile2.Tag
        If uiDTTile3.Checked Then _displayOptions.LayoutType = uiDTTile3.Tag
        If uiDTMix.Checked Then _displayOptions.LayoutType = uiDTMix.Tag

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    Private Sub uiCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiCancel.Click
        'restore options if canceled
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
    Private Sub uiAutoSize_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiAutoSize.CheckedChanged
        If uiAutoSize.Checked Then
            uiGphHeight.Enabled = False
        Else
            uiGphHeight.Enabled = True
        End If
    End Sub
    Private Sub CheckLayoutChanged()
        ' check if graph display settings changed
        IsLayoutChanged = Not (_displayOptions.GraphHeight.Equals(CInt(uiGphHeight.Text)) _
                           AndAlso _displayOptions.NumGraphsDisplayed.Equals(CInt(uiGphCount.Text)) _
                           AndAlso _displayOptions.AutoSizeEnabled.Equals(uiAutoSize.Checked)) _
                           OrElse Not _displayOptions.CursorsEnabled.Equals(uiCursorsEnable.Checked)

        ' Only the checked radio's Tag is compared, and once a change is found the remaining
        ' checks are skipped.
        If Not IsLayoutChanged AndAlso uiDTStack.Checked Then
            IsLayoutChanged = Not _displayOptions.LayoutType.Equals(CType(uiDTStack.Tag, RTMUserDisplayOptions.EnumLayoutType))
        End If
        If Not IsLayoutChanged AndAlso uiDTTile2.Checked Then
            IsLayoutChanged = Not _displayOptions.LayoutType.Equals(CType(uiDTTile2.Tag, RTMUserDisplayOptions.EnumLayoutType))
        End If
        If Not IsLayoutChanged AndAlso uiDTTile3.Checked Then
            IsLayoutChanged = Not _displayOptions.LayoutType.Equals(CType(uiDTTile3.Tag, RTMUserDisplayOptions.EnumLayoutType))
        End If
        If Not IsLayoutChanged AndAlso uiDTMix.Checked Then
            IsLayoutChanged = Not _displayOptions.LayoutType.Equals(CType(uiDTMix.Tag, RTMUserDisplayOptions.EnumLayoutType))
        End If

    End Sub

End Class
