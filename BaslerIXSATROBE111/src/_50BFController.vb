' Runs a settings screen whose Mode selector enables or greys out the timer and pickup groups, the
' diagram labels and the gate picture, and whose phase and ground pickup boxes also show a
' primary-unit value scaled by a CT ratio. Initialize casts the application to the CT and
' conversion interfaces and registers the conversions before the base initialization, then sets
' the title. On each mode change the base handling runs first, then enabling is re-applied, and
' the source selector is allowed only in Enable mode on a style with more than one CT set.
Option Explicit On
Option Strict On
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.LogicLibrary

Public Class _50BFController : Inherits AppController

    Private _ctApp As ScreenLibrary.ICtApp
    ''' <summary>
    ''' Same object as _ctApp, seen through the conversion interface; PrimaryCurrentConversion gets
    ''' its CT ratios here.
    ''' </summary>
    Private _conversionApp As ScreenLibrary.IConversionHelpers
    Private _view As _50BFView

#Region "Enumerations"

    Protected Enum Modes
        Disable
        Enable
    End Enum

    ''' <summary>
    ''' Cast from the uiSource selected index, so its items must be in this order; any index other
    ''' than CT2 falls to the CT1 circuits in PrimaryCurrentConversion.
    ''' </summary>
    Protected Enum CTSource
        CT1
        CT2
    End Enum

    Private Enum PickupAttribute
        _5A
        _1A
        SEF
    End Enum

#End Region

    Protected Overrides Sub Initialize(anApp As IApplication, viewNameSuffix As String, viewText As String)

        _ctApp = CType(anApp, ScreenLibrary.ICtApp)
        _conversionApp = CType(anApp, ScreenLibrary.IConversionHelpers)
        ' Assigned before InitPrimaryConversions because that method reads the pickup boxes from
        ' _view; each cast throws InvalidCastException if the object does not implement the target
        ' type.
        _view = CType(View, _50BFView)

        InitPrimaryConversions()

        MyBase.Initialize(anApp, viewNameSuffix, viewText)

        _view.uiTitle.Text = viewText

    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean

        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._50BF, "")

    End Function

    Protected Overrides Sub ModeChanged()

        MyBase.ModeChanged()

        Dim disable As Boolean = (GetMode() = Modes.Disable)

        ' Kept enabled in both modes so the Mode selector itself stays usable while the rest is
        ' greyed.
        _view.uiModePanel.Enabled = True

        UpdateCTSourceSelection()

        With _view

            .uiControlTimeGroup.Enabled = Not disable
            .uiDelayTimerGroup.Enabled = Not disable
            .uiGroundPickupGroup.Enabled = Not disable
            .uiPhasePickupGroup.Enabled = Not disable
            .ui52bfiLabel.Enabled = Not disable
            .ui52StatusLabel.Enabled = Not disable
            .uiBreakerFailAlarmLabel.Enabled = Not disable
            .uiBFRTlabel.Enabled = Not disable
            .uiBFTlabel.Enabled = Not disable
            .ui50bfiLabel.Enabled = Not disable
            .uiBLKlabel1.Enabled = Not disable
            .uiBLKlabel2.Enabled = Not disable
            .uiINIlabel.Enabled = Not disable
            .uiIlabel.Enabled = Not disable

            If disable Then
                .PictureboxGates.Image = My.Resources.Disabled
            Else
                .PictureboxGates.Image = My.Resources.Enabled
            End If

        End With

    End Sub

    Protected Overrides Sub RefreshAltNumericControl(ctl As NumericTextBoxAndLabel)

        ' Does not call the base, so every numeric control refreshed here keeps its alternate-unit
        ' box visible.
        ctl.ShowAltUnitTextBox = True

    End Sub

    Private Function GetMode() As Modes

        Return CType(Me.GetSelectedIndex("Mode"), Modes)

    End Function

#Region "Primary/Secondary Current Value Conversions and Calcs"

    Private Sub InitPrimaryConversions()

        ' uiPhasePickup
        AddSpecialAltDisplayUnit(_view.uiPhasePickup, New CustomControls.NumericDisplayUnitAttribute.SpecialConversionDelegate(AddressOf PrimaryCurrentConversion), ProgramData.SecondaryUnitFormat, ProgramData.PrimaryUnitFormat)

        ' uiGroundPickup
        AddSpecialAltDisplayUnit(_view.uiGroundPickup, New CustomControls.NumericDisplayUnitAttribute.SpecialConversionDelegate(AddressOf PrimaryCurrentConversion), ProgramData.SecondaryUnitFormat, ProgramData.PrimaryUnitFormat)

    End Sub

    ''' <summary>
    ''' Chooses the CT circuit from the control name and uiSource, then hands e.Value, the ratio and
    ''' e.Undo to the shared conversion. Example: uiGroundPickup with source index 1 uses the
    ''' Ground2 ratio and index 0 uses Ground1; any other control name keeps the ratio 1.0.
    ''' </summary>
    Private Function PrimaryCurrentConversion(ByVal controlName As String, e As CustomControls.SpecialConversionEventArgs) As Double

        Dim ctRatio As Double = 1.0
        Dim source As CTSource = CType(GetSelectedIndex("uiSource"), CTSource)

        Select Case controlName
            Case "uiPhasePickup"
                If source = CTSource.CT2 Then
                    ctRatio = _conversionApp.GetCTRatio(ScreenLibrary.IConversionHelpers.CTCircuit.Phase2)
                Else
                    ctRatio = _conversionApp.GetCTRatio(ScreenLibrary.IConversionHelpers.CTCircuit.Phase1)
                End If

            Case "uiGroundPickup"
                If source = CTSource.CT2 Then
                    ctRatio = _conversionApp.GetCTRatio(ScreenLibrary.IConversionHelpers.CTCircuit.Ground2)
                Else
                    ctRatio = _conversionApp.GetCTRatio(ScreenLibrary.IConversionHelpers.CTCircuit.Ground1)
                End If

        End Select

        Return ScreenLibrary.SettingDisplayFunctions.PrimaryCurrentConversion(e.Value, ctRatio, e.Undo)

    End Function

#End Region

    Private Sub UpdateCTSourceSelection()

        ' If function is disabled, disable/enable the sources
        If GetMode() <> Modes.Disable Then ' Enabled
            ' More than one CT set is judged from the active CC value and the style number; with
            ' one set the selector stays disabled even in Enable mode.
            If BE1_11StyleChartRules.HasMultipleSetsOfCTs(App.ActiveCCData.CCValue, App.StyleNumber) Then
                SetEnabled(_view.uiSource.Name, True)
            Else
                SetEnabled(_view.uiSource.Name, False)
            End If

        Else 'Disabled
            SetEnabled(_view.uiSource.Name, False)
        End If

    End Sub

End Class
