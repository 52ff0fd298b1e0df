''' <summary>
''' Shared base for crank settings screens. The crank-style choice decides which of the Cycle and
''' Continuous control sets is enabled, and the oil-pressure crank-disconnect pressure field follows
''' its enable box. Subclasses supply PressureUnits.
''' </summary>
Public MustInherit Class BaseCrankSettingsController
    Inherits MainLibrary.BaseSettingsController

#Region "Enums"
    Public Enum MetricPressureUnits
        PSI
        kPa
        Bar
    End Enum
#End Region

#Region "Properties"
    Protected MustOverride ReadOnly Property PressureUnits() As MetricPressureUnits
#End Region

#Region "Constructor"
    Protected Sub New()

    End Sub
#End Region

#Region "Private Methods"
    Private Sub CrankSettingsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddRule("CrankStyle", AddressOf CrankStyleClicked)
        AddRule("OilPresCrankDisc", AddressOf OilPresCrankDiscClicked)
    End Sub

    ''' <summary>
    ''' Only one set is enabled at a time. If neither style option is checked, nothing changes and
    ''' the previous enabled states remain.
    ''' </summary>
    Protected Overridable Sub CrankStyleClicked()
        If GetChecked("CrankStyleCycle") Then
            SetEnabled("Cycle", True)
            SetEnabled("Continuous", False)
        ElseIf GetChecked("CrankStyleContinuous") Then
            SetEnabled("Cycle", False)
            SetEnabled("Continuous", True)
        End If
    End Sub

    Protected Overridable Sub OilPresCrankDiscClicked()
        SetEnabled("OilPresCrankDiscPressure", GetChecked("OilPresCrankDiscEnable"))
    End Sub
#End Region
End Class
