' Controls a diagnostics screen: it points the load-share LED at its binary point. It also decides
' from function-disabled-by-style checks whether the page is disabled and whether the load
' anticipation outputs are locked.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

Public Class DiagnosticsController
    Inherits AppMeterController

    Private Sub DiagnosticsController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        ' The LED bit is set only when the generated control exists.
        If Me.View.ControlTable("BitsLoadShareActive") IsNot Nothing Then
            SetLEDBitNumber("BitsLoadShareActive", App.Dac.BinaryPoints.GetBPI("BIASCONTROL_CLOSE_LOAD_SHARE_CONTACTS"))
        End If
    End Sub

    Protected Overrides Function FunctionDisabledCheck(ByVal dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum) As Boolean
        ' The whole page counts as disabled whenever reclosing is disabled by style for the
        ' requested data type.
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Reclosing, "", dataType)
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppMeterController.DisabledForTieBreakerMessage, String.Empty, True)
    End Sub

    Protected Overrides Function GetControlState(ctl As System.Windows.Forms.Control) As BaseMeterController.ControlStateEnum
        Select Case ctl.Name

            Case "LoadAnticipationWashoutOutput",
                 "LoadAnticipationLeadlagOutput",
                 "LoadAnticipationOutput"
                ' Always checked against Settings, whatever data type the page shows. When it
                ' holds, these outputs become NonEditable; otherwise they get the base state.
                If FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.LoadAnticipationControl, "", SettingsCollection.SettingCollectionTypeEnum.Settings) Then
                    Return BaseMeterController.ControlStateEnum.NonEditable
                End If
        End Select

        Return MyBase.GetControlState(ctl)

    End Function

End Class
