Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class SOEConfigController
    Inherits BaseSOEConfigController

#Region " Methods "

    Private Sub SOEConfigController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        ShowWarningMessage()
    End Sub

    Private Sub ShowWarningMessage()
        ' The warning is shown by default; only a CC value below 3 hides it.
        Dim showMessage As Boolean = True
        Dim ccValue = App.ActiveCCData.CCValue
        'M3050-315
        'We need to hide the warning message on a 40 Screen device
        'Lower limit is always 3rd digit of CC Value
        If ccValue < 3 Then
            showMessage = False
        End If
        'M3050-315  End

        Dim warningLabel = CType(CType(_view, BaseView).ControlTable("uiWarnMessage"), Label)
        warningLabel.Visible = showMessage
    End Sub

#End Region

End Class
