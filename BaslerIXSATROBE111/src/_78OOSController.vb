Imports System.Drawing
Imports Basler.IXSATRO
Imports Basler.IXSATRO.AutoGenLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.Utilities
Imports ZedGraph

Public Class _78OOSController
    Inherits AppController

#Region "Shared constants and enums"

    ''' <summary>
    ''' The order matters because values are cast straight from the mode control's selected index:
    ''' index 0 is Disabled and index 1 is Enabled.
    ''' </summary>
    Private Enum _78OOSMode
        Disabled
        Enabled
    End Enum

#End Region

#Region "Control name constants"

    Private Const CtlGroup As String = "_78OOSGroup"
    Private Const CtlMode As String = "_78OOSGroupMode"
    Private Const CtlMinI1 As String = "_78OOSGroupMinI1"
    Private Const CtlBlinderAngle As String = "_78OOSGroupBlinderAngle"
    Private Const CtlBlinderAOffset As String = "_78OOSGroupBlinderAOffset"
    Private Const CtlBlinderBOffset As String = "_78OOSGroupBlinderBOffset"
    Private Const CtlBlinderTraverseTimeDelay As String = "_78OOSGroupBlinderTraverseTimeDelay"
    Private Const CtlForwardReach As String = "_78OOSGroupForwardReach"
    Private Const CtlReverseReach As String = "_78OOSGroupReverseReach"
    Private Const CtlSource As String = "_78OOSGroupSource"
    Private Const CtlTripDelay As String = "_78OOSGroupTripDelay"

#End Region

#Region "Members"

    Private _conversionApp As IConversionHelpers
    Private _phaseApp As IPhaseConnectionApp
    Private _ctApp As ICtApp
    Private _app As Domain
    ''' <summary>
    ''' FunctionDisabledCheck fills this field and DisplayFunctionDisabledMessage reads it, so the
    ''' check has to run before the message is shown.
    ''' </summary>
    Private _fdInfo As Domain.FunctionDisabledInfo

    ''' <summary>
    ''' WithEvents is required for the ContextMenuBuilder handler below to attach to the graph taken
    ''' from _gphUC.
    ''' </summary>
    Private WithEvents uiGraph As ZedGraphControl
    Private _gphUC As _78OOSGraph
    Private _disabledMessage As BaslerLabel
    ''' <summary>
    ''' This only becomes True at the end of a successful AddGraph. UpdateGraph and ControlValidated
    ''' test it, so nothing draws before the graph control exists.
    ''' </summary>
    Private _graphAdded As Boolean

#End Region

#Region "Initialize"

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        Try

            ' All four fields come from the same application object and are set before the base
            ' initialization. IsGraphValid and the ohm conversions depend on _phaseApp and
            ' _conversionApp.
            _conversionApp = CType(app, ScreenLibrary.IConversionHelpers)
            _phaseApp = CType(app, ScreenLibrary.IPhaseConnectionApp)
            _ctApp = CType(app, ScreenLibrary.ICtApp)
            _app = CType(app, Domain)

            MyBase.Initialize(app, viewNameSuffix, viewText)

            ' Disable the graph if the function is inaccessible
            EnableGraph(IsGraphValid())

        Catch ex As Exception
            Log.Error(ex)
        End Try

    End Sub

#End Region

#Region "Control change handlers"

    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Only the mode combo is handled. Changing it re-enables the group, redraws the graph and
        ' then re-lays out the screen, because the warning label may have appeared or disappeared.
        Select Case DirectCast(sender, Control).Name
            Case CtlMode
                UpdateMode()
                ResizeAndLayoutScreen()
        End Select

    End Sub

#End Region

#Region "Handle disabled function"

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        _app.DisplayFunctionDisabledMessageIfDisabled(Me, _fdInfo)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' The CS_78S function entry decides whether the whole screen is treated as disabled.
        ' IsGraphValid also reads the result through FunctionDisabled.
        _fdInfo = _app.GetFunctionDisabledType(FunctionListEnum.CS_78S, "", DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Setting)
        Return _fdInfo.IsDisabled
    End Function

#End Region

#Region "Control events"

    ' The second phase voltage connection may change, so update when controls are populated
    Private Sub _Controller_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' Rerunning the mode rules here picks up any phase connection change made elsewhere, even
        ' if the mode itself was not touched.
        UpdateMode()
    End Sub

    Private Sub UpdateMode()

        Try
            Dim isSinglePhase As Boolean = _phaseApp.IsSinglePhaseConnection
            ' This relies on the mode combo's index matching _78OOSMode: 0 means Disabled and 1
            ' means Enabled.
            Dim mode As _78OOSMode = CType(GetSelectedIndex(CtlMode), _78OOSMode)

            ' Enable all of the controls in the group when the mode is enabled
            Dim ctl As Control = View.ControlTable(CtlGroup)
            If ctl IsNot Nothing Then
                For Each subCtl As Control In ctl.Controls
                    If Not subCtl.Name = CtlMode Then
                        ' The mode control itself stays usable so the user can always switch the
                        ' function back. The other controls are enabled only when the mode is
                        ' Enabled and the connection is not single phase.
                        subCtl.Enabled =
                            (mode = _78OOSMode.Enabled) AndAlso
                            (Not isSinglePhase)
                    End If
                Next
            End If

            ' Flag for the user when the VT Connection is single phase.
            If (isSinglePhase) AndAlso
               (mode = _78OOSMode.Enabled) Then
                _disabledMessage.Visible = True
            Else
                _disabledMessage.Visible = False
            End If

            UpdateGraph()
        Catch ex As Exception
            Log.Error(ex)
        End Try

    End Sub

    Protected Overrides Sub ControlValidated(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The base validation runs first, so the graph redraws from the value just validated.
        MyBase.ControlValidated(sender, e)
        If _graphAdded Then UpdateGraph()
    End Sub

#End Region

#Region "Convert Ohm values to or from secondary ohms"

    Private Sub _Me_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        InitPrimaryConversions()
        AddGraph()
    End Sub

    Private Sub InitPrimaryConversions()

        ' Only these four ohm-valued settings get the primary-ohm alternate display.
        ' PrimaryOhmsConversion is called in both directions, and the direction is chosen by
        ' e.Undo.
        AddSpecialAltDisplayUnit(
            New String() {CtlForwardReach, CtlReverseReach, CtlBlinderAOffset, CtlBlinderBOffset},
            AddressOf PrimaryOhmsConversion,
            ProgramData.SecondaryUnitFormat,
            ProgramData.PrimaryUnitFormat)

    End Sub

    Private Function PrimaryOhmsConversion(ByVal controlName As String, ByVal e As CustomControls.SpecialConversionEventArgs) As Double

        Dim ctRatio As Double = 1.0
        ' The CT ratio comes from whichever bus is selected for the CT. Any selection other than
        ' Bus2 uses Bus1. The VT ratio always comes from the primary VT circuit.
        If _conversionApp.GetBusCTSelection = ScreenLibrary.IConversionHelpers.BusCTCircuit.Bus2 Then
            ctRatio = _conversionApp.GetCTRatio(ScreenLibrary.IConversionHelpers.CTCircuit.Bus2)
        Else
            ctRatio = _conversionApp.GetCTRatio(ScreenLibrary.IConversionHelpers.CTCircuit.Bus1)
        End If
        Dim vtRatio As Double = _conversionApp.GetVTRatio(ScreenLibrary.IConversionHelpers.VTCircuit.Primary)

        Return SettingDisplayFunctions.PrimaryOhmsConversion(e.Value, ctRatio, vtRatio, e.Undo)

    End Function

    Protected Overrides Sub RefreshAltNumericControl(ByVal ctl As NumericTextBoxAndLabel)

        ' The alternate primary-unit box is shown for any mode index other than 0, so it
        ' disappears while the function is Disabled.
        If CInt(GetSelectedIndex(CtlMode)) <> 0 Then
            ctl.ShowAltUnitTextBox = True
        Else
            ctl.ShowAltUnitTextBox = False
        End If

    End Sub

#End Region

#Region "Graph"

    Private Sub AddGraph()
        Try
            Dim ctl As Control = View.ControlTable(CtlGroup)
            _disabledMessage = New BaslerLabel
            ' The label is added to the view rather than to the group. It sits 16 pixels to the
            ' right of the group, level with its top.
            _disabledMessage.Text = MLString.ml_string(4194, "Function disabled due to single phase VT Connection.")
            _disabledMessage.Visible = False
            View.Controls.Add(_disabledMessage)
            With _disabledMessage
                .Top = ctl.Top
                .Left = ctl.Right + 16
                .Font = New Font(_disabledMessage.Font.FontFamily, 10, FontStyle.Bold)
            End With

            ' Add the graph
            _gphUC = New _78OOSGraph()
            uiGraph = _gphUC.uiGph
            uiGraph.IsShowContextMenu = True
            View.Controls.Add(_gphUC)
            With _gphUC
                .Top = ctl.Top + 50
                .Left = ctl.Right + 16
                .Width = 500
                .Height = 500
            End With
            InitGraph(uiGraph)
            ' Set last, so that if anything above throws, the flag stays False and UpdateGraph
            ' keeps skipping the drawing.
            _graphAdded = True

        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handles calling methods that perform default graph initialization
    ''' </summary>
    ''' <param name="zgph"></param>
    ''' <remarks></remarks>
    Private Sub InitGraph(zgph As ZedGraphControl)
        ' This is the same white to light steel blue 45-degree gradient that EnableGraph uses for
        ' the enabled state.
        Dim frontColor As New ZedGraph.Fill(Color.White, Color.LightSteelBlue, 45.0F)
        ZGphUtils.FormatGraph(zgph, frontColor, AddressOf StyleGraph, True)
        zgph.IsShowContextMenu = True
    End Sub

    ''' <summary>
    ''' Handles formatting the graph and adding styling specific to this particular graph
    ''' </summary>
    ''' <param name="gph"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function StyleGraph(gph As GraphPane) As GraphPane
        ' Add styling specific to this graph
        With gph
            .Title.Text = MLString.ml_string(4239, "Out of Step")
            ' The axes form an impedance plane: resistance R is horizontal and reactance X is
            ' vertical.
            .XAxis.Title.Text = MLString.ml_string(4196, "R")
            .YAxis.Title.Text = MLString.ml_string(10991, "X")
            .YAxis.Title.FontSpec.Angle = 90
        End With

        ' Let ZGraphStyles format the rest of the settings
        Return ZGraphStyles.FormatStandard1(gph)
    End Function

    Private Sub UpdateGraph()

        Try

            ' Before AddGraph has run, uiGraph does not exist, so every redraw request is ignored.
            If Not _graphAdded Then Exit Sub

            Dim validGraph As Boolean = IsGraphValid()
            EnableGraph(validGraph)
            ' All curves are removed and rebuilt on every call. This means CurveList.Count below
            ' is non-zero only when the circle was drawn.
            uiGraph.GraphPane.CurveList.Clear()
            Dim mode As _78OOSMode = CType(GetSelectedIndex(CtlMode), _78OOSMode)
            Dim drawCircle As Boolean = True

            ' Create the power system impedance circle
            Dim radius As Double = (GetReverseReachValue + GetForwardReachValue) / 2
            Dim startX As Double = -1.0 * GetReverseReachValue + radius
            Dim centAng As Double = MathUtils.DegreesToRadians(-90)
            Dim cx As Double = startX * System.Math.Cos(centAng)
            Dim cy As Double = startX * System.Math.Sin(centAng)

            ' When the reaches sum to almost zero, no circle is drawn. The axes then fall back to
            ' the fixed ±10 range below.
            If radius < 0.000001 Then drawCircle = False

            If drawCircle Then
                Dim impCir As PointPairList = ZGphUtils.Line.CreateCircle(cx, cy, radius, 1000)
                Dim clrCir As Color = GetLineColor(-1)
                Dim lnItmCir As New LineItem("", impCir, clrCir, SymbolType.Default, 2)
                uiGraph.GraphPane.CurveList.Add(lnItmCir)
                ' Autoscaling on the circle and refreshing fills in Scale.Min and Scale.Max. The
                ' fitted ranges below are built from these values.
                ZGphUtils.SetAutoXMinMax(uiGraph, True)
                ZGphUtils.SetAutoYMinMax(uiGraph, True)
                ZGphUtils.Refresh(uiGraph)
            End If

            Dim minX As Double, maxX As Double, minY As Double, maxY As Double
            If uiGraph.GraphPane.CurveList.Count > 0 Then

                ' Try to center graph around the circle and rotated lines - use the max R variable from each
                ' then the max X variable from each.
                Dim maxRValue As Double = Math.Max((uiGraph.GraphPane.XAxis.Scale.Max), GetBlinderBOffset)
                Dim minXValueR As Double = Math.Min(uiGraph.GraphPane.XAxis.Scale.Min, -1.0 * GetBlinderAOffset)
                Dim diffR As Double = Math.Abs(maxRValue - minXValueR)
                Dim diffX1 As Double = Math.Abs(uiGraph.GraphPane.YAxis.Scale.Max - uiGraph.GraphPane.YAxis.Scale.Min)
                Dim maxDiff As Double = Math.Max(diffR, diffX1)

                minX = minXValueR - maxDiff / 4.0
                maxX = minX + maxDiff + maxDiff / 2.0
                minY = uiGraph.GraphPane.YAxis.Scale.Min - maxDiff / 4.0
                maxY = minY + maxDiff + maxDiff / 2.0
            Else

                minX = -10.0
                maxX = 10.0
                minY = -10.0
                maxY = 10.0
            End If

            ' 0 must lie within the Y axis range
            If maxY <= 0.0 Then
                maxY = 1.0
            End If
            If minY >= 0.0 Then
                minY = -1.0
            End If

            ' Set the x/y axis max/min values
            ZGphUtils.SetAutoXMinMax(uiGraph, False)
            ZGphUtils.SetAutoYMinMax(uiGraph, False)
            ZGphUtils.SetXMinMax(uiGraph, minX, maxX)
            ZGphUtils.SetYMinMax(uiGraph, minY, maxY)
            ZGphUtils.Refresh(uiGraph)

            ' Create the algle line
            Dim angLn As New PointPairList

            ' Create the offset for the angle line at x=0
            Dim bError As Double = GetBlinderBOffset()
            Dim aError As Double = -1.0 * GetBlinderAOffset()

            Dim ang As Double = MathUtils.DegreesToRadians(GetNumericValue(CtlBlinderAngle))
            Dim m As Double = 0.0
            Try
                m = Math.Tan(ang)
            Catch ex As Exception
            End Try

            ' Create the lines for the digram.

            Dim lnPpsRotatedOp As New PointPairList
            Dim lnPpsRotatedR As New PointPairList

            ' Create the lines parellel to angLn with an offset
            lnPpsRotatedOp.Add(GetBlinderPoint(maxY, m, aError, 0.0))
            lnPpsRotatedOp.Add(GetBlinderPoint(minY, m, aError, 0.0))

            lnPpsRotatedR.Add(GetBlinderPoint(maxY, m, bError, 0.0))
            lnPpsRotatedR.Add(GetBlinderPoint(minY, m, bError, 0.0))

            Dim oh_op As New LineItem("", lnPpsRotatedOp, GetLineColor(0), SymbolType.Default)
            uiGraph.GraphPane.CurveList.Add(oh_op)
            Dim oh_r As New LineItem("", lnPpsRotatedR, GetLineColor(1), SymbolType.Default)
            uiGraph.GraphPane.CurveList.Add(oh_r)
            ZGphUtils.Refresh(uiGraph)

        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    Private Function GetLineColor(id As Integer) As Color
        ' While IsGraphValid is False, every curve is drawn grey. Otherwise the id chooses the
        ' colour, and -1, used for the circle, falls through to black.
        If Not IsGraphValid() Then
            Return Color.Gray
        End If

        Select Case id
            Case 0
                Return Color.Green
            Case 1
                Return Color.MediumBlue
            Case Else
                Return Color.Black
        End Select
    End Function

    Private Function GetBlinderPoint(ByVal y As Double, ByVal m As Double, ByVal x As Double, ByVal offset As Double) As PointPair

        ' With offset 0, this reduces to x_y = y/m + x. The line therefore passes through (x, 0)
        ' with slope m. For example, with m = 1, x = -5 and y = 10, the point is (5, 10).
        Dim b As Double = offset - (m * x)
        Dim x_y As Double = (y - b) / m
        Return New PointPair(x_y, y)

    End Function

    Private Sub ClearGraph(Optional ByVal hide As Boolean = False)
        ' If the graph has not been added yet, it is created first, so the curve list can be
        ' cleared safely afterwards.
        If Not _graphAdded Then AddGraph()
        If uiGraph.GraphPane IsNot Nothing Then uiGraph.GraphPane.CurveList.Clear()
        ZGphUtils.Refresh(uiGraph)
    End Sub

    Private Function IsGraphValid() As Boolean

        ' Can't graph function when it's disabled
        If _phaseApp.IsSinglePhaseConnection() OrElse (FunctionDisabled) OrElse _
           (GetSelectedIndex(CtlMode) <> _78OOSMode.Enabled) Then
            Return False
        End If

        Return True
    End Function

    Private Sub uiGph_ContextMenuBuilder(ByVal control As ZedGraphControl, ByVal menuStrip As ContextMenuStrip, ByVal mousePt As Point, ByVal objState As ZedGraphControl.ContextMenuObjectState) Handles uiGraph.ContextMenuBuilder
        ' The right-click menu is limited to printing, copying and saving the graph.
        ZGphUtils.Menu.SetMenuToPrintCopyAndSave(menuStrip)
    End Sub

    Private Sub EnableGraph(ByVal enable As Boolean)
        Dim frontColor As ZedGraph.Fill
        If enable Then
            frontColor = New ZedGraph.Fill(Color.White, Color.LightSteelBlue, 45.0F)
        Else
            frontColor = New ZedGraph.Fill(Color.White, Color.Gray, 45.0F)
        End If

        ' No styling callback is passed here. Only the background fill is switched between the
        ' blue (enabled) and grey (disabled) gradient.
        ZGphUtils.FormatGraph(uiGraph, frontColor, Nothing, True)
    End Sub

    Private Function GetReverseReachValue() As Double
        ' The graph reads the settings held in memory and passes them through ConvertOhmsValue.
        ' The diagram is therefore drawn in the same units that conversion produces.
        Dim inval As Double = CDbl(GetSettingValueFromMemory(CtlReverseReach))
        Return ConvertOhmsValue(inval)
    End Function

    Private Function GetForwardReachValue() As Double
        Dim inval As Double = CDbl(GetSettingValueFromMemory(CtlForwardReach))
        Return ConvertOhmsValue(inval)
    End Function

    Private Function GetBlinderAOffset() As Double
        Dim inval As Double = CDbl(GetSettingValueFromMemory(CtlBlinderAOffset))
        Return ConvertOhmsValue(inval)
    End Function

    Private Function GetBlinderBOffset() As Double
        Dim inval As Double = CDbl(GetSettingValueFromMemory(CtlBlinderBOffset))
        Return ConvertOhmsValue(inval)
    End Function

    Private Function ConvertOhmsValue(ByVal value As Double) As Double
        ' Whenever the mode is not Disabled, the value goes through the same CT/VT ratio
        ' conversion as PrimaryOhmsConversion, with Undo fixed to True. With mode Disabled, the
        ' raw value is returned unchanged.
        If GetSelectedIndex(CtlMode) <> _78OOSMode.Disabled Then
            Dim ctRatio As Double = 1
            If _conversionApp.GetBusCTSelection = ScreenLibrary.IConversionHelpers.BusCTCircuit.Bus2 Then
                ctRatio = _conversionApp.GetCTRatio(ScreenLibrary.IConversionHelpers.CTCircuit.Bus2)
            Else
                ctRatio = _conversionApp.GetCTRatio(ScreenLibrary.IConversionHelpers.CTCircuit.Bus1)
            End If
            Dim vtRatio As Double = _conversionApp.GetVTRatio(ScreenLibrary.IConversionHelpers.VTCircuit.Primary)
            value = SettingDisplayFunctions.PrimaryOhmsConversion(value, ctRatio, vtRatio, True)
        End If
        Return value
    End Function

    Private Function GetNumericValue(ByVal name As String) As Double
        ' CDbl throws on a value that is not numeric. During a redraw, UpdateGraph catches this
        ' and logs it.
        Return CDbl(GetSettingValueFromMemory(name))
    End Function

#End Region

End Class
