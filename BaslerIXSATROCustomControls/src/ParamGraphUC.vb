' Wraps a graph control with a parameter list, Y-axis min/max boxes, a filter box and an
' expand/collapse button, and keeps the boxes and the graph's Y scale in step. Y limits typed by
' the user, given to SetYMinMax, or raised by the graph's ParameterYAxisChanged event all go
' through UpdateYMinMax. That method checks the text, turns Y auto-scaling off, applies the
' limits, refreshes the graph and raises YMinMaxChanged. Filter text goes through the two numeric
' text box managers, which decide when FilterChanged is raised. IgnoreUserInputForYScaling blocks
' only the user-driven Y paths.
Imports Basler.Utilities.ZGphUtils
Imports System.Windows.Forms
Imports Basler.TracerX

Partial Public Class ParamGraphUC
    Implements IExpandCollapse

    Public Enum AxisType
        XAxis
        YAxis
        ''' <summary>
        ''' Ymin has the same underlying value as YAxis, so Select Case treats it exactly as YAxis.
        ''' </summary>
        Ymin = YAxis
    End Enum

    ''' <summary>
    ''' Values of AutoYScaleType, the number of points from the end that Y auto-scaling looks at:
    ''' AutoMinMax (0) scales to all points.
    ''' </summary>
    Public Enum AutoScaleType
        ''' <summary>
        ''' Passed to AutoSizeYAxis through the AutoYScaleType property, which is an Integer, so
        ''' values other than the named one can also be given.
        ''' </summary>
        AutoMinMax = 0
    End Enum

    ''' <summary>
    ''' Expanded and Collapsed are raised only from the show/hide button click, with Nothing as the
    ''' event args, and not from ShowControl or HideControl.
    ''' </summary>
    Public Event Expanded(ByVal sender As Object, ByVal e As EventArgs)
    Public Event Collapsed(ByVal sender As Object, ByVal e As EventArgs)
    Public Event ParameterChanged()
    Public Event FilterChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Raised after limits are applied by UpdateYMinMax, with this control as sender, or by the
    ''' auto-size button, with the button as sender.
    ''' </summary>
    Public Event YMinMaxChanged(ByVal sender As Object)

    ''' <summary>
    ''' Shared by the filter box and both Y boxes for key and text filtering.
    ''' </summary>
    Private ReadOnly _ntbIM As New NumericTextBoxInputManager()
    ''' <summary>
    ''' Used only for the filter box, to decide whether a change should raise FilterChanged.
    ''' </summary>
    Private ReadOnly _ntbSM As New NumericTextBoxStateManager()
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.CustomControls.ParamGraphUC")

    Public Sub Clear()
        ucZGph.ClearGraph()
    End Sub

    Public Sub ClearTitle()
        SetTitle(String.Empty)
    End Sub

    ''' <summary> Gets the title of the graph. </summary>
    Public Function GetTitle() As String
        ' Reads the pane title directly, so it also returns the selected parameter text that
        ' uiParameter_SelectedIndexChanged writes there.
        Return ucZGph.uiGph.GraphPane.Title.Text
    End Function

    ''' <summary> Gets a value indicating whether the specified axis is set to auto scale. </summary>
    Public Function IsAutoScale(ByVal axis As AxisType) As Boolean
        Dim result As Boolean = False

        Select Case axis
            Case AxisType.XAxis
                ' Counts as auto only when both ends are automatic; a pane with just one end fixed
                ' reports False.
                result = (ucZGph.uiGph.GraphPane.XAxis.Scale.MinAuto AndAlso ucZGph.uiGph.GraphPane.XAxis.Scale.MaxAuto)
            Case AxisType.YAxis
                result = (ucZGph.uiGph.GraphPane.YAxis.Scale.MinAuto AndAlso ucZGph.uiGph.GraphPane.YAxis.Scale.MaxAuto)
        End Select

        Return result
    End Function


    ''' <summary>Sets the auto scale property of the specified axis.</summary> 
    ''' <param name="axis">The axis to change.</param>
    ''' <param name="value">Defaults to True.</param>
    Public Sub SetAutoScale(ByVal axis As AxisType, Optional ByVal value As Boolean = True)
        Using log.VerboseCall()
            Select Case axis
                Case AxisType.XAxis
                    Basler.Utilities.ZGphUtils.SetAutoXMinMax(ucZGph.uiGph, value)

                Case AxisType.YAxis
                    Basler.Utilities.ZGphUtils.SetAutoYMinMax(ucZGph.uiGph, value)
            End Select
        End Using
    End Sub

    ''' <summary> Sets the title of the graph. </summary>
    Public Sub SetTitle(ByVal value As String)
        Basler.Utilities.ZGphUtils.SetTitle(ucZGph.uiGph, value)
    End Sub

    ''' <summary>
    ''' Shows or Hides the expand/collapse button.
    ''' </summary>
    ''' <param name="show">Indicates wether to show or hide the button.</param>
    Public Sub ShowExpandCollapseButton(ByVal show As Boolean)
        uiShowHide.Visible = show
    End Sub

    Public Function GetGraphInfo() As RTMUCGraphInfo
        ' Returns Nothing while no parameter is selected. Otherwise ParamId is the list index, and
        ' Filter is always 0 whatever the filter box holds.
        If uiParameter.SelectedIndex = -1 Then Return Nothing

        Dim ret As New RTMUCGraphInfo With {.ParamId = uiParameter.SelectedIndex, .Filter = 0, .Gph = ucZGph.GetZedGraphControl()}

        Return ret
    End Function

    Public Sub ShowControl() Implements IExpandCollapse.ShowControl
        ShowControls(True)
    End Sub

    Public Sub HideControl() Implements IExpandCollapse.HideControl
        ShowControls(False)
    End Sub

    Public Sub SetYMin(ByVal ymin As String)
        uiYMin.Text = ymin
        ' The text box is updated before CDbl runs, so non-numeric input leaves the box changed
        ' and then throws. Auto-scaling is not switched off here; SetYMinMax does that through
        ' UpdateYMinMax.
        ucZGph.uiGph.GraphPane.YAxis.Scale.Min = CDbl(ymin)
    End Sub


    Public Sub SetYMax(ByVal ymax As String)
        uiYMax.Text = ymax
        ucZGph.uiGph.GraphPane.YAxis.Scale.Max = CDbl(ymax)
    End Sub

    Public Function GetYMin() As String
        Return uiYMin.Text
    End Function

    Public Function GetYMax() As String
        Return uiYMax.Text
    End Function

    Public Sub SetYMinMax(ByVal ymin As String, ByVal ymax As String)
        SetYMin(ymin)
        SetYMax(ymax)
        ' Runs after both boxes and scale values are written, so the validation sees the new pair,
        ' switches both ends to manual and raises YMinMaxChanged.
        UpdateYMinMax()
    End Sub

    Public Sub RefreshYMinMaxFromGraphData()
        If IsAutoScale(AxisType.YAxis) Then
            ' the scale is set to auto range, query zedgraph to find
            ' the min max for this sample data.
            Basler.Utilities.ZGphUtils.AutoSizeYAxis(ucZGph.uiGph, 0, False)
            Basler.Utilities.ZGphUtils.Refresh(ucZGph.uiGph)

            ' get what zedgraph sets the min max to.
            uiYMin.Text = ucZGph.uiGph.GraphPane.YAxis.Scale.Min
            uiYMax.Text = ucZGph.uiGph.GraphPane.YAxis.Scale.Max
        Else
            ' _YAxisFormat is the backing field of YAxisFormat; with the default "{0:g}", 12.5
            ' shows as "12.5".
            uiYMin.Text = String.Format(_YAxisFormat, ucZGph.uiGph.GraphPane.YAxis.Scale.Min)
            uiYMax.Text = String.Format(_YAxisFormat, ucZGph.uiGph.GraphPane.YAxis.Scale.Max)
        End If
    End Sub

    Public Sub SetYMinMaxVisible(ByVal show As Boolean)
        uiPanelYMinMax.Visible = show
    End Sub

    Public Sub Unload()
        ucZGph.Unload()
    End Sub

    Public Sub SetFilter(ByVal val As String)
        uiFilter.Text = val
        _ntbIM.SetText(uiFilter)
        _ntbSM.SetText(uiFilter)
    End Sub

    Public Function GetFilter() As String
        Return uiFilter.Text
    End Function

    Public Sub EnableFilter(ByVal enable As Boolean)
        uiFilter.Enabled = enable
    End Sub

    Public Sub SetOfflineMode()
        uiPicGph.Enabled = False
        uiParameter.Enabled = False
        uiPicFilter.Enabled = False
        uiFilter.Enabled = False
    End Sub

    Public Sub SetOnlineMode()
        uiPicGph.Enabled = True
        ' The parameter list stays disabled while it reports DisabledWhileUpdatingDevice.
        uiParameter.Enabled = Not uiParameter.DisabledWhileUpdatingDevice
        uiPicFilter.Enabled = True
        uiFilter.Enabled = True
    End Sub

    Private Sub ShowControls(ByVal vis As Boolean)
        uiPanelParams.Visible = vis
        ucZGph.Visible = vis

        If vis Then
            ' ImageIndex doubles as the expanded state: 0 means expanded, 1 collapsed, and
            ' uiShowHide_Click reads it back to choose the toggle direction.
            uiShowHide.ImageIndex = 0
        Else
            uiShowHide.ImageIndex = 1
        End If
    End Sub

    Private Sub UpdateYMinMax()
        Using log.VerboseCall()
            Try
                log.VerboseFormat("Min: {0}.  Max: {1}", uiYMin.Text, uiYMax.Text)

                ' do nothing if both are empty
                If String.IsNullOrWhiteSpace(uiYMin.Text) And String.IsNullOrWhiteSpace(uiYMax.Text.Trim()) Then
                    Return
                End If

                If Not IsNumeric(uiYMin.Text) Then
                    uiYMin.Text = String.Empty
                    Return
                End If

                If Not IsNumeric(uiYMax.Text) Then
                    uiYMax.Text = String.Empty
                    Return
                End If

                ' Equal limits pass. For example, min "10" and max "5" clear the min box and leave
                ' the graph scale as it was.
                If CType(uiYMin.Text, Single) > CType(uiYMax.Text, Single) Then
                    uiYMin.Text = String.Empty
                    Return
                End If

                ' read entry from text box and update zedgraph min max scaling.
                With ucZGph.GetZedGraphControl().GraphPane
                    ' Both ends must be fixed, or ZedGraph would recompute them on the next
                    ' refresh and overwrite the typed values.
                    .YAxis.Scale.MinAuto = False
                    .YAxis.Scale.MaxAuto = False
                    .YAxis.Scale.Min = CType(uiYMin.Text, Single)
                    .YAxis.Scale.Max = CType(uiYMax.Text, Single)
                End With
                ucZGph.RefreshGraph()
                RaiseEvent YMinMaxChanged(Me)
            Catch ex As Exception

            End Try
        End Using
    End Sub

    Private Sub uiParameter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiParameter.SelectedIndexChanged
        ' The graph title always follows the selected parameter text.
        ucZGph.GetZedGraphControl.GraphPane.Title.Text = uiParameter.Text
        Basler.Utilities.ZGphUtils.Refresh(ucZGph.GetZedGraphControl())
        RaiseEvent ParameterChanged()
    End Sub

    Private Sub uiShowHide_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiShowHide.Click
        If (uiShowHide.ImageIndex = 0) Then
            ShowControls(False)
            RaiseEvent Collapsed(Me, Nothing)
        Else
            ShowControls(True)
            RaiseEvent Expanded(Me, Nothing)
        End If
    End Sub

    Private Sub uiYMin_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiYMin.Leave
        ' Pressing Enter and then leaving the box runs UpdateYMinMax twice, and each pass that
        ' gets through validation raises YMinMaxChanged again.
        If IgnoreUserInputForYScaling = False Then UpdateYMinMax()
    End Sub

    Private Sub uiYMax_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiYMax.Leave
        If IgnoreUserInputForYScaling = False Then UpdateYMinMax()
    End Sub

    Private Sub uiYMin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles uiYMin.KeyDown
        If IgnoreUserInputForYScaling = False AndAlso e.KeyCode = Keys.Enter Then UpdateYMinMax()
    End Sub

    Private Sub uiYMax_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles uiYMax.KeyDown
        If IgnoreUserInputForYScaling = False AndAlso e.KeyCode = Keys.Enter Then UpdateYMinMax()
    End Sub

    Private Sub uiAutoSizeVertical_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiAutoSizeVertical.Click
        Try
            If Not IgnoreUserInputForYScaling Then
                ' Left at its default False and passed to AutoSizeYAxis.
                Dim shiftAuto As Boolean
                Basler.Utilities.ZGphUtils.AutoSizeYAxis(ucZGph.uiGph, AutoYScaleType, shiftAuto)
                ucZGph.RefreshGraph()

                ' Shows the fitted limits in YAxisFormat so the boxes match the graph. Auto-scale
                ' flags are not read back into the boxes.
                uiYMin.Text = String.Format(_YAxisFormat, ucZGph.uiGph.GraphPane.YAxis.Scale.Min)
                uiYMax.Text = String.Format(_YAxisFormat, ucZGph.uiGph.GraphPane.YAxis.Scale.Max)
                RaiseEvent YMinMaxChanged(sender)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows or hides only the parameter panel; the graph and the show/hide image index stay as
    ''' they are.
    ''' </summary>
    Private Sub Param(ByVal show As Boolean) Handles ucZGph.ParameterBarChanged
        uiPanelParams.Visible = show
    End Sub

    Private Sub ParameterYAxis_Changed(ByVal ymin As Double, ByVal ymax As Double) Handles ucZGph.ParameterYAxisChanged
        ' Not gated by IgnoreUserInputForYScaling. The values are written with ToString rather
        ' than YAxisFormat, then validated and applied like typed input.
        uiYMin.Text = ymin.ToString()
        uiYMax.Text = ymax.ToString()
        UpdateYMinMax()
    End Sub

    Private Sub uiFilter_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiFilter.Enter
        ' Records the current filter text with the state manager when the box gains focus, so
        ' later isDirty checks have something to compare against.
        _ntbSM.SetText(CType(sender, Control))
    End Sub

    Private Sub uiFilter_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles uiFilter.KeyUp
        ' The Enter check runs only when the input manager's KeyUp returns True.
        If _ntbIM.KeyUp(sender) Then
            If e.KeyCode = Keys.Enter AndAlso _ntbSM.isDirty(sender) Then
                ' user pressed enter and the value has changed.
                _ntbSM.SetText(sender)
                RaiseEvent FilterChanged(Me, e)
            End If
        End If
    End Sub

    Private Sub uiFilter_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles uiFilter.KeyPress
        _ntbIM.KeyPress(sender, e)
    End Sub

    Private Sub uiFilter_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiFilter.Leave
        If _ntbSM.isDirty(sender) Then
            _ntbSM.SetText(sender)
            RaiseEvent FilterChanged(Me, e)
        End If
    End Sub

    Private Sub uiFilter_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiFilter.TextChanged
        _ntbIM.TextChanged(sender)
    End Sub

    Private Sub uiYMin_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles uiYMin.KeyPress
        _ntbIM.KeyPress(sender, e)
    End Sub

    Private Sub uiYMax_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles uiYMax.KeyPress
        _ntbIM.KeyPress(sender, e)
    End Sub


    Private Sub uiYMin_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles uiYMin.KeyUp
        _ntbIM.KeyUp(sender)
    End Sub

    Private Sub uiYMax_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles uiYMax.KeyUp
        _ntbIM.KeyUp(sender)
    End Sub

    Private Sub uiYMin_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiYMin.TextChanged
        _ntbIM.TextChanged(sender)
    End Sub

    Private Sub uiYMax_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiYMax.TextChanged
        _ntbIM.TextChanged(sender)
    End Sub

#Region " Properties "

    ''' <summary>
    ''' Passed as the point-count argument to AutoSizeYAxis by the auto-size button; 0 (AutoMinMax)
    ''' fits all points.
    ''' </summary>
    Property AutoYScaleType As Integer

    ''' <summary>
    ''' Checked by the Y boxes' Leave and KeyDown handlers and the auto-size button only; SetYMinMax
    ''' and the graph's ParameterYAxisChanged event still apply limits.
    ''' </summary>
    Property IgnoreUserInputForYScaling As Boolean

    ''' <summary>
    ''' Composite format string for String.Format, so it needs a {0} placeholder for the axis value.
    ''' </summary>
    Property YAxisFormat As String = "{0:g}"

#End Region

End Class
