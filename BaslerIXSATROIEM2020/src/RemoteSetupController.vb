Public Class RemoteSetupController
    Inherits AppController

#Region " RemoteSetupController.vb "

#Region " Construction "

    Sub New()
    End Sub

#End Region

#Region " System Control Tree Event "

    ''' <summary>
    ''' Each binding is guarded by ContainsKey, so a generated view without that enable checkbox
    ''' is skipped instead of failing on the lookup.
    ''' </summary>
    Private Sub RemoteSetupController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded

        If AutoGenView.ControlTable.ContainsKey("LsmEnable") Then
            ' Ties the Enabled property of the listed controls to the checkbox's Checked
            ' state, so they follow the box as it changes.
            AddDataBinding({"LsmJ1939Addr"}, "Enabled", AutoGenView.ControlTable("LsmEnable"), "Checked")
        End If

        If AutoGenView.ControlTable.ContainsKey("CemEnable") Then
            AddDataBinding({"CemJ1939Addr", "CemOutputs"}, "Enabled", AutoGenView.ControlTable("CemEnable"), "Checked")
        End If

        If AutoGenView.ControlTable.ContainsKey("AemEnable") Then
            AddDataBinding({"AemJ1939Addr"}, "Enabled", AutoGenView.ControlTable("AemEnable"), "Checked")
        End If

    End Sub

#End Region

#End Region

End Class
