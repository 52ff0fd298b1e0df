' Adapts the library's 59 element screen to this unit. It supplies the time-curve constants, the
' pickup or reset curve type, and custom curves loaded from the app's memory. It also converts
' Pickup to primary volts through the VT1 ratio. Enabling rules tied to Mode, CurveIndex and
' TimingMode are rerun whenever those selections or the timing state change, and the graph is
' redrawn when a curve-related control is saved.
Option Strict On
Option Explicit On
Option Infer On

Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.Utilities
Imports Basler.Utilities.TimeCurve
Imports ZedGraph

Public Class _59Controller
    Inherits Basler.IXSATRO.ScreenLibrary._59Controller

    Private _conversionApp As Basler.IXSATRO.ScreenLibrary.IConversionHelpers
    Private _customCurveApp As ICustomCurveApp

#Region "Properties"
    ''' <summary>
    ''' For CCValue 15 and up the curve is built from the on-screen A, B, C and N constants. The R
    ''' constant is used only when UseInstReset index is 0, and 0 is passed otherwise. Lower values
    ''' keep the base class curve. IIf evaluates both branches, so the R text is always read.
    ''' </summary>
    Protected Overrides ReadOnly Property CurveConst As Utilities.TimeCurve.DefaultCurve
        Get
            If App.ActiveCCData.CCValue >= 15 Then
                Return New Utilities.TimeCurve.DefaultCurve(GetNumericText("PCurveGroupAConstant"),
                                                        GetNumericText("PCurveGroupBConstant"),
                                                        GetNumericText("PCurveGroupCConstant"),
                                                        GetNumericText("PCurveGroupNConstant"),
                                                        0, CDbl(IIf(GetSelectedIndex("UseInstReset") = 0, GetNumericText("PCurveGroupRConstant"), 0)), 1)
            Else
                Return MyBase.CurveConst
            End If
        End Get
    End Property

    ''' <summary>
    ''' Picks the pickup curve when DisplayPickup is checked and the reset curve otherwise.
    ''' GetCustomCurvePoints makes the same choice.
    ''' </summary>
    Protected Overrides ReadOnly Property CurveType As Utilities.TimeCurve.CurveType
        Get
            If GetChecked("DisplayPickup") Then
                Return CurveType.PUCurve
            Else
                Return CurveType.DOCurve
            End If
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Rules are added after base initialization, so changing Mode or CurveIndex reruns PCurve.
    ''' </summary>
    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        _conversionApp = DirectCast(app, Basler.IXSATRO.ScreenLibrary.IConversionHelpers)
        _customCurveApp = DirectCast(app, ICustomCurveApp)
        MyBase.Initialize(app, viewNameSuffix, viewText)

        AddRule("Mode", AddressOf PCurve)
        AddRule("CurveIndex", AddressOf PCurve)

        RenameGroupBox()
    End Sub

#Region "Protected Methods"

    ''' <summary>
    ''' CurveIndex 0 is the equation curve; any higher index selects a stored custom curve.
    ''' </summary>
    Protected Overrides Function IsCustomCurveSelected() As Boolean
        Return GetSelectedIndex("CurveIndex") > 0
    End Function

    Protected Overrides Function GetCustomCurvePoints() As PointPairList
        Dim tableCurveType As ICustomCurveApp.TableCurveTypeEnum
        If GetChecked("DisplayPickup") Then
            tableCurveType = ICustomCurveApp.TableCurveTypeEnum.PickupCurve
        Else
            tableCurveType = ICustomCurveApp.TableCurveTypeEnum.ResetCurve
        End If
        Return _customCurveApp.LoadCurveFromMemory(tableCurveType, GetSelectedIndex("CurveIndex"), Nothing)
    End Function

    ''' <summary>
    ''' Redraws only while the view is active and only for controls that change the curve's shape or
    ''' selection.
    ''' </summary>
    Protected Overrides Sub ControlSaved(sender As Object, e As EventArgs)
        MyBase.ControlSaved(sender, e)
        If Me.ViewActive Then

            Dim parentingControl As Windows.Forms.Control = CType(sender, Windows.Forms.Control)
            Select Case parentingControl.Name
                Case "Display", "PCurveGroupAConstant", "PCurveGroupBConstant", "PCurveGroupCConstant",
                    "PCurveGroupNConstant", "PCurveGroupRConstant", "CurveIndex"
                    UpdateGraph()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The alternate-unit box is shown whenever Mode is not index 0.
    ''' </summary>
    Protected Overrides Sub RefreshAltNumericControl(ctl As CustomControls.NumericTextBoxAndLabel)
        If GetSelectedIndex("Mode") <> 0 Then
            ctl.ShowAltUnitTextBox = True
        Else
            ctl.ShowAltUnitTextBox = False
        End If
    End Sub

    ''' <summary>
    ''' PCurve runs after the base sets the timing state, so its enabling reflects the new
    ''' TimingMode.
    ''' </summary>
    Protected Overrides Sub SetTimingModeState()
        MyBase.SetTimingModeState()
        PCurve()
    End Sub

#End Region

#Region "Public Methods"

    Public Overrides Function IsControlPrintable(ctl As Windows.Forms.Control) As Boolean
        Select Case ctl.Name
            Case "DisplayPickup", "DisplayReset"
                Return False
            Case Else
                Return MyBase.IsControlPrintable(ctl)
        End Select
    End Function

#End Region

#Region "Private Methods"

    Private Sub _59Controller_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        InitPrimaryConversions()
    End Sub

    Private Sub InitPrimaryConversions()
        AddSpecialAltDisplayUnit("Pickup", AddressOf PrimaryVoltageConversion, ProgramData.SecondaryUnitFormat, ProgramData.PrimaryUnitFormat)
    End Sub

    Private Function PrimaryVoltageConversion(controlName As String, e As CustomControls.SpecialConversionEventArgs) As Double
        Dim ratio As Double = _conversionApp.GetVTRatio(Basler.IXSATRO.ScreenLibrary.IConversionHelpers.VTCircuit.VTC1)
        Return Basler.IXSATRO.ScreenLibrary.SettingDisplayFunctions.PrimaryVoltageConversion(e.Value, ratio, e.Undo)
    End Function

    ''' <summary>
    ''' The curve constants and TMS are editable only when CurveIndex is 0, Mode is not 0 and
    ''' TimingMode is 1. CurveIndex and UseInstReset need Mode and TimingMode both nonzero. For
    ''' example, Mode 1, TimingMode 2 and CurveIndex 0 enables the curve selector but leaves the
    ''' constants locked.
    ''' </summary>
    Private Sub PCurve()
        SetEnabled("PCurveGroup", (GetSelectedIndex("CurveIndex") = 0 AndAlso GetSelectedIndex("Mode") <> 0 AndAlso GetSelectedIndex("TimingMode") = 1))
        SetEnabled("TMS", (GetSelectedIndex("CurveIndex") = 0 AndAlso GetSelectedIndex("Mode") <> 0 AndAlso GetSelectedIndex("TimingMode") = 1))

        SetEnabled("CurveIndex", (GetSelectedIndex("Mode") <> 0 AndAlso GetSelectedIndex("TimingMode") <> 0))
        SetEnabled("UseInstReset", (GetSelectedIndex("Mode") <> 0 AndAlso GetSelectedIndex("TimingMode") <> 0))
    End Sub

    Private Sub RenameGroupBox()
        Dim Title As String = String.Format("{0} Element", ElementNumber)
        AutoGenView.ControlTable("GroupBox").Text = Title
    End Sub

#End Region

End Class
