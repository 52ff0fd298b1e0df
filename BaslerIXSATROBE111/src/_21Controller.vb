' Drives a screen of two groups of distance settings, whose graph is titled Distance. Each group's
' controls are enabled or greyed out from its mode combo and the VT connection, a warning label
' appears for single-phase connections, and each active group is plotted on an R-X graph as a
' circle with a line through its centre. AutoGenControlsAdded must run first: it registers the
' primary-ohm display conversion and creates the label and graph that UpdateMode and UpdateGraph
' use. After that, each controls update, each validated value and each mode-combo change redraws
' the graph. Plotted values come from in-memory settings, converted with the same CT and VT ratios
' as the alternate unit display.
Imports Basler.IXSATRO
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.Utilities
Imports System.Math
Imports ZedGraph

Public Class _21Controller
    Inherits AppController
    ''' <summary>
    ''' The same application object passed to Initialize, held under each interface this controller
    ''' calls.
    ''' </summary>
    Private _conversionApp As IConversionHelpers
    Private _phaseApp As IPhaseConnectionApp
    Private _ctApp As ICtApp
    ''' <summary>
    ''' WithEvents, so assigning the graph's inner ZedGraphControl in AddGraph hooks
    ''' uiGph_ContextMenuBuilder.
    ''' </summary>
    Private WithEvents uiGraph As ZedGraphControl
    ''' <summary>
    ''' Set only after AddGraph finishes without an exception; while it is False, UpdateGraph does
    ''' nothing.
    ''' </summary>
    Private _graphAdded As Boolean
    Private _uigphUC As _21Graph
    ''' <summary>
    ''' Created in AddGraph and used by UpdateMode, so UpdateMode relies on AddGraph having run.
    ''' </summary>
    Private _disabledMessage As BaslerLabel

    ''' <summary>
    ''' Set by RefreshAltNumericControl from each group's mode combo; when True, the diameter and
    ''' offset read for the graph go through ConvertOhmsValue.
    ''' </summary>
    Private _21_1primaryUnits As Boolean
    Private _21_2primaryUnits As Boolean
    Private _app As Domain                          'Contains reference to application object
    Private _fdInfo As Domain.FunctionDisabledInfo
    ''' <summary>
    ''' Values match the mode combo's selected index, so index 1 means enabled.
    ''' </summary>
    Private Enum _21Mode
        Disabled = 0
        Enabled = 1
    End Enum
#Region "Member variables"
    Private _setupForCC As Int32 = -1
#End Region
#Region "Control constant strings"
    ''' <summary>
    ''' Control names in the generated view, used as ControlTable keys and to match sender names.
    ''' </summary>
    Const DeltaCompGroup As String = "DeltaCompGroup"
    Const CtlGroup1 As String = "_21Group1"
    Const CtlGroup2 As String = "_21Group2"
    Const CtlMode1 As String = "_21Group1Mode"
    Const CtlMode2 As String = "_21Group2Mode"
    Const CtlOffset1 As String = "_21Group1Offset"
    Const CtlOffset2 As String = "_21Group2Offset"
    Const CtlDiameter1 As String = "_21Group1Diameter"
    Const CtlDiameter2 As String = "_21Group2Diameter"
    Const CtlTorqueAngle1 As String = "_21Group1TorqueAngle"
    Const CtlTorqueAngle2 As String = "_21Group2TorqueAngle"
#End Region

    Public Sub New()
    End Sub
    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        Try
            ' Both disabled-function overrides and the mode logic use these fields; if anything
            ' here throws, the error is only logged.
            _app = app
            _conversionApp = app
            _ctApp = app
            _phaseApp = app
            MyBase.Initialize(app, viewNameSuffix, viewText)
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        ' Uses the _fdInfo recorded by FunctionDisabledCheck, so that check must run before this
        ' message is shown.
        _app.DisplayFunctionDisabledMessageIfDisabled(Me, _fdInfo)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' Keeps the full info for function _21, not just the flag, for
        ' DisplayFunctionDisabledMessage.
        _fdInfo = _app.GetFunctionDisabledType(FunctionListEnum._21, "", Nothing)
        Return _fdInfo.IsDisabled
    End Function

    Private Sub _21Controller_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        ' Runs once the generated controls exist, because both steps look up controls in
        ' ControlTable and AddGraph places its controls relative to the groups.
        InitPrimaryConversions()
        AddGraph()
    End Sub
    Private Sub _Controller_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' Updates can arrive before a view exists, and UpdateMode reads View.ControlTable.
        If View Is Nothing Then Exit Sub
        UpdateMode()
        UpdateGraph()
    End Sub


    Protected Overrides Sub ControlValidated(ByVal sender As Object, ByVal e As System.EventArgs)
        MyBase.ControlValidated(sender, e)
        ' Any validated value can move a circle, so the graph is redrawn after the base has
        ' handled validation.
        UpdateGraph()
    End Sub

    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ctlName As String = CType(sender, Control).Name
        ' Only the two mode combos get a response here, because they change which group is
        ' enabled, the curve colors and the screen layout.
        Select Case ctlName
            Case CtlMode1, CtlMode2
                UpdateMode()
                UpdateGraph()
                ResizeAndLayoutScreen()
        End Select
    End Sub

    Private Sub InitPrimaryConversions()
        ' Gives both groups' diameter and offset fields an alternate display in primary units,
        ' computed by PrimaryOhmsConversion.
        AddSpecialAltDisplayUnit(New String() {CtlDiameter1, CtlOffset1, CtlDiameter2, CtlOffset2}, AddressOf PrimaryOhmsConversion, ProgramData.SecondaryUnitFormat, ProgramData.PrimaryUnitFormat)
    End Sub

    Private Function PrimaryOhmsConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        Dim ctRatio As Double = 1
        ' Uses the bus CT ratio when bus CT is selected and the line CT ratio otherwise; the
        ' starting value 1 is always replaced.
        If _conversionApp.GetBusCTSelection() = IConversionHelpers.BusCTCircuit.Bus Then
            ctRatio = _conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.Bus)
        Else
            ctRatio = _conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.Line)
        End If
        Dim vtRatio As Double = _conversionApp.GetVTRatio(IConversionHelpers.VTCircuit.Primary)
        ' e.Undo is passed through, so one routine serves both directions of the conversion.
        Return SettingDisplayFunctions.PrimaryOhmsConversion(e.Value, ctRatio, vtRatio, e.Undo)
    End Function

    Protected Overrides Sub RefreshAltNumericControl(ByVal ctl As NumericTextBoxAndLabel)
        Select Case ctl.ControlName
            Case CtlDiameter1, CtlOffset1
                ' The selected index is used as a Boolean, so any non-zero index shows the
                ' primary-unit box and sets the flag the graph's value readers use.
                If GetSelectedIndex(CtlMode1) Then
                    _21_1primaryUnits = True
                    ctl.ShowAltUnitTextBox = True
                Else
                    _21_1primaryUnits = False
                    ctl.ShowAltUnitTextBox = False
                End If

            Case CtlDiameter2, CtlOffset2
                If GetSelectedIndex(CtlMode2) Then
                    _21_2primaryUnits = True
                    ctl.ShowAltUnitTextBox = True
                Else
                    _21_2primaryUnits = False
                    ctl.ShowAltUnitTextBox = False
                End If

        End Select
    End Sub

    Private Sub UpdateMode()
        Dim is1Phase As Boolean = _phaseApp.IsSinglePhaseConnection
        Dim mode1 As _21Mode
        Dim mode2 As _21Mode
        mode1 = GetSelectedIndex(CtlMode1)
        ' A group is enabled only when its mode is Enabled and the connection is not single-phase.
        ' For example, mode 1 on a single-phase connection leaves the group greyed out and shows
        ' the warning label.
        EnableModeGroup(View.ControlTable(CtlGroup1), mode1 = _21Mode.Enabled And _
                                                              Not is1Phase)
        mode2 = GetSelectedIndex(CtlMode2)
        EnableModeGroup(View.ControlTable(CtlGroup2), mode2 = _21Mode.Enabled And _
                                                              Not is1Phase)

        If is1Phase AndAlso (mode1 = _21Mode.Enabled Or _
                             mode2 = _21Mode.Enabled) Then
            _disabledMessage.Visible = True
        Else
            _disabledMessage.Visible = False
        End If
        ' The delta compensation group follows the stored mode settings across all setting groups,
        ' not only the combos on this screen.
        EnableModeGroup(View.ControlTable(DeltaCompGroup), CheckDeltaCompSettingState())
    End Sub

    Private Shared Sub EnableModeGroup(ByVal grp As Control, ByVal enable As Boolean)
        If grp Is Nothing Then Exit Sub
        ' A null group is ignored. Controls whose name contains "mode" in any case keep their
        ' state, so a group can always be switched back on.
        For Each ctl As Control In grp.Controls
            'Don't enable or disable the mode combos
            If Not ctl.Name.ToLower.Contains("mode") Then
                ctl.Enabled = enable
            End If
        Next
    End Sub

    Private Function CheckDeltaCompSettingState() As Boolean
        'Only need to check groups 1 and 2, since delta comp is allowed on only the 1st two groups.
        Dim G1ModeSetting As String = "_21_1.Mode.Group#"
        ' The "#" is replaced by the setting group index; for example, index 2 gives
        ' _21_2.Mode.Group2.
        Dim G2ModeSetting As String = "_21_2.Mode.Group#"
        Dim Group1Enabled As Boolean = False
        Dim Group2Enabled As Boolean = False
        ' Checks setting groups 0 to 3. The first mode equal to "1" in either element ends the
        ' loop, which cannot change the OR result.
        For i As Integer = 0 To 3
            If CStr(App.GetSettingValue(G1ModeSetting.Replace("#", i.ToString))) = "1" Then
                Group1Enabled = True
                Exit For
            End If
            If CStr(App.GetSettingValue(G2ModeSetting.Replace("#", i.ToString))) = "1" Then
                Group2Enabled = True
                Exit For
            End If
        Next

        Return Group1Enabled Or Group2Enabled
    End Function
#Region "Graph"
    Private Sub AddGraph()
        Try
            _disabledMessage = New BaslerLabel
            _disabledMessage.Text = MLString.ml_string(4194, "Function disabled due to single phase VT Connection.")
            _disabledMessage.Visible = False   'Initially invisible
            View.Controls.Add(_disabledMessage)
            ' The label is top-aligned with the delta compensation group and sits 16 pixels to its
            ' right, in bold 10-point type.
            Dim deltaGroup As GroupBox = CType(View.ControlTable(DeltaCompGroup), GroupBox)
            With _disabledMessage
                .Top = deltaGroup.Top
                .Left = deltaGroup.Right + 16
                .Font = New Font(_disabledMessage.Font.FontFamily, 10, FontStyle.Bold)
            End With

            _uigphUC = New _21Graph
            With _uigphUC
                .Name = "ui21Graph"
                ' Assigning the WithEvents field hooks the context menu handler to this graph.
                uiGraph = .uiGph
                uiGraph.IsShowContextMenu = True
                View.Controls.Add(_uigphUC)
                ' The 500 by 500 graph sits level with group 1's top, 16 pixels to its right.
                With CType(View.ControlTable(CtlGroup1), GroupBox)
                    _uigphUC.Top = .Top
                    _uigphUC.Left = .Right + 16
                    _uigphUC.Width = 500
                    _uigphUC.Height = 500
                End With
            End With
            InitGraph(uiGraph)
            ' Reached only if every step above succeeded, so UpdateGraph never touches a
            ' half-built graph.
            _graphAdded = True
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    Private Sub InitGraph(ByVal zgph As ZedGraphControl)
        Dim f As New Fill(Color.White, Color.LightSteelBlue, 45.0!)
        ' The fill runs from white to light steel blue at 45 degrees; EnableGraph swaps in gray to
        ' mark an inactive graph.
        ZGphUtils.FormatGraph(zgph, f, AddressOf StyleGraph, True)
        uiGraph.IsShowContextMenu = True
    End Sub

    Private Function StyleGraph(ByVal gph As GraphPane) As GraphPane
        With gph
            .Title.Text = MLString.ml_string(4195, "Distance")

            .XAxis.Title.Text = "R"
            .YAxis.Title.Text = "X"
            .YAxis.Title.FontSpec.Angle = 90
        End With
        Return ZGraphStyles.FormatStandard1(gph)
    End Function

    Private Sub UpdateGraph()
        Try
            If Not _graphAdded Then Exit Sub

            ' An invalid graph gets a gray background, but its circles are still drawn, in the
            ' gray that GetLineColor returns.
            EnableGraph(IsGraphValid())

            uiGraph.GraphPane.CurveList.Clear()
            Dim fDrawGraph As Boolean = True
            ' The circle's centre lies at offset plus radius along the torque angle. For example,
            ' diameter 10, offset 2 and 60 degrees give radius 5, d 7 and a centre at (3.5, 6.06).
            Dim radius As Double = Get21_1DiameterValue() / 2
            Dim d As Double = Get21_1OffsetValue() + radius
            Dim theta As Double = MathUtils.DegreesToRadians(GetNumericValue(CtlTorqueAngle1))
            Dim dx As Double = CSng(d * Cos(theta))
            Dim dy As Double = CSng(d * Sin(theta))
            ' A radius under 1e-6, which includes zero and negative diameters, skips both the
            ' circle and the line for this group.
            If radius < 0.000001 Then
                fDrawGraph = False
            End If
            If fDrawGraph Then
                ' Create the circle
                Dim cirlPointList As PointPairList = ZGphUtils.Line.CreateCircle(CSng(dx), CSng(dy), CSng(radius), 1000)
                ' Add a curve
                Dim myCurve As LineItem = New LineItem("21-1C", cirlPointList, GetLineColor(0), SymbolType.Default, 2)
                ' Add the curve to the graph
                uiGraph.GraphPane.CurveList.Add(myCurve)
                ' Auto-scaling here lets the circle's extent be read back when the final axis
                ' range is computed.
                ZGphUtils.SetAutoXMinMax(uiGraph, True)
                ZGphUtils.SetAutoYMinMax(uiGraph, True)
                ZGphUtils.Refresh(uiGraph)
            End If
            Dim fDrawGraph2 As Boolean = True
            ' Same steps for group 2, whose centre is not rounded to Single before the circle
            ' call.
            Dim radius2 As Double = Get21_2DiameterValue() / 2
            Dim d2 As Double = Get21_2OffsetValue() + radius2
            Dim theta2 As Double = MathUtils.DegreesToRadians(GetNumericValue(CtlTorqueAngle2))
            Dim dx2 As Double = d2 * Cos(theta2)
            Dim dy2 As Double = d2 * Sin(theta2)
            If radius2 < 0.000001 Then
                fDrawGraph2 = False
            End If
            If fDrawGraph2 Then
                ' Create the circle
                Dim cirlPointList As PointPairList = ZGphUtils.Line.CreateCircle(CSng(dx2), CSng(dy2), CSng(radius2), 1000)
                ' Add a curve
                Dim myCurve As LineItem = New LineItem("21-2C", cirlPointList, GetLineColor(1), SymbolType.Default, 2)
                ' Add the curve to the graph
                uiGraph.GraphPane.CurveList.Add(myCurve)
                ZGphUtils.SetAutoXMinMax(uiGraph, True)
                ZGphUtils.SetAutoYMinMax(uiGraph, True)
                ZGphUtils.Refresh(uiGraph)
            End If
            Dim xMin As Double
            Dim xMax As Double
            Dim yMin As Double
            Dim yMax As Double
            ' Both axes get the same span, 1.5 times the larger auto span, starting a quarter span
            ' below each minimum, so circles stay round. For example, X 0 to 10 and Y -2 to 12
            ' give span 14, so X runs -3.5 to 17.5 and Y -5.5 to 15.5.
            If uiGraph.GraphPane.CurveList.Count > 0 Then
                Dim xSpan As Double = Abs(CSng(uiGraph.GraphPane.XAxis.Scale.Max) - _
                                             CSng(uiGraph.GraphPane.XAxis.Scale.Min))
                Dim ySpan As Double = Abs(CSng(uiGraph.GraphPane.YAxis.Scale.Max) - _
                                             CSng(uiGraph.GraphPane.YAxis.Scale.Min))
                Dim maxSpan As Double = Math.Max(xSpan, ySpan)
                xMin = uiGraph.GraphPane.XAxis.Scale.Min - maxSpan / 4
                xMax = xMin + maxSpan + (maxSpan / 2)
                yMin = uiGraph.GraphPane.YAxis.Scale.Min - maxSpan / 4
                yMax = yMin + maxSpan + (maxSpan / 2)
            Else
                ' With no circle drawn, the plot shows a fixed -10 to 10 square.
                xMin = -10
                xMax = 10
                yMin = -10
                yMax = 10
            End If
            ZGphUtils.SetAutoXMinMax(uiGraph, False)
            ZGphUtils.SetAutoYMinMax(uiGraph, False)
            ZGphUtils.SetXMinMax(uiGraph, xMin, xMax)
            ZGphUtils.SetYMinMax(uiGraph, yMin, yMax)
            ZGphUtils.Refresh(uiGraph)
            ' The line has slope tan(theta) and intercept dy - tan(theta)*dx, which is zero apart
            ' from rounding, so it runs from the origin through the circle centre. Its ends are
            ' placed at xMin and xMax after the range has been fixed.
            If fDrawGraph Then
                'Core Group 1 Line
                Dim pointList As PointPairList = New PointPairList
                Dim alpha As Double = Tan(theta)
                Dim x0 As Double = dy - (alpha * dx)
                'Start point of the line
                pointList.Add(xMin, (alpha * xMin) + x0)
                'End point of the line
                pointList.Add(xMax, (alpha * xMax) + x0)
                Dim myCurve As LineItem = New LineItem("21-1L", pointList, GetLineColor(0), SymbolType.Default)
                uiGraph.GraphPane.CurveList.Add(myCurve)
                ZGphUtils.Refresh(uiGraph)
            End If
            ' Same construction for group 2, using its own centre and angle.
            If fDrawGraph2 Then
                'Core Group 2 Line
                Dim pointList As PointPairList = New PointPairList
                Dim alpha As Double = Tan(theta2)
                Dim x0 As Double = dy2 - (alpha * dx2)
                'Start point of the line
                pointList.Add(xMin, (alpha * xMin) + x0)
                'End point of the line
                pointList.Add(xMax, (alpha * xMax) + x0)
                Dim myCurve As LineItem = New LineItem("21-2L", pointList, GetLineColor(1), SymbolType.Default)
                uiGraph.GraphPane.CurveList.Add(myCurve)
                ZGphUtils.Refresh(uiGraph)
            End If
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub
    Private Function GetLineColor(ByVal id As Integer) As Color
        ' An inactive graph draws every curve gray. Otherwise each group is green or medium blue
        ' when its mode index is non-zero and gray when it is zero; any other id gets black.
        If Not IsGraphValid() Then
            Return Color.Gray
        Else
            Dim group1Setting As Integer
            Dim group2Setting As Integer
            group1Setting = GetSelectedIndex(CtlMode1)
            group2Setting = GetSelectedIndex(CtlMode2)

            Select Case id
                Case 0
                    If group1Setting Then
                        Return Color.Green
                    Else
                        Return Color.Gray
                    End If
                Case 1
                    If group2Setting Then
                        Return Color.MediumBlue
                    Else
                        Return Color.Gray
                    End If
            End Select
            Return Color.Black
        End If
    End Function

    Private Function IsGraphValid() As Boolean
        ' A single-phase connection or a disabled function makes the graph inactive; otherwise at
        ' least one mode index must be exactly 1.
        If _phaseApp.IsSinglePhaseConnection Then Return False
        If FunctionDisabled Then Return False

        Return (GetSelectedIndex(CtlMode1) = 1) OrElse (GetSelectedIndex(CtlMode2) = 1)
    End Function

    Private Sub EnableGraph(ByVal enable As Boolean)
        Dim f As Fill
        If enable Then
            f = New Fill(Color.White, Color.LightSteelBlue, 45.0!)
        Else
            f = New Fill(Color.White, Color.Gray, 45.0!)
        End If

        ' Reformats the whole graph with the same StyleGraph callback and changes only the fill.
        ZGphUtils.FormatGraph(_uigphUC.uiGph, f, AddressOf StyleGraph, True)
    End Sub


    Private Sub uiGph_ContextMenuBuilder(ByVal control As ZedGraphControl, ByVal menuStrip As ContextMenuStrip, ByVal mousePt As Point, ByVal objState As ZedGraphControl.ContextMenuObjectState) Handles uiGraph.ContextMenuBuilder
        ' ZedGraph raises this each time the menu opens, so the print, copy and save layout is
        ' applied to every opening.
        ZGphUtils.Menu.SetMenuToPrintCopyAndSave(menuStrip)
    End Sub
#End Region 'Graph

    Private Function Get21_1DiameterValue() As Double
        ' A value that cannot convert to Double throws here, and UpdateGraph logs it and stops
        ' drawing.
        Dim d As Double = CType(GetSettingValueFromMemory(CtlDiameter1), Double)
        Return ConvertOhmsValue(d, _21_1primaryUnits)
    End Function
    Private Function Get21_2DiameterValue() As Double
        Dim d As Double = CType(GetSettingValueFromMemory(CtlDiameter2), Double)
        Return ConvertOhmsValue(d, _21_2primaryUnits)
    End Function
    Private Function Get21_1OffsetValue() As Double
        Dim d As Double = CType(GetSettingValueFromMemory(CtlOffset1), Double)
        Return ConvertOhmsValue(d, _21_1primaryUnits)
    End Function
    Private Function Get21_2OffsetValue() As Double
        Dim d As Double = CType(GetSettingValueFromMemory(CtlOffset2), Double)
        Return ConvertOhmsValue(d, _21_2primaryUnits)
    End Function

    ''' <summary>
    ''' Uses the same CT and VT ratio choice as PrimaryOhmsConversion, always with the undo flag
    ''' set; with primaryUnits False the value is returned unchanged.
    ''' </summary>
    Private Function ConvertOhmsValue(ByVal value As Double, ByVal primaryUnits As Boolean) As Double
        If primaryUnits Then
            Dim ctRatio As Double = 1
            If _conversionApp.GetBusCTSelection() = IConversionHelpers.BusCTCircuit.Bus Then
                ctRatio = _conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.Bus)
            Else
                ctRatio = _conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.Line)
            End If
            Dim vtRatio As Double = _conversionApp.GetVTRatio(IConversionHelpers.VTCircuit.Primary)
            value = SettingDisplayFunctions.PrimaryOhmsConversion(value, ctRatio, vtRatio, True)
        End If
        Return value
    End Function

    Private Function GetNumericValue(ByVal name As String) As Double
        ' Used for the torque angles, which UpdateGraph treats as degrees.
        Return CType(GetSettingValueFromMemory(name), Double)
    End Function
End Class
