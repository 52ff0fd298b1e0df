' Drives the limiter settings screen. The Mode selection enables one of the UFGroup and V2HGroup
' groups, and the HighLimiter field is kept at or above the stored low-limiter setting. That floor
' is refreshed whenever LowLimiter changes, after each controls update, and when focus enters
' HighLimiter.
Imports Basler.IXSATRO.MainLibrary

Public Class UfLimiterController
    Inherits MainLibrary.BaseSettingsController

#Region "Private Variables"
    Private _ufLimiter As IUFLimiter
#End Region

#Region "Private Enums"
    Private Enum Mode
        UF
        V2H
    End Enum
#End Region

#Region "Initialize"
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' The cast runs before MyBase.Initialize and throws if app does not implement IUFLimiter.
        ' _ufLimiter is needed later to look up the low-limiter key.
        _ufLimiter = CType(app, IUFLimiter)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub
#End Region

#Region "Private Methods"

    Private Sub _UfLimiterController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddRule("Mode", AddressOf LimiterModeChanged)
        AddRule("LowLimiter", AddressOf UpdateHighLimiter)
    End Sub


    Private Sub _UfLimiterController_ControlsUpdated() Handles MyBase.ControlsUpdated
        UpdateHighLimiter()
    End Sub


    Protected Overrides Sub ControlEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case CType(sender, Control).Name
            Case "HighLimiter"
                UpdateHighLimiter()

        End Select
        MyBase.ControlEnter(sender, e)

    End Sub


    Protected Overridable Sub LimiterModeChanged()
        SetEnabledDependency("Mode", Mode.V2H, "UFGroup")
        SetEnabledDependency("Mode", Mode.UF, "V2HGroup")
    End Sub


    ''' <summary>
    ''' Does nothing without an active view. Example: with the low limiter at 58 and the high field
    ''' at 57, the minimum becomes 58 and the data is raised to 58, then revalidated.
    ''' </summary>
    Private Sub UpdateHighLimiter()
        If ViewActive Then
            Dim highLimiter As CustomControls.NumericTextBoxAndLabel = CType(View.ControlTable("HighLimiter"), CustomControls.NumericTextBoxAndLabel)
            highLimiter.DeviceNumMin = App.GetSettingValueByKey(_ufLimiter.UFLowLimiterKey)
            If highLimiter.DeviceData < highLimiter.DeviceNumMin Then
                highLimiter.DeviceData = highLimiter.DeviceNumMin
                highLimiter.ValidateChildren()
            End If
        End If
    End Sub
#End Region

End Class
