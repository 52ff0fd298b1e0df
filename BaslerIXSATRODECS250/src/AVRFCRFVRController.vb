Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

''' <summary>
''' Controller for the regulation screen.
''' </summary>
Public Class AVRFCRFVRController
    Inherits AppController

    ''' <summary>
    ''' Holds the same application as the base class, cast once to IRegulation so the rating and
    ''' range calls below need no further casts.
    ''' </summary>
    Private _app As IRegulation

#Region "Private Methods"
    ''' <summary >
    ''' Event handler for the Regulation Review of the App.
    ''' </summary>
    ''' <param name="app">Reference to the application</param>
    ''' <param name="viewNameSuffix">extension for the view or device being reviewed</param>
    ''' <param name="viewText"></param>
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        'cast
        _app = DirectCast(app, IRegulation)

        ' _app is assigned before base initialization so it is already set if that initialization
        ' leads into any handler here that uses it.
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' ControlsUpdated runs the same three updates again, so setpoint ranges match the stored
    ''' min/max both at the start and at the end of a full update.
    ''' </summary>
    Private Sub AVRFCRFVRController_BeginUpdateAllControls() Handles MyBase.BeginUpdateAllControls

        UpdateAllAVRSetpointsAndRanges()
        UpdateAllFCRSetpointsAndRanges()
        UpdateAllFVRSetpointsAndRanges()

    End Sub

#End Region

#Region "AVFC Modules handlers"

    Private Sub _AVRFCRFVRController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded

        ' ===== AVRgroup ==== ;
        AddRule("AVRSettingsMin", AddressOf AVRMinRangeChanged)
        ' Min and max rules cross over: a new minimum changes the allowed range of the maximum
        ' control, and a new maximum changes that of the minimum.
        AddRule("AVRSettingsMax", AddressOf AVRMaxRangeChanged)

        ' ===== FCR group ==== ;
        AddRule("FCRSettingsMin", AddressOf FCRMinRangeChanged)
        AddRule("FCRSettingsMax", AddressOf FCRMaxRangeChanged)

        ' ===== FVR group ==== ;
        AddRule("FVRSettingsMin", AddressOf FVRMinRangeChanged)
        AddRule("FVRSettingsMax", AddressOf FVRMaxRangeChanged)

        ' set all setpoint and range settings with PU option to PU format
        DirectCast(View.ControlTable("AVRSettingsMin"), INumericControl).UnitFormat = PercentOfRatedFormat
        DirectCast(View.ControlTable("AVRSettingsMax"), INumericControl).UnitFormat = PercentOfRatedFormat

        DirectCast(View.ControlTable("FCRSettingsMin"), INumericControl).UnitFormat = PercentOfRatedFormat
        DirectCast(View.ControlTable("FCRSettingsMax"), INumericControl).UnitFormat = PercentOfRatedFormat

        DirectCast(View.ControlTable("FVRSettingsMin"), INumericControl).UnitFormat = PercentOfRatedFormat
        DirectCast(View.ControlTable("FVRSettingsMax"), INumericControl).UnitFormat = PercentOfRatedFormat

        '' init the primary per unit conversions
        InitPrimaryConversions()

    End Sub

    ''' <summary>
    ''' Runs whatever initializedState is, so ranges are rebuilt after every refresh as well as
    ''' after the first load.
    ''' </summary>
    Private Sub _AVRFCRFVRController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        UpdateAllAVRSetpointsAndRanges()
        UpdateAllFCRSetpointsAndRanges()
        UpdateAllFVRSetpointsAndRanges()
    End Sub

#End Region

#Region "PerUnit Conversion Functions"

    ''' <summary>
    ''' If any Field voltage controls are set to PU, this method initializes the DisplayUnit attributes.
    ''' </summary>
    Private Sub InitPrimaryConversions()
        ' Each setpoint shares its base with its three prepositions: AVR uses the source rated
        ' voltage, FCR the field rated current, FVR the field rated voltage. Pairing a group with
        ' the wrong routine would scale all four by the wrong rating.
        AddPUDisplayUnit({"AVRSettingsSetpoint", "AVRPreposition1Setpoint", "AVRPreposition2Setpoint", "AVRPreposition3Setpoint"}, AddressOf PerUnitGenVoltageConversion)
        AddPUDisplayUnit({"FCRSettingsSetpoint", "FCRPreposition1Setpoint", "FCRPreposition2Setpoint", "FCRPreposition3Setpoint"}, AddressOf PerUnitFieldCurrentConversion)
        AddPUDisplayUnit({"FVRSettingsSetpoint", "FVRPreposition1Setpoint", "FVRPreposition2Setpoint", "FVRPreposition3Setpoint"}, AddressOf PerUnitFieldVoltageConversion)
    End Sub

    ''' <summary>
    ''' The rating is read on every conversion, so a changed rating takes effect on the next
    ''' conversion without registering again; e.Undo selects the direction.
    ''' </summary>
    Private Function PerUnitGenVoltageConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        Dim ratedBaseVoltage As Double = _app.GetRatedVoltage(IRegulation.RatingType.Source)
        Return SettingDisplayFunctions.PerUnitConversion_PrimaryBase(e.Value, ratedBaseVoltage, e.Undo)
    End Function

    Private Function PerUnitFieldVoltageConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        Dim ratedBaseVoltage As Double = _app.GetRatedVoltage(IRegulation.RatingType.Field)
        Return SettingDisplayFunctions.PerUnitConversion_PrimaryBase(e.Value, ratedBaseVoltage, e.Undo)
    End Function

    Private Function PerUnitFieldCurrentConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        Dim ratedBaseCurrent As Double = _app.GetRatedCurrent(IRegulation.RatingType.Field)
        Return SettingDisplayFunctions.PerUnitConversion_PrimaryBase(e.Value, ratedBaseCurrent, e.Undo)
    End Function

#End Region

#Region "Rules For AVR Settings"

''' <summary>
''' Rule for the AVR Min Range
''' </summary>
''' <remarks></remarks>
    Private Sub AVRMinRangeChanged()

        ' While the view is not activated nothing is recomputed; ControlsUpdated brings the ranges
        ' back in line on the next refresh. The opposite bound is adjusted first, so the setpoint
        ' ranges see the final min and max. The group is then redrawn to show both.
        If Not View.IsActivated Then
            Exit Sub
        End If

        ''... update range control contingencies ....
        _app.UpdateMaxRange(View, View.ControlTable("AVRSettingsMax"), "200000014")

        ''' ..... Update All AVR Setpoints and Ranges ....'
        UpdateAllAVRSetpointsAndRanges()

        ''...Update the Controls ...'
        UpdateChildControls(View.ControlTable("AVRGroup"))

        'If the control with the rule has the focus and an item someplace else on the view gets clicked the focus is not lost
        'on the control with the rule. This is to ensure all legiit fields get validated if we change the focus as a result 
        'of clicking on an item not on the current active screen.
        NotifySettingControlHasFocus(View, View.ActiveControl)

    End Sub

    ''' <summary>
    ''' Rule for the AVR Max Range
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AVRMaxRangeChanged()
        ' Mirror of AVRMinRangeChanged: the new maximum limits the minimum control, then the
        ' setpoints are recomputed.
        If Not View.IsActivated Then
            Exit Sub
        End If

        ''.... update range control contingencies ....
        _app.UpdateMinRange(View, View.ControlTable("AVRSettingsMin"), "200000015")

        '' .... update All AVR Setpoints and Ranges ...'
        UpdateAllAVRSetpointsAndRanges()

        ''...Update the Controls ...'
        UpdateChildControls(View.ControlTable("AVRGroup"))

        'If the control with the rule has the focus and an item someplace else on the view gets clicked the focus is not lost
        'on the control with the rule. This is to ensure all legiit fields get validated if we change the focus as a result 
        'of clicking on an item not on the current active screen.
        NotifySettingControlHasFocus(View, View.ActiveControl)

    End Sub

#End Region

#Region "Rules For FCR Settings"

    ''' <summary>
    ''' Same order as the AVR rules: opposite bound, then setpoints, then group redraw, then focus
    ''' notice.
    ''' </summary>
    Private Sub FCRMinRangeChanged()

        ' Skipped while the view is not activated; ControlsUpdated covers that case.
        If Not View.IsActivated Then
            Exit Sub
        End If

        ''... update range control contingencies ....
        _app.UpdateMaxRange(View, View.ControlTable("FCRSettingsMax"), "200000006")

        ''' ..... Update All FCR Setpoints and Ranges ....'
        UpdateAllFCRSetpointsAndRanges()

        ''...Update the Controls ...'
        UpdateChildControls(View.ControlTable("FCRGroup"))

        '' Manage focus issues for legit fields 
        '' Refer for explanation to above function "AVRMinRangeChanged"
        NotifySettingControlHasFocus(View, View.ActiveControl)

    End Sub

    ''' <summary>
    ''' Mirror of FCRMinRangeChanged for a new FCR maximum.
    ''' </summary>
    Private Sub FCRMaxRangeChanged()

        If Not View.IsActivated Then
            Exit Sub
        End If

        ''.... update range control contingencies ....
        _app.UpdateMinRange(View, View.ControlTable("FCRSettingsMin"), "200000007")

        '' .... update All FCR Setpoints and Ranges ...'
        UpdateAllFCRSetpointsAndRanges()

        ''...Update the Controls ...'
        UpdateChildControls(View.ControlTable("FCRGroup"))

        '' Manage focus issues for legit fields 
        '' Refer for explanation to above function "AVRMinRangeChanged"
        NotifySettingControlHasFocus(View, View.ActiveControl)

    End Sub

#End Region

#Region "Rules For FVR Settings"

    ''' <summary>
    ''' Same order as the AVR rules, applied to the FVR group.
    ''' </summary>
    Private Sub FVRMinRangeChanged()

        If Not View.IsActivated Then
            Exit Sub
        End If

        ''... update range control contingencies ....
        _app.UpdateMaxRange(View, View.ControlTable("FVRSettingsMax"), "200000038")

        ''' ..... Update All FVR Setpoints and Ranges ....'
        UpdateAllFVRSetpointsAndRanges()

        ''...Update the Controls ...'
        UpdateChildControls(View.ControlTable("FVRGroup"))

        '' Manage focus issues for legit fields 
        '' Refer for explanation to above function "AVRMinRangeChanged"
        NotifySettingControlHasFocus(View, View.ActiveControl)

    End Sub

    ''' <summary>
    ''' Mirror of FVRMinRangeChanged for a new FVR maximum.
    ''' </summary>
    Private Sub FVRMaxRangeChanged()

        If Not View.IsActivated Then
            Exit Sub
        End If

        ''.... update range control contingencies ....
        _app.UpdateMinRange(View, View.ControlTable("FVRSettingsMin"), "200000039")

        '' .... update All FVR Setpoints and Ranges ...'
        UpdateAllFVRSetpointsAndRanges()

        ''...Update the Controls ...'
        UpdateChildControls(View.ControlTable("FVRGroup"))

        '' Manage focus issues for legit fields 
        '' Refer for explanation to above function "AVRMinRangeChanged"
        NotifySettingControlHasFocus(View, View.ActiveControl)

    End Sub

#End Region

#Region "Setpoint and Random Functions"

    ''' <summary>
    ''' Each control is bounded by its own SetpointMode; a control name and mode that do not match
    ''' would give a preposition another control's range.
    ''' </summary>
    Private Sub UpdateAllAVRSetpointsAndRanges()
        _app.UpdateSetpointRange(View, View.ControlTable("AVRSettingsSetpoint"), IRegulation.SetpointMode.AVRSetpoint)
        _app.UpdateSetpointRange(View, View.ControlTable("AVRPreposition1Setpoint"), IRegulation.SetpointMode.AVRPreposition1Setpoint)
        _app.UpdateSetpointRange(View, View.ControlTable("AVRPreposition2Setpoint"), IRegulation.SetpointMode.AVRPreposition2Setpoint)
        _app.UpdateSetpointRange(View, View.ControlTable("AVRPreposition3Setpoint"), IRegulation.SetpointMode.AVRPreposition3Setpoint)
    End Sub

    ''' <summary>
    ''' Same pattern as the AVR group, for the four FCR setpoint controls.
    ''' </summary>
    Public Sub UpdateAllFCRSetpointsAndRanges()
        _app.UpdateSetpointRange(View, View.ControlTable("FCRSettingsSetpoint"), IRegulation.SetpointMode.FCRSetpoint)
        _app.UpdateSetpointRange(View, View.ControlTable("FCRPreposition1Setpoint"), IRegulation.SetpointMode.FCRPreposition1Setpoint)
        _app.UpdateSetpointRange(View, View.ControlTable("FCRPreposition2Setpoint"), IRegulation.SetpointMode.FCRPreposition2Setpoint)
        _app.UpdateSetpointRange(View, View.ControlTable("FCRPreposition3Setpoint"), IRegulation.SetpointMode.FCRPreposition3Setpoint)
    End Sub

    ''' <summary>
    ''' Same pattern as the AVR group, for the four FVR setpoint controls.
    ''' </summary>
    Public Sub UpdateAllFVRSetpointsAndRanges()
        _app.UpdateSetpointRange(View, View.ControlTable("FVRSettingsSetpoint"), IRegulation.SetpointMode.FVRSetpoint)
        _app.UpdateSetpointRange(View, View.ControlTable("FVRPreposition1Setpoint"), IRegulation.SetpointMode.FVRPreposition1Setpoint)
        _app.UpdateSetpointRange(View, View.ControlTable("FVRPreposition2Setpoint"), IRegulation.SetpointMode.FVRPreposition2Setpoint)
        _app.UpdateSetpointRange(View, View.ControlTable("FVRPreposition3Setpoint"), IRegulation.SetpointMode.FVRPreposition3Setpoint)
    End Sub

#End Region

End Class
