' Enables or disables every control on the mode-trigger data log screen from the setting keyed
' 401600000. It then gives all combo boxes in the group one common width.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary

Public Class DataLogModeTrigController : Inherits BaseSettingsController

    Private Sub DataLogModeTrigController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated


        If CType(App.GetSettingValueByKey("401600000"), Integer) Then
            SetEnabledAllControls(True)
        Else
            SetEnabledAllControls(False)
        End If


        Dim container As Control = View.ControlTable("DataLogModeTrigGroup")
        Dim maxWidth As Integer

        For Each cntrl As Control In container.Controls
            maxWidth = Math.Max(cntrl.Width, maxWidth)
        Next

        ' Every child must be a BaslerComboBoxAndLabel, or this loop's implicit cast throws
        ' InvalidCastException.
        For Each cntrl As BaslerComboBoxAndLabel In container.Controls
            cntrl.SetComboBoxWidth(maxWidth)

        Next


    End Sub

End Class
