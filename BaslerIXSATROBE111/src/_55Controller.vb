' Edits a setting made of a mode selector, a leading value (uiLead), a lagging value (uiLag) and a
' time delay, and draws the values as a ZedGraph pie whose slice sizes are degrees around the +P,
' -Q, -P and +Q axes. Selector changes and control reloads re-apply enabling and then redraw,
' while validating uiLead or uiLag only redraws. RefreshGraph picks one of four cases from which
' values exceed a small tolerance, turns each value into an angle and rebuilds every slice through
' ClearGraph, CreateLeading, CreateLagging or CreateLeadingAndLagging. Shared state is the axis
' label list, the fill color chosen from the mode, and the function-disabled info that
' FunctionDisabledCheck stores for DisplayFunctionDisabledMessage.
Imports System.Collections.Generic
Imports System.Windows.Forms

Imports Basler.IXSATRO.MainLibrary

Imports ZedGraph
Imports Basler.Utilities

Public Class _55Controller : Inherits BaseSettingsController


#Region "Enumerations & Constants"

    Private Enum Mode
        Disabled
        Enabled
    End Enum

    Private Const _MinValue As Single = 0
    ''' <summary>
    ''' Threshold that decides in RefreshGraph whether uiLead or uiLag counts as set.
    ''' </summary>
    Private Const _Tolerance As Single = 0.00001
    ''' <summary>
    ''' A Color structure cannot be a Const; RefreshGraph rewrites this on each redraw,
    ''' LightSteelBlue when Enabled and Gray otherwise.
    ''' </summary>
    Private _FillColor As System.Drawing.Color = Color.LightSteelBlue
    ''' <summary>
    ''' Above _displaceMax CalcAngle gives under 9 degrees, and below _displaceMin it gives over 63
    ''' degrees; in those ranges the Create methods displace the label slices that lie near an axis.
    ''' </summary>
    Private Const _displaceMin As Single = 0.3
    Private Const _displaceMax As Single = 0.9
    Private Const _LeadingLabel As String = "X"
    Private Const _LaggingLabel As String = "Y"

#End Region

#Region "Member Variables"

    Private _app As Domain
    ''' <summary>
    ''' Stored by FunctionDisabledCheck and read by DisplayFunctionDisabledMessage, so the check
    ''' must run before the message is shown.
    ''' </summary>
    Private _fdInfo As Domain.FunctionDisabledInfo
    Private _view As _55View
    ''' <summary>
    ''' Filled in pie order +P, -Q, -P, +Q; ClearGraph and the Create methods index items 0 to 3 and
    ''' rely on that order.
    ''' </summary>
    Private axisLabels As New List(Of String)
    ''' <summary>
    ''' WithEvents field assigned in Initialize; until then the ContextMenuBuilder handler is not
    ''' attached.
    ''' </summary>
    Private WithEvents _graph As ZedGraph.ZedGraphControl

#End Region

#Region "Basler.IXSATRO.BaseController Overrides"


    Protected Overrides Sub Initialize(anApp As Basler.IXSATRO.MainLibrary.IApplication, viewNameSuffix As String, viewText As String)

        'Assign axis text
        axisLabels.Add(String.Format("{0}", "+P (1)"))
        axisLabels.Add(String.Format("{0}", "-Q (0)"))
        axisLabels.Add(String.Format("{0}", "-P (-1)"))
        axisLabels.Add(String.Format("{0}", "+Q (0)"))

        _app = CType(anApp, Domain)
        _view = CType(Me.View, _55View)

        MyBase.Initialize(anApp, viewNameSuffix, viewText)

        _view.uiGraph.IsShowContextMenu = True

        _view.uiTitle.Text = viewText

        _graph = _view.uiGraph
        ' Starts with no title; RefreshGraph turns it on only when at least one value is above
        ' _Tolerance.
        _view.uiGraph.GraphPane.Title.IsVisible = False

    End Sub

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        _app.DisplayFunctionDisabledMessageIfDisabled(Me, _fdInfo)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        _fdInfo = _app.GetFunctionDisabledType(FunctionListEnum._55, "")
        Return _fdInfo.IsDisabled
    End Function

    Protected Overrides Sub ControlValidated(sender As Object, e As EventArgs)
        MyBase.ControlValidated(sender, e)

        Dim refreshPie As Boolean

        ' Only uiLead and uiLag changes redraw the pie here; uiTimeDelay and other controls get
        ' just the base validation.
        Select Case DirectCast(sender, Control).Name

            Case _view.uiLead.Name
                refreshPie = True

            Case _view.uiLag.Name
                refreshPie = True

        End Select

        If refreshPie Then
            RefreshGraph()
        End If
    End Sub

    Private Sub Me_ControlsUpdated(initializedState As Boolean) Handles Me.ControlsUpdated

        ' Clears the pie first; enabling then calls RefreshGraph itself, and a final RefreshGraph
        ' redraws once more after the controls are reloaded.
        ClearGraph(_view.uiGraph, axisLabels)
        EnableScreenBasedOnMode()
        RefreshGraph()

    End Sub

#End Region

#Region "Control Enabling and Graph Methods"

    ''' <summary>
    ''' Returns True only when uiMode is at index 1; any exception in the block, including one from
    ''' the text conversions inside RefreshGraph, is swallowed and reported as False.
    ''' </summary>
    Private Function EnableScreenBasedOnMode() As Boolean

        Dim selectedMode As Mode

        Try
            ' Index 0 maps to Disabled and 1 to Enabled; any other index, such as -1, leaves every
            ' input and the graph disabled.
            selectedMode = CType(_view.uiMode.SelectedIndex, Mode)

            _view.uiLag.Enabled = (selectedMode = Mode.Enabled)
            _view.uiLead.Enabled = (selectedMode = Mode.Enabled)
            _view.uiTimeDelay.Enabled = (selectedMode = Mode.Enabled)

            EnableGraph(selectedMode = Mode.Enabled)
            RefreshGraph()

            Return selectedMode = Mode.Enabled

        Catch ex As Exception
            Return False
        End Try

    End Function

#End Region


    Protected Overrides Sub ControlSelectedIndexChanged(sender As Object, e As EventArgs)
        MyBase.ControlSelectedIndexChanged(sender, e)
        ' Runs for every selector change, not only uiMode, re-applying enabling and redrawing.
        EnableScreenBasedOnMode()

    End Sub

#Region "Screen Controls & Graph"

    ''' <summary>
    ''' Text in uiLead or uiLag that does not convert to Single makes CType throw
    ''' InvalidCastException; the Try in EnableScreenBasedOnMode catches it, but the direct calls
    ''' from ControlValidated and ControlsUpdated do not.
    ''' </summary>
    Private Sub RefreshGraph()

        Dim selectedMode As Mode

        selectedMode = CType(_view.uiMode.SelectedIndex, Mode)
        _FillColor = If(selectedMode = Mode.Enabled, Color.LightSteelBlue, Color.Gray)

        ' Four cases by which values exceed _Tolerance: neither, both, only lead, only lag; a
        ' value exactly equal to _Tolerance matches none of them and leaves the previous drawing.
        If CType(_view.uiLead.Text, Single) < _Tolerance And CType(_view.uiLag.Text, Single) < _Tolerance Then
            _view.uiGraph.GraphPane.Title.IsVisible = False
            ClearGraph(_view.uiGraph, axisLabels)

        ElseIf CType(_view.uiLead.Text, Single) > _Tolerance And CType(_view.uiLag.Text, Single) > _Tolerance Then  'if leading and lagging pf is chosen
            'Display label on top of graph
            Dim displaceH, displaceVB, displaceVT As Boolean
            ' Example: lead 0.95 and lag 0.5 give displaceH True (0.95 > 0.9) and displaceVB and
            ' displaceVT False, so only the +P and -P label slices are pushed out by 0.35.
            displaceH = If(CType(_view.uiLead.Text, Single) > _displaceMax Or CType(_view.uiLag.Text, Single) > _displaceMax, True, False)
            displaceVB = If(CType(_view.uiLead.Text, Single) < _displaceMin, True, False)
            displaceVT = If(CType(_view.uiLag.Text, Single) < _displaceMin, True, False)

            _view.uiGraph.GraphPane.Title.IsVisible = True
            _view.uiGraph.GraphPane.Title.Text = String.Format(" {0} ", MLString.ml_string(4229, "Leading and Lagging"))

            CreateLeadingAndLagging(angleLead:=CalcAngle(CType(_view.uiLead.Text, Single)), angleLag:=CalcAngle(CType(_view.uiLag.Text, Single)),
                                    zgph:=_view.uiGraph, leadColor:=_FillColor, lagColor:=_FillColor,
                                    axisLabels:=axisLabels, leadingLabel:=_LeadingLabel, lagginglabel:=_LaggingLabel,
                                    displaceH:=displaceH, displaceVB:=displaceVB, displaceVT:=displaceVT)

        ElseIf CType(_view.uiLead.Text, Single) > _Tolerance And CType(_view.uiLag.Text, Single) < _Tolerance Then   'if leading but no lagging pf is chosen
            'Display label on top of graph
            Dim displace, displaceV As Boolean
            displace = If(CType(_view.uiLead.Text, Single) > _displaceMax, True, False)
            displaceV = If(CType(_view.uiLead.Text, Single) < _displaceMin, True, False)

            _view.uiGraph.GraphPane.Title.IsVisible = True
            _view.uiGraph.GraphPane.Title.Text = String.Format(" {0} ", MLString.ml_string(64, "Leading")) ' Leading

            CreateLeading(angle:=CalcAngle(CType(_view.uiLead.Text, Single)), zgph:=_view.uiGraph, sliceColor:=_FillColor,
                          axisLabels:=axisLabels, leadingLabel:=_LeadingLabel, displaceH:=displace, displaceV:=displaceV)


        ElseIf CType(_view.uiLead.Text, Single) < _Tolerance And CType(_view.uiLag.Text, Single) > _Tolerance Then   'if lagging but no leading pf is chosen
            'Display label on top of graph
            Dim displace, displaceV As Boolean
            displace = If(CType(_view.uiLag.Text, Single) > _displaceMax, True, False)
            displaceV = If(CType(_view.uiLag.Text, Single) < _displaceMin, True, False)

            _view.uiGraph.GraphPane.Title.IsVisible = True
            _view.uiGraph.GraphPane.Title.Text = String.Format(" {0} ", MLString.ml_string(65, "Lagging"))   ' Lagging

            CreateLagging(angle:=CalcAngle(CType(_view.uiLag.Text, Single)), zgph:=_view.uiGraph, sliceColor:=_FillColor,
                          axisLabels:=axisLabels, laggingLabel:=_LaggingLabel, displaceH:=displace, displaceV:=displaceV)
        End If
    End Sub

    ''' <summary>
    ''' Maps a value linearly to degrees away from the P axis: 1 gives 0, 0.8 gives 18, 0.5 gives 45
    ''' and 0 gives 90.
    ''' </summary>
    Private Function CalcAngle(val As Single) As Single
        Return ((1 - val) * 90)
    End Function

    ''' <summary>
    ''' Styling callback for ZGphUtils.FormatGraph; it keeps the title visibility set by
    ''' RefreshGraph across FormatStandard1, then hides the scales, tics and axis titles and draws a
    ''' black chart border so only the pie and its labels show.
    ''' </summary>
    Private Function StyleGraph(gph As GraphPane) As GraphPane

        Dim title As Boolean = gph.Title.IsVisible

        gph = Basler.Utilities.ZGraphStyles.FormatStandard1(gph)
        With gph
            gph.Title.IsVisible = title
            .Chart.Border.IsVisible = True
            .Chart.Border.Color = Color.Black
            .XAxis.Title.IsVisible = False
            .XAxis.MajorTic.Size = 0
            .XAxis.MinorTic.Size = 0
            .XAxis.Scale.IsVisible = False

            .YAxis.Title.IsVisible = False
            .YAxis.MajorTic.Size = 0
            .YAxis.MinorTic.Size = 0
            .YAxis.Scale.IsVisible = False
        End With

        Return gph

    End Function

    ''' <summary>
    ''' Draws four empty 90-degree white slices totalling 360; a zero-size slice before each one
    ''' carries an axis label, so each label sits on a quadrant boundary.
    ''' </summary>
    Private Sub ClearGraph(zgph As ZedGraphControl, axisLabels As List(Of String))
        zgph.GraphPane.CurveList.Clear()
        zgph.GraphPane.AddPieSlice(0, Color.White, 0, String.Format("{0}", axisLabels(0)))
        zgph.GraphPane.AddPieSlice(90, Color.White, 0, String.Empty).LabelType = PieLabelType.None
        zgph.GraphPane.AddPieSlice(0, Color.White, 0, String.Format("{0}", axisLabels(1)))
        zgph.GraphPane.AddPieSlice(90, Color.White, 0, String.Empty).LabelType = PieLabelType.None
        zgph.GraphPane.AddPieSlice(0, Color.White, 0, String.Format("{0}", axisLabels(2)))
        zgph.GraphPane.AddPieSlice(90, Color.White, 0, String.Empty).LabelType = PieLabelType.None
        zgph.GraphPane.AddPieSlice(0, Color.White, 0, String.Format("{0}", axisLabels(3)))
        zgph.GraphPane.AddPieSlice(90, Color.White, 0, String.Empty).LabelType = PieLabelType.None

        ZGphUtils.Refresh(zgph)
    End Sub

    ''' <summary>
    ''' Slice values are degrees and sum to 360: angle + (90 - angle) + (90 - angle) + angle + 90 +
    ''' 90. The filled wedge spans 180 - 2*angle centered on the -Q label; angle 18 gives two
    ''' 72-degree filled slices, 144 in all, with 18 degrees clear on each side.
    ''' </summary>
    Private Sub CreateLeading(angle As Single, zgph As ZedGraphControl, sliceColor As Color, axisLabels As List(Of String),
                              leadingLabel As String, displaceH As Boolean, displaceV As Boolean)

        zgph.GraphPane.CurveList.Clear()
        Dim displacement As Single

        ' Zero-size slices only carry labels; a displacement of 0.35 moves the +P label out from
        ' the center when the angle is small and the +X label sits close to it.
        displacement = If(displaceH = True, 0.35, 0)
        zgph.GraphPane.AddPieSlice(0, Color.White, displacement, String.Format("{0}", axisLabels(0)))   'ClearGraph (+P)
        zgph.GraphPane.AddPieSlice(angle, Color.White, 0, vbNullString).LabelType = PieLabelType.None    'transparent (+P)
        zgph.GraphPane.AddPieSlice(0, Color.White, 0, String.Format("+{0}", leadingLabel))   'ClearGraph
        ' The six-argument overload fills from white to sliceColor at 45 degrees with no
        ' displacement.
        zgph.GraphPane.AddPieSlice((90 - angle), Color.White, sliceColor, 45, 0, String.Empty).LabelType = PieLabelType.None  'pf (fill color #2)

        ' The -Q label gets 0.175 when the value is below _displaceMin; the angle then exceeds 63
        ' degrees, so the wedge edges and their labels lie within 27 degrees of it.
        displacement = If(displaceV = True, 0.175, 0)
        zgph.GraphPane.AddPieSlice(0, Color.White, displacement, String.Format("{0}", axisLabels(1))) 'ClearGraph (-Q)
        zgph.GraphPane.AddPieSlice((90 - angle), Color.White, sliceColor, 45, 0, String.Empty).LabelType = PieLabelType.None   'pf (fill color #2)
        zgph.GraphPane.AddPieSlice(0, Color.White, 0, String.Format("-{0}", leadingLabel))
        zgph.GraphPane.AddPieSlice(angle, Color.White, 0, String.Empty).LabelType = PieLabelType.None    'transparent

        displacement = If(displaceH = True, 0.35, 0)
        zgph.GraphPane.AddPieSlice(0, Color.White, displacement, String.Format("{0}", axisLabels(2)))   'ClearGraph (-P)
        zgph.GraphPane.AddPieSlice(90, Color.White, 0, String.Empty).LabelType = PieLabelType.None  ' transparent (-P)

        displacement = 0
        zgph.GraphPane.AddPieSlice(0, Color.White, displacement, String.Format("{0}", axisLabels(3)))   'ClearGraph (+Q)
        zgph.GraphPane.AddPieSlice(90, Color.White, 0, String.Empty).LabelType = PieLabelType.None 'transparent (+Q)

        ZGphUtils.Refresh(zgph)

    End Sub

    ''' <summary>
    ''' Counterpart of CreateLeading: the +P and -Q quadrants stay clear, and the filled wedge of
    ''' 180 - 2*angle degrees is centered on the +Q label, bounded by the -Y and +Y labels.
    ''' </summary>
    Private Sub CreateLagging(angle As Single, zgph As ZedGraphControl, sliceColor As Color, axisLabels As List(Of String),
                              laggingLabel As String, displaceH As Boolean, displaceV As Boolean)

        zgph.GraphPane.CurveList.Clear()
        Dim displacement As Single

        displacement = If(displaceH = True, 0.35, 0)
        zgph.GraphPane.AddPieSlice(0, Color.White, displacement, String.Format("{0}", axisLabels(0)))   'ClearGraph (+P)
        zgph.GraphPane.AddPieSlice(90, Color.White, 0, String.Empty).LabelType = PieLabelType.None   ' transparent (+P)

        displacement = 0
        zgph.GraphPane.AddPieSlice(0, Color.White, displacement, String.Format("{0}", axisLabels(1))) 'ClearGraph (-Q)
        zgph.GraphPane.AddPieSlice(90, Color.White, 0, String.Empty).LabelType = PieLabelType.None   ' transparent (-Q)

        displacement = If(displaceH = True, 0.35, 0)
        zgph.GraphPane.AddPieSlice(0, Color.White, displacement, String.Format("{0}", axisLabels(2))) 'ClearGraph (-P)
        zgph.GraphPane.AddPieSlice(angle, Color.White, 0, vbNullString).LabelType = PieLabelType.None 'transparent (-P)
        zgph.GraphPane.AddPieSlice(0, Color.White, 0, String.Format("-{0}", laggingLabel))   'ClearGraph
        zgph.GraphPane.AddPieSlice((90 - angle), Color.White, sliceColor, 45, 0, String.Empty).LabelType = PieLabelType.None 'pf  (fill color #2)

        displacement = If(displaceV = True, 0.175, 0)
        zgph.GraphPane.AddPieSlice(0, Color.White, displacement, String.Format("{0}", axisLabels(3))) 'ClearGraph (+Q)
        zgph.GraphPane.AddPieSlice((90 - angle), Color.White, sliceColor, 45, 0, String.Empty).LabelType = PieLabelType.None 'pf (fill color #2)
        zgph.GraphPane.AddPieSlice(0, Color.White, 0, String.Format("+{0}", laggingLabel))
        zgph.GraphPane.AddPieSlice(angle, Color.White, 0, String.Empty).LabelType = PieLabelType.None 'transparent

        ZGphUtils.Refresh(zgph)

    End Sub

    ''' <summary>
    ''' Combines both: the lead wedge of 180 - 2*angleLead degrees is centered on -Q and the lag
    ''' wedge of 180 - 2*angleLag degrees on +Q, with all slices summing to 360. Example: lead 0.8
    ''' and lag 0.5 give angles 18 and 45, so 144 and 90 degrees are filled and 126 are clear.
    ''' </summary>
    Private Sub CreateLeadingAndLagging(angleLead As Single, angleLag As Single, zgph As ZedGraphControl, leadColor As Color, lagColor As Color, axisLabels As List(Of String),
                                         leadingLabel As String, lagginglabel As String, displaceH As Boolean, displaceVB As Boolean, displaceVT As Boolean)

        zgph.GraphPane.CurveList.Clear()
        Dim displacement As Single

        displacement = If(displaceH = True, 0.35, 0)
        zgph.GraphPane.AddPieSlice(0, Color.White, displacement, String.Format("{0}", axisLabels(0)))           'ClearGraph (+P)
        zgph.GraphPane.AddPieSlice(angleLead, Color.White, 0, vbNullString).LabelType = PieLabelType.None       'transparent (+P)
        zgph.GraphPane.AddPieSlice(0, Color.White, 0, String.Format("+{0}", leadingLabel))                      'ClearGraph
        zgph.GraphPane.AddPieSlice((90 - angleLead), Color.White, leadColor, 45, 0, String.Empty).LabelType = PieLabelType.None  'pf #1

        displacement = If(displaceVB = True, 0.175, 0)
        zgph.GraphPane.AddPieSlice(0, Color.White, displacement, String.Format("{0}", axisLabels(1)))            'ClearGraph (-Q)
        zgph.GraphPane.AddPieSlice((90 - angleLead), Color.White, leadColor, 45, 0, String.Empty).LabelType = PieLabelType.None  'pf #1
        zgph.GraphPane.AddPieSlice(0, Color.White, 0, String.Format("-{0}", leadingLabel))
        zgph.GraphPane.AddPieSlice((angleLead), Color.White, 0, String.Empty).LabelType = PieLabelType.None     'transparent

        displacement = If(displaceH = True, 0.35, 0)
        zgph.GraphPane.AddPieSlice(0, Color.White, displacement, String.Format("{0}", axisLabels(2)))           'ClearGraph  (-P)
        zgph.GraphPane.AddPieSlice((angleLag), Color.White, 0, vbNullString).LabelType = PieLabelType.None      'transparent  (-P)
        zgph.GraphPane.AddPieSlice(0, Color.White, 0, String.Format("-{0}", lagginglabel))                      'ClearGraph
        zgph.GraphPane.AddPieSlice((90 - angleLag), Color.White, lagColor, 45, 0, String.Empty).LabelType = PieLabelType.None  'pf #2

        ' displaceVT, tested on the lag value, applies to the +Q label, while displaceVB, tested
        ' on the lead value, applies to -Q.
        displacement = If(displaceVT = True, 0.175, 0)
        zgph.GraphPane.AddPieSlice(0, Color.White, displacement, String.Format("{0}", axisLabels(3)))           'ClearGraph (+Q)
        zgph.GraphPane.AddPieSlice((90 - angleLag), Color.White, lagColor, 45, 0, String.Empty).LabelType = PieLabelType.None  'pf #2
        zgph.GraphPane.AddPieSlice(0, Color.White, 0, String.Format("+{0}", lagginglabel))
        zgph.GraphPane.AddPieSlice(angleLag, Color.White, 0, String.Empty).LabelType = PieLabelType.None        'transparent

        ZGphUtils.Refresh(zgph)

    End Sub

    ''' <summary>
    ''' Uses the same gradient colors that RefreshGraph picks for _FillColor and passes the fill to
    ''' FormatGraph with StyleGraph as the styling callback; the graph control's Enabled state
    ''' follows the mode.
    ''' </summary>
    Private Sub EnableGraph(ByVal enable As Boolean)

        Dim fillGph As ZedGraph.Fill

        fillGph = If(enable = True, New ZedGraph.Fill(Color.White, Color.LightSteelBlue, 45), New ZedGraph.Fill(Color.White, Color.Gray, 45))
        ZGphUtils.FormatGraph(_view.uiGraph, fillGph, AddressOf StyleGraph, True)
        _view.uiGraph.IsShowContextMenu = True
        _view.uiGraph.Enabled = enable
    End Sub

    ''' <summary>
    ''' Runs each time ZedGraph builds the right-click menu for _graph; the shared helper sets that
    ''' menu up before it is shown.
    ''' </summary>
    Private Sub uiGph_ContextMenuBuilder(ByVal control As ZedGraph.ZedGraphControl, ByVal menuStrip As System.Windows.Forms.ContextMenuStrip, ByVal mousePt As System.Drawing.Point, ByVal objState As ZedGraph.ZedGraphControl.ContextMenuObjectState) Handles _graph.ContextMenuBuilder
        ZGphUtils.Menu.SetMenuToPrintCopyAndSave(menuStrip)
    End Sub

#End Region

End Class
