''' <summary>
''' Controller for AVR/FCR/FVR screen.
''' </summary>
Public Class AVRFCRFVRController
    Inherits AppController

#Region "Constructor"
    ''' <summary>
    ''' constructor
    ''' </summary>
    Sub New()
        ' Only the base constructor runs; the regulation interface is captured later, in
        ' Initialize.
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Holds the application as IRegulation, so the rating and range calls below can reach members
    ''' that the plain IApplication passed to Initialize does not show.
    ''' </summary>
    Private _app As ScreenLibrary.IRegulation

    ''' <summary>
    ''' Initialize
    ''' </summary>
    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' DirectCast throws InvalidCastException unless app implements IRegulation. _app is set
        ' before the base call, so it is ready if base initialization raises the handlers below
        ' that use it.
        Me._app = DirectCast(app, ScreenLibrary.IRegulation)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub
#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Recomputes the allowed setpoint ranges for all four AVR and all four FCR setpoint controls
    ''' before the controls are refreshed. ControlsUpdated repeats this once they have been
    ''' refreshed.
    ''' </summary>
    Private Sub AVRFCRFVRController_BeginUpdateAllControls() Handles Me.BeginUpdateAllControls
        UpdateAllAVRSetpointsAndRanges()
        UpdateAllFCRSetpointsAndRanges()
    End Sub

    ''' <summary>
    ''' Runs once the generated controls exist, because every step here looks controls up by name in
    ''' View.ControlTable.
    ''' </summary>
    Private Sub _AVRFCRFVRController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        ' Each rule ties a range control to a handler. Changing a Min control recomputes the
        ' matching Max range, and changing a Max control recomputes the matching Min range.
        AddRule("AVRSettingsMin", AddressOf AVRMinRangeChanged)
        AddRule("AVRSettingsMax", AddressOf AVRMaxRangeChanged)
        AddRule("FCRSettingsMin", AddressOf FCRMinRangeChanged)
        AddRule("FCRSettingsMax", AddressOf FCRMaxRangeChanged)

        ' Shows the four range limits in PercentOfRatedFormat, while the setpoints below use their
        ' own per-unit conversions.
        DirectCast(Me.View.ControlTable("AVRSettingsMin"), CustomControls.INumericControl).UnitFormat = Me.PercentOfRatedFormat
        DirectCast(Me.View.ControlTable("AVRSettingsMax"), CustomControls.INumericControl).UnitFormat = Me.PercentOfRatedFormat
        DirectCast(Me.View.ControlTable("FCRSettingsMin"), CustomControls.INumericControl).UnitFormat = Me.PercentOfRatedFormat
        DirectCast(Me.View.ControlTable("FCRSettingsMax"), CustomControls.INumericControl).UnitFormat = Me.PercentOfRatedFormat

        InitPrimaryConversions()
    End Sub

    Private Sub _AVRFCRFVRController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        UpdateAllAVRSetpointsAndRanges()
        UpdateAllFCRSetpointsAndRanges()
    End Sub

#End Region

#Region "Helpers"
    Private Sub InitPrimaryConversions()
        ' Each setpoint control gets a conversion delegate. AVR setpoints are scaled against rated
        ' generator voltage and FCR setpoints against rated field current.
        AddPUDisplayUnit({"AVRSettingsSetpoint", "AVRPreposition1Setpoint",
                          "AVRPreposition2Setpoint", "AVRPreposition3Setpoint"},
                         AddressOf PerUnitGenVoltageConversion)
        AddPUDisplayUnit({"FCRSettingsSetpoint", "FCRPreposition1Setpoint",
                          "FCRPreposition2Setpoint", "FCRPreposition3Setpoint"},
                         AddressOf PerUnitFieldCurrentConversion)
    End Sub

    ''' <summary>
    ''' Reads the rating on every call, so a changed rating takes effect at the next conversion.
    ''' e.Undo is passed through to select the direction of the conversion, and controlName is not
    ''' used.
    ''' </summary>
    Private Function PerUnitGenVoltageConversion(ByVal controlName As String, ByVal e As CustomControls.SpecialConversionEventArgs) As Double
        Dim ratedGenVoltage = Me._app.GetRatedVoltage(ScreenLibrary.IRegulation.RatingType.Generator)
        Return ScreenLibrary.SettingDisplayFunctions.PerUnitConversion_PrimaryBase(e.Value, ratedGenVoltage, e.Undo)
    End Function

    Private Function PerUnitFieldVoltageConversion(ByVal controlName As String, ByVal e As CustomControls.SpecialConversionEventArgs) As Double
        Dim ratedFieldVoltage = Me._app.GetRatedVoltage(ScreenLibrary.IRegulation.RatingType.Field)
        Return ScreenLibrary.SettingDisplayFunctions.PerUnitConversion_PrimaryBase(e.Value, ratedFieldVoltage, e.Undo)
    End Function

    Private Function PerUnitFieldCurrentConversion(ByVal controlName As String, ByVal e As CustomControls.SpecialConversionEventArgs) As Double
        Dim ratedFieldCurrent = Me._app.GetRatedCurrent(ScreenLibrary.IRegulation.RatingType.Field)
        Return ScreenLibrary.SettingDisplayFunctions.PerUnitConversion_PrimaryBase(e.Value, ratedFieldCurrent, e.Undo)
    End Function
#End Region

#Region "AVR Range/Setpoint Changes"

    ''' <summary>
    ''' Does nothing unless this view is the active one. Otherwise it recomputes the Max limit from
    ''' the new Min, then all four AVR setpoint ranges, then the group's child values, and finally
    ''' re-notifies the focused control so it reflects the new limits.
    ''' </summary>
    Private Sub AVRMinRangeChanged()
        'Only update current View
        If Me.View.IsActivated Then
            Me._app.UpdateMaxRange(Me.View, Me.View.ControlTable("AVRSettingsMax"), "200000014")
            UpdateAllAVRSetpointsAndRanges()

            'Just update the background vars (no need to update controls)
            UpdateChildControls(Me.View.ControlTable("AVRGroup"))
            NotifySettingControlHasFocus(Me.View, Me.View.ActiveControl)

        End If
    End Sub

    ''' <summary>
    ''' Mirrors AVRMinRangeChanged: a new Max recomputes the Min control's range, followed by the
    ''' same setpoint, group and focus refresh.
    ''' </summary>
    Private Sub AVRMaxRangeChanged()
        'Only update current View
        If Me.View.IsActivated Then
            Me._app.UpdateMinRange(Me.View, Me.View.ControlTable("AVRSettingsMin"), "200000015")
            UpdateAllAVRSetpointsAndRanges()

            'Just update the background vars (no need to update controls)
            UpdateChildControls(Me.View.ControlTable("AVRGroup"))
            NotifySettingControlHasFocus(Me.View, Me.View.ActiveControl)
        End If
    End Sub

    ''' <summary>
    ''' Each setpoint control is paired with its own SetpointMode. The main setpoint and the three
    ''' prepositions get separate ranges, even though they share one conversion.
    ''' </summary>
    Private Sub UpdateAllAVRSetpointsAndRanges()
        Me._app.UpdateSetpointRange(Me.View, Me.View.ControlTable("AVRSettingsSetpoint"),
                                    ScreenLibrary.IRegulation.SetpointMode.AVR)
        Me._app.UpdateSetpointRange(Me.View, Me.View.ControlTable("AVRPreposition1Setpoint"),
                                    ScreenLibrary.IRegulation.SetpointMode.AVR_PP1)
        Me._app.UpdateSetpointRange(Me.View, Me.View.ControlTable("AVRPreposition2Setpoint"),
                                    ScreenLibrary.IRegulation.SetpointMode.AVR_PP2)
        Me._app.UpdateSetpointRange(Me.View, Me.View.ControlTable("AVRPreposition3Setpoint"),
                                    ScreenLibrary.IRegulation.SetpointMode.AVR_PP3)
    End Sub
#End Region

#Region "FCR Range/Setpoint Changes"

    ''' <summary>
    ''' Same sequence as the AVR Min handler, applied to the FCR range controls and FCRGroup.
    ''' </summary>
    Private Sub FCRMinRangeChanged()
        'Only update current View
        If Me.View.IsActivated Then
            Me._app.UpdateMaxRange(Me.View, Me.View.ControlTable("FCRSettingsMax"), "200000006")
            UpdateAllFCRSetpointsAndRanges()

            'Just update the background vars (no need to update controls)
            UpdateChildControls(Me.View.ControlTable("FCRGroup"))
            NotifySettingControlHasFocus(Me.View, Me.View.ActiveControl)

        End If
    End Sub


    ''' <summary>
    ''' Same sequence as the AVR Max handler, applied to the FCR range controls and FCRGroup.
    ''' </summary>
    Private Sub FCRMaxRangeChanged()
        'Only update current View
        If Me.View.IsActivated Then
            Me._app.UpdateMinRange(Me.View, Me.View.ControlTable("FCRSettingsMin"), "200000007")
            UpdateAllFCRSetpointsAndRanges()

            'Just update the background vars (no need to update controls)
            UpdateChildControls(Me.View.ControlTable("FCRGroup"))
            NotifySettingControlHasFocus(Me.View, Me.View.ActiveControl)
        End If
    End Sub

    ''' <summary>
    ''' Public, unlike its AVR counterpart, so code outside this class can also refresh the four FCR
    ''' setpoint ranges.
    ''' </summary>
    Public Sub UpdateAllFCRSetpointsAndRanges()
        Me._app.UpdateSetpointRange(Me.View, Me.View.ControlTable("FCRSettingsSetpoint"),
                                    ScreenLibrary.IRegulation.SetpointMode.FCR)
        Me._app.UpdateSetpointRange(Me.View, Me.View.ControlTable("FCRPreposition1Setpoint"),
                                    ScreenLibrary.IRegulation.SetpointMode.FCR_PP1)
        Me._app.UpdateSetpointRange(Me.View, Me.View.ControlTable("FCRPreposition2Setpoint"),
                                    ScreenLibrary.IRegulation.SetpointMode.FCR_PP2)
        Me._app.UpdateSetpointRange(Me.View, Me.View.ControlTable("FCRPreposition3Setpoint"),
                                    ScreenLibrary.IRegulation.SetpointMode.FCR_PP3)
    End Sub

#End Region

End Class
