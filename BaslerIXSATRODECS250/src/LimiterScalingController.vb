Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary

Public Class LimiterScalingController
    Inherits BaseSettingsController

    Private Const voltageRange As Integer = 20
    Private Const voltageMin As Integer = -10
    Private _oelPointSignalControls As String() = New String() {"SummingPointScalePoint1Signal", "SummingPointScalePoint2Signal", "SummingPointScalePoint3Signal",
                                                                "TakeoverScalePoint1Signal", "TakeoverScalePoint2Signal", "TakeoverScalePoint3Signal"}
    Private _sclPointSignalControls As String() = New String() {"SCLScalePoint1Signal", "SCLScalePoint2Signal", "SCLScalePoint3Signal"}
    ''' <summary>
    ''' Standard constructor
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Adds a new conversion lambdas to selected controls and adds a rule delegate for the range selection.
    ''' </summary>
    Private Sub LimiterScalingController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        AddRule("OELScaleEnable", AddressOf OELRangeChanged)
        AddRule("SCLScaleEnable", AddressOf SCLRangeChanged)
        ' Conversion lambdas added:
        AddSpecialDisplayUnit(_oelPointSignalControls, String.Empty, AddressOf VoltDegreeConversion, "", False)
        AddSpecialDisplayUnit(_sclPointSignalControls, String.Empty, AddressOf VoltDegreeConversion, "", False)
    End Sub

    Private Sub _LimiterScalingController_ControlsUpdated() Handles Me.BeforeViewUpdated
        OELRangeChanged()
        SCLRangeChanged()
    End Sub

    Protected Overrides Function UseSpecialDisplayUnit(ctl As INumericControl) As Boolean
        If Array.IndexOf(_oelPointSignalControls, ctl.ControlName) <> -1 Then
            If CInt(GetSettingValueFromMemory("OELScaleEnable")) > 1 Then Return True
        ElseIf Array.IndexOf(_sclPointSignalControls, ctl.ControlName) <> -1 Then
            If CInt(GetSettingValueFromMemory("SCLScaleEnable")) > 1 Then Return True
        End If
        Return False
    End Function
    ''' <summary>Conversion lambda for voltage values to degrees</summary>
    ''' <param name="setting">Value to be converted</param>
    ''' <param name="undo">Boolean to indicate a conversion to or from</param>
    ''' <param name="degreeMin">Minimum value of degrees for the current range</param>
    ''' <param name="degreeRange">Range of degrees based on either Fahrenheit or Celsius</param>
    Private Function ConvertVoltsToDegrees(ByVal setting As Double, ByVal undo As Boolean, ByVal degreeMin As Integer, ByVal degreeRange As Integer) As Double
        If Not undo Then
            Return ((setting - degreeMin) * voltageRange / degreeRange) + voltageMin
        Else
            Return ((setting - voltageMin) * degreeRange / voltageRange) + degreeMin
        End If
    End Function

    Private Function VoltDegreeConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        If App.SystemUnits(Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.BESTlogicplusProgramming) = IApplication.SystemUnitModes.English Then
            Return VoltDegreeFConversion(controlName, e)
        Else
            Return VoltDegreeCConversion(controlName, e)
        End If
    End Function

    Private Function VoltDegreeFConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        Const degreeRange As Integer = 540
        Const degreeMin As Integer = -58

        Return ConvertVoltsToDegrees(e.Value, e.Undo, degreeMin, degreeRange)
    End Function

    Private Function VoltDegreeCConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        Const degreeRange As Integer = 300
        Const degreeMin As Integer = -50

        Return ConvertVoltsToDegrees(e.Value, e.Undo, degreeMin, degreeRange)
    End Function
    ''' <summary>
    ''' Update screen so correct values are displayed based on the current range setting
    ''' </summary>
    Private Sub OELRangeChanged()
        If Initialized Then
            UpdateChildControls(View.ControlTable("SummingPointScale"))
            UpdateChildControls(View.ControlTable("TakeoverScale"))
            ' updates setting status with control description and limit info
            NotifySettingControlHasFocus(View, View.ActiveControl)
            LayoutController.RefreshColumnContainerControls()
        End If
    End Sub
    ''' <summary>
    ''' Update screen so correct values are displayed based on the current range setting
    ''' </summary>
    Private Sub SCLRangeChanged()
        If Initialized Then
            UpdateChildControls(View.ControlTable("SCLScale"))
            ' updates setting status with control description and limit info
            NotifySettingControlHasFocus(View, View.ActiveControl)
            LayoutController.RefreshColumnContainerControls()
        End If
    End Sub

End Class
