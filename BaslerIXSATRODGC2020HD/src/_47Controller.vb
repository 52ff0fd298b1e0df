' Drives a single-mode screen that can be blocked by a style check, showing the disabled-by-style
' message instead. Pickup is set up as a per-unit control using RatedSecondaryVoltsConversion with
' six decimals. The scale factor is enabled only when low line is enabled and Mode index is above
' 0, checked on both selection changes and updates. Every control reports the configuration of the
' one Source control.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary

Public Class _47Controller
    Inherits AppController

    Private _voltControls As String() = {"Pickup"}

    Private _sourceControls As String() = {"Source"}

    ''' <summary>
    ''' The message shown is the disabled-by-style text with an empty second argument.
    ''' </summary>
    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(GetDisabledByStyleMessage(), String.Empty, True)
    End Sub

    ''' <summary>
    ''' True when the style disables the Volt function entry, which leads to the message above.
    ''' </summary>
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Volt)
    End Function

    ''' <summary>
    ''' Runs the base handling first and then re-evaluates the scale factor on any selection change,
    ''' not only on Mode changes.
    ''' </summary>
    Protected Overrides Sub ControlSelectedIndexChanged(sender As Object, e As EventArgs)
        MyBase.ControlSelectedIndexChanged(sender, e)
        ' set low line scale factor enabled base on the adtran and mode
        View.ControlTable("ScaleFactor").Enabled = Plugin.IsLowLineEnabled() _
                                                   And GetSelectedIndex("Mode") > 0
    End Sub

    ''' <summary>
    ''' Ignores the control name, since this screen has one Source control.
    ''' </summary>
    Protected Overrides Function GetSourceConfigurationForControl(ByVal currentControlName As String) As IDGC2020HD.SourceConfiguration
        Return GetSourceConfiguration("Source")
    End Function

    Private Sub _47Controller_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        ' Only Pickup is converted, and it is formatted to six decimals.
        SetupPerUnitControls(_voltControls, AddressOf PerUnitHelper.RatedSecondaryVoltsConversion, "#0.000000")
    End Sub

    Private Sub _47Controller_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' set low line scale factor enabled base on the adtran and mode
        View.ControlTable("ScaleFactor").Enabled = Plugin.IsLowLineEnabled() _
                                                   And GetSelectedIndex("Mode") > 0
        UpdateSourceControl(_sourceControls)
    End Sub
End Class
