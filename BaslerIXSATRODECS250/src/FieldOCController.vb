Imports Basler.IXSATRO.CustomControls
Imports System.Windows.Forms
Imports ZedGraph
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports Basler.IXSATRO.MainLibrary
Imports Basler.Utilities
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.ScreenLibrary.SettingDisplayFunctions

Public Class FieldOCController
    Inherits AppController

    Private _app As IRegulation
    Private WithEvents _graphControl As BaslerZedGraphControl
    Private _curveDisplayGroup As Control

    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _app = CType(app, IRegulation)

        MyBase.Initialize(app, viewNameSuffix, viewText)

        AddHandler CType(View.ControlTable("CurveDisplayPrimary"), BaslerRadioControl).Click, AddressOf Me.ControlClick
        AddHandler CType(View.ControlTable("CurveDisplaySecondary"), BaslerRadioControl).Click, AddressOf Me.ControlClick
    End Sub

#Region " Screen details "


#Region " View update events "

    ''' <summary>
    ''' Update the screen after the one of the radio buttons has been clicked.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Protected Overrides Sub ControlClick(ByVal sender As Object, ByVal e As EventArgs)
        MyBase.ControlClick(sender, e)
        Select Case CType(sender, Control).Name
            Case "PrimaryTimeDial", "SecondaryTimeDial", "CurveDisplayPrimary", "CurveDisplaySecondary"
                UpdateGraph()
            Case Else
                'Do nothing.
        End Select
    End Sub
    ''' <summary>
    ''' Update the screen after the control focus has been updated.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Protected Overrides Sub ControlValidated(ByVal sender As Object, ByVal e As EventArgs)
        MyBase.ControlValidated(sender, e)
        UpdateGraph()
        NotifySettingControlHasFocus(View, View.ActiveControl) 'refreshes setting status information Description
    End Sub

    ''' <summary>
    ''' Update the screen after the selected index has been changed.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        UpdateGraph()
    End Sub

#End Region

#End Region

#Region " Event handlers "

    Private Sub Me_InitViewUpdated() Handles Me.InitViewUpdated
        UpdateGraph()
    End Sub

    Private Sub _FieldOCController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        _graphControl = CType(View.ControlTable("CurveZedgraph"), BaslerZedGraphControl)
        With _graphControl
            .IsEnableHZoom = True
            .IsEnableHPan = True
            .IsShowContextMenu = True
            .IsShowPointValues = False
        End With
        _curveDisplayGroup = View.ControlTable("CurveDisplay")

        AddRule("PrimaryMode", AddressOf PrimaryModeChanged)
        AddRule("SecondaryMode", AddressOf SecondaryModeChanged)
        AddRule("PrimaryTimingMode", AddressOf SecondaryModeChanged)
        AddRule("SecondaryTimingMode", AddressOf SecondaryModeChanged)

        InitPrimaryConversions()

    End Sub
    Private Sub _FieldOCController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        UpdateGraph()
    End Sub
#End Region

#Region " New Conversions "
    ''' <summary>
    ''' Adds a new conversion handlers to selected controls
    ''' </summary>
    Private Sub InitPrimaryConversions()
        AddPUDisplayUnit(New String() {"PrimaryPickup", "SecondaryPickup"}, AddressOf PerUnitCurrentConversion)
    End Sub
    ''' <summary>
    ''' Converts current as needed
    ''' </summary>
    ''' <param name="controlName">Control name</param>
    ''' <param name="e">Holds conversion information</param>
    ''' <returns>double</returns>
    ''' <remarks>This method is passed into an ISpecialDisplayUnit
    ''' object that controls which controls get converted to and from pu, when,  
    ''' and how.</remarks>
    Private Function PerUnitCurrentConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        Dim basevalue As Double = _app.GetRatedCurrent(IRegulation.RatingType.Continuous)
        Return PerUnitConversion_PrimaryBase(e.Value, basevalue, e.Undo)
    End Function
#End Region

#Region " Curve methods "

    ''' <summary>
    ''' Update the screen after the control focus has been updated.
    ''' </summary>
    Private Sub UpdateGraph()

        Dim primaryEnabled As Integer = GetSelectedIndex("PrimaryMode")
        Dim secondaryEnabled As Integer = GetSelectedIndex("SecondaryMode")

        If (primaryEnabled > 0) Or (secondaryEnabled > 0) Then
            EnableGraph(True)
        Else
            EnableGraph(False)
        End If
        DrawCurve()

    End Sub

    ''' <summary>
    ''' Disables and gray out the graph when the user selects "Disable".
    ''' </summary>
    ''' <param name="enable">Disable graph when false, enable graph when true.</param>
    Private Sub EnableGraph(ByVal enable As Boolean)
        Dim Backfill As Fill

        If enable Then
            Backfill = New Fill(Color.White, Color.LightSteelBlue, 45.0F)
        Else
            Backfill = New Fill(Color.White, Color.Gray, 45.0F)
        End If
        ZGphUtils.FormatGraph(_graphControl, Backfill, AddressOf StyleGraph, True)
        _graphControl.Enabled = enable

    End Sub


    ''' <summary>
    ''' Method to style the graph
    ''' </summary>
    Private Function StyleGraph(ByVal gph As GraphPane) As GraphPane

        gph = ZGraphStyles.FormatStandard2(gph)
        With gph
            .Title.Text = ml_string(5008, "Field Overcurrent")

            With .Chart
                .Border.IsVisible = True
                .Border.Color = Color.Black
            End With

            With .XAxis
                .Type = AxisType.Linear
                .MinorGrid.IsVisible = False
                .Title.Text = ml_string(8463, "Multiple of Pick-up (xPu)")
                .Title.IsVisible = True
            End With

            With .YAxis
                .Type = AxisType.Log
                .MinorGrid.IsVisible = False
                .Title.Text = ml_string(8464, "Time (sec)")
                .Title.IsVisible = True
            End With

            ZGphUtils.SetAutoMinMax(gph.XAxis, True)
            ZGphUtils.SetAutoMinMax(gph.YAxis, True)

        End With

        Return gph
    End Function

    Private Sub DrawCurve()
        With CType(View.ControlTable("CurveDisplayPrimary"), BaslerRadioControl)
            Dim mode As AppController.TimingMode
            Dim timeDial As Double = 0
            Dim delay As Double = 0

            ' Get the settings.
            If .Checked Then
                mode = CType(GetSelectedIndex("PrimaryTimingMode"), AppController.TimingMode)
                timeDial = CType(CType(View.ControlTable("PrimaryTimeDial"), NumericTextBoxAndLabel).Text, Double)
                delay = CType(CType(View.ControlTable("PrimaryActDelay"), NumericTextBoxAndLabel).Text, Double)
            Else
                mode = CType(GetSelectedIndex("SecondaryTimingMode"), AppController.TimingMode)
                timeDial = CType(CType(View.ControlTable("SecondaryTimeDial"), NumericTextBoxAndLabel).Text, Double)
                delay = CType(CType(View.ControlTable("SecondaryActDelay"), NumericTextBoxAndLabel).Text, Double)
            End If

            Dim curve As PointPairList = GenerateGraphPoints(mode, timeDial, delay)
            If curve.Count > 0 Then
                With _graphControl
                    If .GraphPane IsNot Nothing Then .GraphPane.CurveList.Clear()
                    Dim lineItem As LineItem = .GraphPane.AddCurve("", curve, GetLineColor(), SymbolType.Default)
                    lineItem.Line.Width = 3.0F
                    lineItem.Line.Style = DashStyle.Solid
                    .AxisChange()
                    .Refresh()
                End With
            End If
        End With
    End Sub

    Private Function GetLineColor() As Color
        If _graphControl.Enabled Then
            Return Color.Blue
        End If
        Return Color.Gray
    End Function
    ''' <summary>
    ''' At the moment, the Inverse curve only depends on time dial and pickup.
    ''' </summary>
    Private Structure CurveConstants
        Public Const A_TERM As Single = -95.908
        Public Const B_TERM As Single = -17.165
        Public Const C_TERM As Single = 490.864
        Public Const D_TERM As Single = -191.816
        Public Const MOPmin As Double = 1.03
        Public Const MOPmax As Double = 2.5
        Public Const NumberOfDataPoints As Integer = 100
        Public Const DELTA As Double = 0.0147
        Public Count As Integer
    End Structure

    ''' <summary>
    ''' Each curve is taken from the first PG-280 page.
    ''' </summary>
    Private Function GenerateGraphPoints(ByVal setTimingMode As TimingMode, ByVal setTimeDial As Double, ByVal setTimeDelay As Double) As PointPairList
        Dim curve As PointPairList = New PointPairList()

        Try
            If setTimingMode = TimingMode.Inverse Then
                ' Generate the Inverse curve and plot the function:
                Dim xValue(CurveConstants.NumberOfDataPoints - 1) As Double
                Dim yValue(CurveConstants.NumberOfDataPoints - 1) As Double
                Dim mop As Double = CurveConstants.MOPmin ' multiple of pickup
                For n As Integer = 0 To CurveConstants.NumberOfDataPoints - 1
                    xValue(n) = mop
                    yValue(n) = (CurveConstants.A_TERM * setTimeDial) / (CurveConstants.B_TERM + Math.Sqrt(CurveConstants.C_TERM + CurveConstants.D_TERM * mop))
                    mop += CurveConstants.DELTA
                Next
                curve.Add(xValue, yValue)
            Else
                ' Generate the Definite curve. (flat line from 1 to highest possible mop)
                ' The Inverse range could extend below 1 and we don't want to plot that.
                curve.Add(CurveConstants.MOPmin, setTimeDelay)
                curve.Add(CurveConstants.MOPmax, setTimeDelay)
            End If
        Catch ex As Exception
            Log.Error(ex)
        End Try


        Return curve
    End Function


    Private Sub _graphControl_ContextMenuBuilder(ByVal sender As ZedGraphControl, ByVal menuStrip As ContextMenuStrip, ByVal mousePt As Point, ByVal objState As ZedGraphControl.ContextMenuObjectState) Handles _graphControl.ContextMenuBuilder
        ZGphUtils.Menu.SetMenuToPrintCopyAndSave(menuStrip)

    End Sub
#End Region
End Class
