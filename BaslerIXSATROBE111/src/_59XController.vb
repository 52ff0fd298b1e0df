' Drives the settings screen for one 59X voltage element by specializing the shared 59X screen
' controller. Initialize casts the application to its conversion and custom-curve interfaces,
' registers PCurve as the rule for Mode and CurveIndex, and retitles the group box. The curve
' drawn depends on the SE code, the DisplayPickup check and CurveIndex: a nonzero index loads a
' stored table curve, otherwise the user's curve constants apply. The Pickup alternate-unit
' display converts through a VT ratio chosen by Mode, and saves of curve-related controls redraw
' the graph.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.Utilities.TimeCurve
Imports ZedGraph
Imports Basler.IXSATRO.CustomControls
Imports System.Windows.Forms

Public Class _59XController
    Inherits ScreenLibrary._59XController

#Region "Declarations"
    ''' <summary>
    ''' Read only by PrimaryVoltageConversion to fetch phase or auxiliary VT ratios.
    ''' </summary>
    Private _conversionApp As IConversionHelpers
    ''' <summary>
    ''' Read only by GetCustomCurvePoints to load stored pickup or reset table curves.
    ''' </summary>
    Private _customCurveApp As ICustomCurveApp
#End Region

#Region "Construction and Initialization"
    Public Sub New()
        MyBase.New()

    End Sub
    ''' <summary>
    ''' Both interface fields are assigned before MyBase.Initialize runs. RenameGroupBox comes last
    ''' and reads AutoGenView.ControlTable("GroupBox"), so it relies on that entry being present at
    ''' this point.
    ''' </summary>
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _conversionApp = CType(app, IConversionHelpers)
        _customCurveApp = CType(app, ICustomCurveApp)
        MyBase.Initialize(app, viewNameSuffix, viewText)
        AddRule("Mode", AddressOf PCurve)
        AddRule("CurveIndex", AddressOf PCurve)
        RenameGroupBox()
    End Sub
#End Region

#Region "Curve Functions"
    ''' <summary>
    ''' Codes of 15 or more build the curve from the screen's A, B, C, N and R constants, with 0.0
    ''' and 1.0 as the fixed fifth and last arguments. R only counts when UseInstReset is at index
    ''' 0; with code 15 and UseInstReset at index 1, 0 is passed in its place. Codes below 15 keep
    ''' the base curve.
    ''' </summary>
    Protected Overrides ReadOnly Property CurveConst As DefaultCurve
        Get
            Dim existingModuleCode As Integer = CInt(App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.SE).CCValue)
            If (existingModuleCode >= 15) Then

                Return New DefaultCurve(GetNumericText("PCurveGroupAConstant"), GetNumericText("PCurveGroupBConstant"), GetNumericText("PCurveGroupCConstant"), GetNumericText("PCurveGroupNConstant"), 0.0, CDbl(IIf(GetSelectedIndex("UseInstReset") = 0, GetNumericText("PCurveGroupRConstant"), 0)), 1.0)
            Else
                Return MyBase.CurveConst
            End If

        End Get
    End Property

    ''' <summary>
    ''' The DisplayPickup check picks pickup versus reset timing, and GetCustomCurvePoints makes the
    ''' same switch, so analytic and table curves show the same quantity.
    ''' </summary>
    Protected Overrides ReadOnly Property CurveType As Basler.Utilities.TimeCurve.CurveType
        Get
            If (GetChecked("DisplayPickup")) Then
                Return CurveType.Curve_PickupTime59x
            Else
                Return CurveType.Curve_ResetTime59x
            End If
        End Get
    End Property

    'Overrides base IsCustomCurveSelected function
    Protected Overrides Function IsCustomCurveSelected() As Boolean
        ' Index 0 means the user-defined constants are in use, which matches PCurve enabling
        ' PCurveGroup and TMS only at index 0.
        Return GetSelectedIndex("CurveIndex") > 0
    End Function

    'Overrides base GetCustomCurvePoints function in order to get a curve from the look-up 'Tail and Time Curves'
    'The Tail and Time Curves contain 59X curves
    Protected Overrides Function GetCustomCurvePoints() As PointPairList
        ' Table choice mirrors CurveType; the selected CurveIndex is passed straight through as
        ' the row to load, with Nothing as the last argument.
        Dim curve As ICustomCurveApp.TableCurveTypeEnum
        If (GetChecked("DisplayPickup")) Then
            curve = ICustomCurveApp.TableCurveTypeEnum.TailAndTimeCurve_PickupTime59x
        Else
            curve = ICustomCurveApp.TableCurveTypeEnum.TailAndTimeCurve_ResetTime59x
        End If

        Return _customCurveApp.LoadCurveFromMemory(curve, GetSelectedIndex("CurveIndex"), Nothing)
    End Function
#End Region

#Region "Base Class Overrides"
    ''' <summary>
    ''' Runs only while the view is active. The sender is cast to Control, so a sender of another
    ''' type throws here. Only the listed names trigger a redraw; any other control is saved without
    ''' updating the graph.
    ''' </summary>
    Protected Overrides Sub ControlSaved(sender As Object, e As EventArgs)
        MyBase.ControlSaved(sender, e)

        'This function calls UpdateGraph() whenever a user
        'enters a new value for one of the PCurve settings
        If ViewActive Then
            Select Case CType(sender, Control).Name
                Case "PCurveGroupAConstant", "PCurveGroupBConstant", "PCurveGroupCConstant",
                        "PCurveGroupNConstant", "PCurveGroupRConstant", "CurveIndex",
                        "Display"
                    UpdateGraph()
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Mode 0 hides the alternate-unit box; this matches PrimaryVoltageConversion, which applies no
    ''' VT ratio when Mode is 0.
    ''' </summary>
    Protected Overrides Sub RefreshAltNumericControl(ByVal ctl As NumericTextBoxAndLabel)
        If GetSelectedIndex("Mode") <> 0 Then
            ctl.ShowAltUnitTextBox = True
        Else
            ctl.ShowAltUnitTextBox = False
        End If
    End Sub

    ''' <summary>
    ''' PCurve runs after the base update so the curve controls' enabled states reflect the new
    ''' TimingMode.
    ''' </summary>
    Protected Overrides Sub SetTimingModeState()
        MyBase.SetTimingModeState()

        PCurve()
    End Sub

    'We don't want to print the DisplayPickup/DisplayReset selectors
    Public Overrides Function IsControlPrintable(ByVal ctl As Control) As Boolean
        Select Case ctl.Name
            Case "DisplayPickup", "DisplayReset"
                Return False
            Case Else
                Return MyBase.IsControlPrintable(ctl)
        End Select
    End Function
#End Region

#Region "Setting Changed"
    Private Sub _59XController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        InitPrimaryConversions()
    End Sub

    Private Sub InitPrimaryConversions()
        AddSpecialAltDisplayUnit("Pickup", AddressOf PrimaryVoltageConversion, ProgramData.SecondaryUnitFormat, ProgramData.PrimaryUnitFormat)
    End Sub

    ''' <summary>
    ''' Modes 4 and 5 use the phase VT ratio, any other nonzero mode uses the auxiliary ratio, and
    ''' mode 0 keeps 1.0. For example, mode 2 reads the auxiliary ratio. e.Undo is passed on
    ''' unchanged to pick the direction of conversion.
    ''' </summary>
    Private Function PrimaryVoltageConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        Dim ratio As Double = 1.0
        Dim _59xMode As Integer = GetSelectedIndex("Mode")

        If _59xMode = 4 OrElse _59xMode = 5 Then
            ratio = _conversionApp.GetVTRatio(IConversionHelpers.VTCircuit.Phase)
        ElseIf _59xMode <> 0 Then
            ratio = _conversionApp.GetVTRatio(IConversionHelpers.VTCircuit.Auxiliary)
        End If

        Return SettingDisplayFunctions.PrimaryVoltageConversion(e.Value, ratio, e.Undo)
    End Function
#End Region

#Region "Enable/Disable"

    ''' <summary>
    ''' PCurveGroup and TMS need CurveIndex 0, a nonzero Mode and TimingMode exactly 1. CurveIndex
    ''' and UseInstReset need only a nonzero Mode and any nonzero TimingMode. For example, Mode 1,
    ''' TimingMode 2 and CurveIndex 0 enables CurveIndex and UseInstReset but disables PCurveGroup
    ''' and TMS.
    ''' </summary>
    Private Sub PCurve()
        SetEnabled("PCurveGroup", GetSelectedIndex("CurveIndex") = 0 AndAlso GetSelectedIndex("Mode") <> 0 AndAlso GetSelectedIndex("TimingMode") = 1)
        SetEnabled("TMS", GetSelectedIndex("CurveIndex") = 0 AndAlso GetSelectedIndex("Mode") <> 0 AndAlso GetSelectedIndex("TimingMode") = 1)
        SetEnabled("CurveIndex", GetSelectedIndex("Mode") <> 0 AndAlso GetSelectedIndex("TimingMode") <> 0)
        SetEnabled("UseInstReset", GetSelectedIndex("Mode") <> 0 AndAlso GetSelectedIndex("TimingMode") <> 0)
    End Sub

#End Region

#Region "TitleChange"
    ''' <summary>
    ''' Builds the header text by formatting ElementNumber into "{0} Element".
    ''' </summary>
    Private Sub RenameGroupBox()
        Dim newTitle As String = String.Format("{0} Element", ElementNumber)

        'Change Element Header
        AutoGenView.ControlTable("GroupBox").Text = newTitle
    End Sub
#End Region

End Class
