' Draws phasors as arrows on a ZedGraph pane, with one selectable group for each name returned by
' GetPhasorList; subclasses supply the names, setting keys, labels, scales and title. Initialize
' builds the pane, fills the checked list box and creates a record for each group, holding one
' arrow point and colour per label. Each ControlsUpdated then clears the pane and redraws arrows
' for the checked groups from magnitude and angle settings read through App. Checking a group or
' moving the zoom bar goes through SetGraphScale, which keeps the axes symmetric around the
' origin. The list box order and the GetPhasorList, GetPhasorScale, GetPhasorKeys and
' GetPhasorLabels results are all read by one shared group index.
Imports System
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls
Imports ZedGraph

Public MustInherit Class BaseMeterPhasorController
    Inherits BaseMeterController

    Public Event UpdateGraph(ByRef pane As GraphPane)

    ''' <summary>
    ''' Arrow is the endpoint, overwritten in place on every redraw; Color is fixed once, at
    ''' creation, by GetNextColor.
    ''' </summary>
    Private Class PhasorProperties
        Public Arrow As PointPair
        Public Color As System.Drawing.Color
    End Class

    ''' <summary>
    ''' Displayed mirrors the group's check box. Scale feeds DetermineScaleRequired. The inner
    ''' Collection maps each phasor label to its PhasorProperties.
    ''' </summary>
    Private Class MeterGroupProperties
        Public Displayed As Boolean
        Public Scale As IMeterPhasorApp.GraphScale
        Public GroupPhasorDataCollection As Collection
    End Class

    Protected WithEvents _view As MeterPhasorView

    Protected _meterPhasorApp As IMeterPhasorApp
    Private _initialized As Boolean

    Private _graphScaleInUse As IMeterPhasorApp.GraphScale
    Private _graphScaleMultiplier As Double

    ''' <summary>
    ''' Keyed by group name, filled in GetPhasorList order, which For Each iteration then follows.
    ''' </summary>
    Protected MeterGraphDataCollection As New Collection

    Protected _mypane As GraphPane

    ''' <summary>
    ''' Eleven colours, handed out in turn by GetNextColor; with more phasors than that, the
    ''' sequence repeats from Red.
    ''' </summary>
    Private _arrowColor() As Color = {Color.Red, Color.Blue, Color.Green, Color.DarkCyan, _
                                      Color.DarkGoldenrod, Color.DarkGray, Color.DarkGreen, Color.DarkTurquoise, _
                                      Color.DarkMagenta, Color.DarkKhaki, Color.Violet}
    Private _currentArrowColorIndex As Integer

#Region "MustOverride functions"

    Protected MustOverride Function GetPhasorList() As String()

    Protected MustOverride Function GetPhasorScale() As IMeterPhasorApp.GraphScale()

    Protected MustOverride Function GetPhasorKeys() As String()()

    Protected MustOverride Function GetPhasorLabels() As String()()

    Protected MustOverride Function GetGraphTitle() As String

    Protected MustOverride Function GetGraphScaleValue(ByVal scale As IMeterPhasorApp.GraphScale) As Double

    Protected MustOverride Function GetGraphScaleDescription(ByVal scale As IMeterPhasorApp.GraphScale, ByVal Scaler As Double) As String

    Protected MustOverride Function IsConvertToXYRequired() As Boolean

    Protected MustOverride Function DetermineScaleRequired(ByVal scale1 As IMeterPhasorApp.GraphScale, ByVal scale2 As IMeterPhasorApp.GraphScale) As IMeterPhasorApp.GraphScale

#End Region

#Region "Class Initialization"

    Protected Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub Initialize(ByVal app As Basler.IXSATRO.MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        MyBase.Initialize(app, viewNameSuffix, viewText)

        ' Base initialization runs first; View, the pane and the selection box are all read after
        ' it.
        _view = Me.View

        _meterPhasorApp = CType(app, IMeterPhasorApp)

        _mypane = _view.uiGrid.GraphPane

        ' Must be set before InitializeGraph, because its SetGraphScale multiplies by this value;
        ' a value of 0 would make min equal max on both axes.
        _graphScaleMultiplier = 1     ' normal size

        ' Initialize the graph control
        InitializeGraph()

        InitializeSelectionBox()

        InitializeGraphData()

        ' Set only once the group records exist. RefreshGraphData returns early until then, so a
        ' ControlsUpdated raised earlier draws nothing.
        _initialized = True

        RefreshGraphData()

    End Sub

    Protected Sub InitializeGraph()

        ' -- Build the Graph --
        ' set the titles

        With _view.uiGrid.GraphPane
            .Title.Text = GetGraphTitle()

            .XAxis.Cross = 0.0        'This lets the y-axis be in the center of the graph

            .XAxis.Title.IsVisible = True
            .Border.IsVisible = True

            'Hide the tic marks 
            .XAxis.MajorTic.IsAllTics = False
            .XAxis.MinorTic.IsAllTics = False

            .YAxis.MajorTic.IsAllTics = False
            .YAxis.MinorTic.IsAllTics = False

            .Legend.IsVisible = False        'Hide the legend

            .Fill = New Fill(Color.White, Color.LightSteelBlue, 45.0F)

            .IsFontsScaled = False        'Stop the font from scaling
            .IsPenWidthScaled = False     'Stop the lines from scaling

            With .XAxis
                .Title.IsVisible = False        'Make the x-axis name invisible
                .Title.IsTitleAtCross = False

                'Increase the size of the x-axis font from 8 to 10
                .Title.FontSpec.Size = 10

                .IsAxisSegmentVisible = True    'Make the x-axis visible
                .Scale.IsVisible = False         'Make the tics of the scale invisible
            End With

            With .YAxis
                .Title.IsVisible = False        'Make the y-axis name invisible
                .Title.IsTitleAtCross = False

                'Increase the size of the y-axis font from 8 to 10
                .Title.FontSpec.Size = 10
                .Scale.IsVisible = False         'Make the tics of the scale invisible
                .IsAxisSegmentVisible = True     'Make the y-axis visible
                .CrossAuto = False
            End With

        End With

        ' The graph starts at nominal scale; MeterGroupChanged later raises it to whatever the
        ' checked groups need.
        _graphScaleInUse = IMeterPhasorApp.GraphScale.nominal

        SetGraphScale(_graphScaleInUse)

    End Sub

    Private Sub InitializeSelectionBox()
        With _view.uiBaslerCheckedListBox
            ' Items are added in GetPhasorList order, so a list box index equals the group index
            ' that MeterGroupChanged uses.
            For Each MeterGroupName As String In GetPhasorList()
                .Items.Add(MeterGroupName)
            Next
        End With
    End Sub

    Private Sub InitializeGraphData()

        Dim phasorList() As String = GetPhasorList()
        Dim phasorScale() As IMeterPhasorApp.GraphScale = GetPhasorScale()

        ' GetPhasorScale and GetPhasorLabels are read with the same I, so each needs at least as
        ' many entries as GetPhasorList.
        For I As Integer = 0 To phasorList.Length - 1
            Dim PhasorGroup As New MeterGroupProperties
            Dim PhasorDataCollection As New Collection
            PhasorGroup.Displayed = False
            PhasorGroup.Scale = phasorScale(I)
            PhasorGroup.GroupPhasorDataCollection = PhasorDataCollection
            ' Collection.Add throws on a duplicate key, so group names must be distinct, and so
            ' must the labels within one group.
            Me.MeterGraphDataCollection.Add(PhasorGroup, phasorList(I))

            Dim phasorLabelArray() As String = GetPhasorLabels()(I)
            For Each s As String In phasorLabelArray
                Dim PhasorProperty As New PhasorProperties
                Dim PhasorArrow As New PointPair
                PhasorProperty.Arrow = PhasorArrow
                ' Colours run across all groups in creation order: with two groups of three
                ' labels, the second group gets DarkCyan, DarkGoldenrod and DarkGray.
                PhasorProperty.Color = GetNextColor()
                PhasorGroup.GroupPhasorDataCollection.Add(PhasorProperty, s)
            Next
        Next    ' phasor groups

    End Sub

#End Region

#Region "Private utility Functions"

    Private Sub BaseMeterPhasorController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        RefreshGraphData()
    End Sub

    ''' <summary>
    ''' Always starts from an empty pane, so a disabled grid is shown blank rather than with stale
    ''' arrows.
    ''' </summary>
    Private Sub RefreshGraphData()
        If Not _initialized Then
            Return
        End If

        If _view.uiGrid.Enabled Then
            ClearGraphData()
            UpdatePhasorDataAndDraw()
            RedrawGraph()
        Else
            ClearGraphData()
            RedrawGraph()
        End If

    End Sub

    Private Sub MeterGroupChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _view.MeterGroupSelectionChanged
        Dim index As Integer
        Dim phasorList() As String = GetPhasorList()
        ' The name is picked by SelectedIndex from GetPhasorList, which relies on the list box
        ' holding its items in that order.
        Dim selectedName As String = phasorList(_view.uiBaslerCheckedListBox.SelectedIndex)
        Dim selectedGroup As MeterGroupProperties = CType(MeterGraphDataCollection(selectedName), MeterGroupProperties)

        index = _view.uiBaslerCheckedListBox.SelectedIndex
        ' Only the group just selected is updated here, from its current checked state.
        If _view.uiBaslerCheckedListBox.CheckedIndices.Contains(index) Then
            selectedGroup.Displayed = True
        Else
            selectedGroup.Displayed = False
        End If

        ' determine which scale is required.  We need to find the greatest scale
        ' and use it to display the data
        Dim groupScaleRequired As IMeterPhasorApp.GraphScale = IMeterPhasorApp.GraphScale.nominal
        ' Folds DetermineScaleRequired over the checked groups, starting from nominal; with
        ' nothing checked, the graph returns to nominal.
        For Each grpData As MeterGroupProperties In Me.MeterGraphDataCollection
            If grpData.Displayed Then
                groupScaleRequired = DetermineScaleRequired(grpData.Scale, groupScaleRequired)
            End If
        Next
        ' Only the axis range changes here; arrows for a newly checked group appear at the next
        ' RefreshGraphData.
        If _graphScaleInUse <> groupScaleRequired Then
            SetGraphScale(groupScaleRequired)
        End If
    End Sub

    Private Sub UpdatePhasorDataAndDraw()
        ' update graph with new phasor data

        Dim phasorKeyArray() As String
        Dim phasorLabelArray() As String
        Dim currentPhasor As PhasorProperties
        Dim currentMeterGroup As MeterGroupProperties

        ' Labels sit 5% of the axis maximum beyond each arrow tip: with axes of ±200, a label goes
        ' 10 units further out.
        Dim txtOffset As Double = _view.uiGrid.GraphPane.XAxis.Scale.Max * 0.05 ' we need to offset the text from the arrow

        ' Reapplies the current scale and zoom multiplier before any arrows are placed.
        SetGraphScale(_graphScaleInUse)
        For meterGroupIdx As Integer = 0 To MeterGraphDataCollection.Count - 1
            ' Keys come in pairs: entry 2k is the magnitude setting and entry 2k+1 the angle
            ' setting for label k, so the array needs twice as many entries as the group has
            ' labels.
            phasorKeyArray = GetPhasorKeys()(meterGroupIdx)
            phasorLabelArray = GetPhasorLabels()(meterGroupIdx)

            Dim numPhasors As Integer = phasorKeyArray.Length

            ' Groups are looked up by name, so meterGroupIdx must follow GetPhasorList order.
            currentMeterGroup = CType(MeterGraphDataCollection(GetPhasorList()(meterGroupIdx)), MeterGroupProperties)
            If currentMeterGroup.Displayed Then
                For phaseIdx As Integer = 0 To currentMeterGroup.GroupPhasorDataCollection.Count - 1
                    Dim mag As String = App.GetRTSettingValue(phasorKeyArray(phaseIdx * 2))
                    Dim angle As String = App.GetRTSettingValue(phasorKeyArray(phaseIdx * 2 + 1))
                    ' Without XY conversion every phasor is drawn; with it, a phasor whose angle
                    ' value is −4000 or lower is skipped. CDbl throws on a non-numeric setting
                    ' value.
                    If (Not IsConvertToXYRequired() Or
                        (IsConvertToXYRequired() And CDbl(angle) > (-4000))) Then
                        currentPhasor = currentMeterGroup.GroupPhasorDataCollection(phasorLabelArray(phaseIdx))
                        Dim txtPt As New PointPair

                        If IsConvertToXYRequired() Then
                            ConvertPolarToRec(mag, angle, currentPhasor.Arrow)
                            ' The label lies along the same angle at magnitude plus offset:
                            ' magnitude 100, offset 10 and angle 30 give about (95.3, 55).
                            ConvertPolarToRec(CStr(CDbl(mag) + txtOffset), angle, txtPt)
                        Else
                            ' Without conversion, the two values are plotted directly as X and Y,
                            ' and the label shifts by the offset on both axes.
                            currentPhasor.Arrow.X = CDbl(mag)
                            currentPhasor.Arrow.Y = CDbl(angle)
                            txtPt.X = CDbl(mag) + txtOffset
                            txtPt.Y = CDbl(angle) + txtOffset
                        End If

                        DrawArrow(currentPhasor.Arrow, txtPt, currentPhasor.Color, phasorLabelArray(phaseIdx))

                        txtPt = Nothing
                    End If
                Next ' phase idx
            End If   ' If currentmetergroup.displayed    
        Next     ' meter group idx
    End Sub

    Private Sub GridScaleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _view.GridScaleChanged
        ' Maps the bar position to a multiplier: Maximum 200 and Value 150 give 0.5, which halves
        ' the axis range. A bar at its maximum gives 0, replaced by 0.001.
        _graphScaleMultiplier = (_view.uiZoomBarControl.Properties.Maximum - _view.uiZoomBarControl.Value) / 100
        If _graphScaleMultiplier = 0 Then
            _graphScaleMultiplier = 0.001       ' prevent graph min from being equal to max
        End If
        SetGraphScale(_graphScaleInUse)
    End Sub

    Private Function GetNextColor() As Color
        ' Wraps before reading, so the index stays within 0..10 and the twelfth call returns Red
        ' again.
        _currentArrowColorIndex = _currentArrowColorIndex Mod _arrowColor.Length
        GetNextColor = _arrowColor(_currentArrowColorIndex)
        _currentArrowColorIndex += 1
    End Function

    Protected Sub DrawArrow(ByVal endPt As PointPair, ByVal txtPt As PointPair, ByVal lineColor As System.Drawing.Color, ByVal legend As String)
        ' The arrow runs from the origin to endPt; 10 is the arrowhead size.
        Dim arw As ArrowObj = New ArrowObj(lineColor, 10, 0, 0, endPt.X, endPt.Y)
        Dim txt As TextObj = New TextObj(legend, txtPt.X, txtPt.Y)

        arw.IsArrowHead = True
        arw.Line.Style = Drawing2D.DashStyle.Solid
        arw.Line.Width = 2
        txt.FontSpec.Border.IsVisible = False
        txt.FontSpec.FontColor = lineColor

        ' Both objects stay in GraphObjList until ClearGraphData empties it.
        _mypane.GraphObjList.Add(arw)
        _mypane.GraphObjList.Add(txt)
    End Sub

    Protected Sub ClearGraphData()
        _mypane.GraphObjList.Clear()
    End Sub

    Protected Sub RedrawGraph()
        _view.uiGrid.Refresh()
    End Sub

    Private Sub SetGraphScale(ByVal scale As IMeterPhasorApp.GraphScale)

        _graphScaleInUse = scale

        ' Axes are symmetric about the origin: a scale value of 120 with multiplier 0.5 gives
        ' −60..60 on both X and Y. The description receives this zoomed value.
        Dim scaleValue As Double = GetGraphScaleValue(scale) * _graphScaleMultiplier
        ' Adjust the Max & Min values of the Y-axis to scale the graph
        With _view.uiGrid.GraphPane
            .XAxis.Scale.Min = -scaleValue
            .XAxis.Scale.Max = scaleValue
            .YAxis.Scale.Min = -scaleValue
            .YAxis.Scale.Max = scaleValue

            .XAxis.Title.Text = GetGraphScaleDescription(scale, scaleValue)
            .XAxis.Title.IsVisible = True
        End With

    End Sub

    ' Polar Conversion to Rectangular conversions
    Protected Sub ConvertPolarToRec(ByVal mag As String, ByVal angle As String, ByRef pt As PointPair)

        Dim m As Double = CDbl(mag)
        ' The angle is in degrees; magnitude 10 at 90 gives about (0, 10).
        Dim a As Double = CDbl(angle) * Math.PI / 180

        pt.X = m * Math.Cos(a)
        pt.Y = m * Math.Sin(a)

    End Sub

#End Region

End Class
