Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls
Imports System.Windows.Forms
Imports Basler.IXSATRO.MainLibrary


''' <summary>
''' Enables the group breaker trip control only when it is both enabled and compatible. The screen's
''' function-disabled state comes from the stored under-frequency function.
''' </summary>
Public Class _78Controller
	Inherits AppController

#Region "- Fields -"
	Dim _sourceControls As String() = {"Source"}
#End Region

#Region "- Controller Events -"

    ''' <summary>
    ''' Display the disabled by style message for the controller
    ''' </summary>
    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(GetDisabledByStyleMessage(), String.Empty, True)
    End Sub

    ''' <summary>
    ''' Check is the app is function disabled by style
    ''' </summary>
    ''' <returns>True, if the app is function disabled by style</returns>
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' The check is made against the under-frequency function in stored settings.
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.function_under_frequency, "", SettingsCollection.SettingCollectionTypeEnum.STORED)
    End Function

    Protected Overloads Overrides Sub ModeChanged()
        MyBase.ModeChanged()
        ' This runs after the base mode handling so the breaker check sees the enabled state the
        ' base class left.
        CheckBreakerControls()
    End Sub

    Private Sub _78Controller_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        UpdateSourceControl(_sourceControls)
        CheckBreakerControls()
    End Sub

    Private Sub CheckBreakerControls()
        Dim ctl As Control = View.ControlTable("OpenGroupBrkrOnTrip")
        ' This can only keep or clear the enabled state. A control that is already disabled stays
        ' disabled.
        SetEnabled(ctl.Name, ctl.Enabled AndAlso IsCompatible(ctl.Name))
    End Sub

#End Region

End Class
