' Adds this device's behaviour to the base 27X controller. It picks a pickup or reset time curve
' from the DisplayPickup check box. From CC value 15 up, it builds curve constants from the
' P-curve fields. When CurveIndex is above 0, it loads the curve points from the application's
' custom curve store. Mode, CurveIndex and TimingMode decide which curve controls are enabled and
' whether the alternate-unit box shows. Pickup and InhibitLevel convert to primary with a VT ratio
' chosen by Mode. The graph is redrawn after any curve-related control is saved.
Imports Basler.Utilities.TimeCurve
Imports Basler.IXSATRO.ScreenLibrary
Imports VTCircuit = Basler.IXSATRO.ScreenLibrary.IConversionHelpers.VTCircuit
Imports Basler.IXSATRO.ScreenLibrary.SettingDisplayFunctions

Public Class _27XController
    Inherits ScreenLibrary._27XController

#Region "Fields"

    Private _conversionApp As IConversionHelpers
    Private _customCurveApp As ICustomCurveApp

#End Region

#Region "Properties"

    Protected Overrides ReadOnly Property CurveConst() As DefaultCurve
        Get
            ' Below CC value 15 the base constants are used. IIf evaluates both branches, so the R
            ' constant is read even when UseInstReset is not at index 0, in which case 0 is passed
            ' instead.
            If App.ActiveCCData.CCValue >= 15 Then
                Return New Utilities.TimeCurve.DefaultCurve(GetNumericText("PCurveGroupAConstant"),
                                                            GetNumericText("PCurveGroupBConstant"),
                                                            GetNumericText("PCurveGroupCConstant"),
                                                            GetNumericText("PCurveGroupNConstant"),
                                                            0,
                                                            IIf(GetSelectedIndex("UseInstReset") = 0, GetNumericText("PCurveGroupRConstant"), 0),
                                                            1.0)
            Else
                Return MyBase.CurveConst
            End If
        End Get
    End Property

    Protected Overrides ReadOnly Property CurveType() As Utilities.TimeCurve.CurveType
        Get
            If GetChecked("DisplayPickup") Then
                Return Utilities.TimeCurve.CurveType.Element27_Pickup
            Else
                Return Utilities.TimeCurve.CurveType.Element27_Reset
            End If
        End Get
    End Property

#End Region

#Region "Methods"

#Region "Init"

    Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
        _conversionApp = DirectCast(app, IConversionHelpers)
        _customCurveApp = DirectCast(app, ICustomCurveApp)
        MyBase.Initialize(app, viewNameSuffix, viewText)
        ' These rules are added after base initialization, so changes to Mode or CurveIndex rerun
        ' PCurve.
        MyBase.AddRule("Mode", AddressOf PCurve)
        MyBase.AddRule("CurveIndex", AddressOf PCurve)
        Me.RenameGroupBox()
    End Sub

#End Region

    Protected Overrides Sub ControlSaved(sender As Object, e As EventArgs)
        ' The base save runs first. The graph is redrawn only for curve-related controls and only
        ' while the view is active.
        MyBase.ControlSaved(sender, e)

        If Me.ViewActive Then
            Select Case CType(sender, Windows.Forms.Control).Name
                Case "Display", "PCurveGroupAConstant", "PCurveGroupBConstant", "PCurveGroupCConstant", "PCurveGroupNConstant", "PCurveGroupRConstant", "CurveIndex"
                    UpdateGraph()
            End Select
        End If
    End Sub

    Protected Overrides Function IsCustomCurveSelected() As Boolean
        ' Index 0 means no custom curve. Any higher index selects one.
        Return (Me.GetSelectedIndex("CurveIndex") > 0)
    End Function

    Protected Overrides Function GetCustomCurvePoints() As ZedGraph.PointPairList
        Dim curveType As ICustomCurveApp.TableCurveTypeEnum
        If GetChecked("DisplayPickup") Then
            curveType = ICustomCurveApp.TableCurveTypeEnum.Element27Pickup
        Else
            curveType = ICustomCurveApp.TableCurveTypeEnum.Element27Reset
        End If

        ' The selected CurveIndex is passed straight through as the curve number, and the table
        ' type follows the same DisplayPickup choice as CurveType.
        Return _customCurveApp.LoadCurveFromMemory(curveType, MyBase.GetSelectedIndex("CurveIndex"), Nothing)
    End Function

    Protected Overrides Sub SetTimingModeState()

        ' PCurve runs after the base, so the curve controls' enabled state reflects the new timing
        ' mode.
        MyBase.SetTimingModeState()

        Me.PCurve()
    End Sub

    Protected Overrides Sub RefreshAltNumericControl(ctl As CustomControls.NumericTextBoxAndLabel)
        ' The alternate-unit box is hidden only when Mode is 0.
        If GetSelectedIndex("Mode") <> 0 Then
            ctl.ShowAltUnitTextBox = True
        Else
            ctl.ShowAltUnitTextBox = False
        End If
    End Sub

    Public Overrides Function IsControlPrintable(ctl As Windows.Forms.Control) As Boolean
        Select Case ctl.Name
            ' These display selectors only switch the graph view, so they are left out of
            ' printouts.
            Case "DisplayPickup", "DisplayReset"
                Return False
            Case Else
                Return MyBase.IsControlPrintable(ctl)
        End Select
    End Function

    Private Sub _27XController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        InitPrimaryConversions()
    End Sub

    Private Sub InitPrimaryConversions()
        MyBase.AddSpecialAltDisplayUnit(New String() {"Pickup", "InhibitLevel"},
                                        AddressOf Me.PrimaryVoltageConversion, ProgramData.SecondaryUnitFormat, ProgramData.PrimaryUnitFormat)
    End Sub

    Private Function PrimaryVoltageConversion(controlName As String, e As CustomControls.SpecialConversionEventArgs) As Double
        Dim ratio As Double = 1.0

        ' Modes 4 and 5 use the three-phase VT ratio. Mode 0 keeps a ratio of 1.0. Every other
        ' mode uses the single-phase VT ratio.
        Select Case GetSelectedIndex("Mode")
            Case 4, 5
                ratio = _conversionApp.GetVTRatio(VTCircuit.VT3Phase)
            Case 0
                ratio = ratio
            Case Else
                ratio = _conversionApp.GetVTRatio(VTCircuit.VT1Phase)
        End Select
        Return ScreenLibrary.SettingDisplayFunctions.PrimaryVoltageConversion(e.Value, ratio, e.Undo)
    End Function

    Private Sub PCurve()
        ' The P-curve constants and TMS are enabled only when there is no custom curve (CurveIndex
        ' 0), Mode is not 0 and TimingMode is exactly 1. CurveIndex and UseInstReset need only a
        ' nonzero Mode and any nonzero TimingMode.
        SetEnabled("PCurveGroup", (Me.GetSelectedIndex("CurveIndex") = 0) AndAlso (Me.GetSelectedIndex("Mode") <> 0) AndAlso Me.GetSelectedIndex("TimingMode") = 1)
        SetEnabled("TMS", (Me.GetSelectedIndex("CurveIndex") = 0) AndAlso (Me.GetSelectedIndex("Mode") <> 0) AndAlso Me.GetSelectedIndex("TimingMode") = 1)
        SetEnabled("CurveIndex", (Me.GetSelectedIndex("Mode") <> 0) AndAlso (Me.GetSelectedIndex("TimingMode") <> 0))
        SetEnabled("UseInstReset", (Me.GetSelectedIndex("Mode") <> 0) AndAlso (Me.GetSelectedIndex("TimingMode") <> 0))
    End Sub

    Private Sub RenameGroupBox()
        ' For example, an ElementNumber of 2 gives the title "2 Element".
        Dim newText As String = String.Format("{0} Element", ElementNumber)
        Me.AutoGenView.ControlTable.Item("GroupBox").Text = newText
    End Sub

#End Region

End Class
