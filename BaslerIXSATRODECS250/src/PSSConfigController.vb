' Drives a PSS configuration screen: the threshold and hysteresis settings are enabled only while
' the Enable check box is ticked, and the screen reports itself disabled when the style number
' turns off the PSS function. The enable state is reapplied when controls are generated, after
' data refreshes, and on clicks of the Enable box.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary

Public Class PSSConfigController
    Inherits AppController

    Private Sub _PSSConfigController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        ' Registers SetEnableState as the rule for the Enable control, then runs it once so the
        ' dependent fields match the box as soon as controls exist.
        AddRule("Enable", AddressOf SetEnableState)
        SetEnableState()
    End Sub
    Private Sub SetEnableState()
        SetEnabled("PowerLevelGroupThreshold", CType(View.ControlTable("Enable"), BaslerCheckBox).Checked)
        SetEnabled("PowerLevelGroupHysteresis", CType(View.ControlTable("Enable"), BaslerCheckBox).Checked)
    End Sub
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Fn38_PSS_Enable, "", DataLibrary.SettingsCollection.SettingCollectionTypeEnum.NotSet)
    End Function
    Protected Overrides Sub DisplayFunctionDisabledMessage()
        Dim msg As String = MLString.ml_string(7926, "This function is disabled by the current style number.")
        View.ShowFunctionDisabledMessage(msg, "", True)
    End Sub
    ''' <summary>
    ''' Reapplies the rule after a data refresh, since loading new values can change the check box
    ''' without any click.
    ''' </summary>
    Private Sub Var_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        SetEnableState()
    End Sub

#Region "begin newlogic override"
    Protected Overrides Sub ControlClick(ByVal sender As Object, ByVal e As System.EventArgs)
        MyBase.ControlClick(sender, e)
        ClickEvent(sender, e)
    End Sub
    Private Sub ClickEvent(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is BaslerCheckBox Then
            With CType(sender, BaslerCheckBox)
                Select Case .Name
                    Case "Enable"
                        SetEnableState()
                End Select
            End With

        End If
    End Sub
    Public Overrides Sub ViewClosed()
        ' Detaching runs before the base call; RemoveEventHandlers checks View and the Enable
        ' control for Nothing first, so it does nothing if either is gone.
        RemoveEventHandlers()
        MyBase.ViewClosed()
    End Sub
    Public Overrides Sub Destroy()
        RemoveEventHandlers()
        MyBase.Destroy()
    End Sub
    Private Sub RemoveEventHandlers()
        If View IsNot Nothing AndAlso View.ControlTable("Enable") IsNot Nothing Then
            RemoveHandler CType(View.ControlTable("Enable"), BaslerCheckBox).CheckedChanged, AddressOf ClickEvent
        End If
    End Sub
#End Region
End Class
