Imports Basler.IXSATRO.MainLibrary

Public Class RemoteSetupController
    Inherits BaseSettingsController

#Region "Constructor"

    Public Sub New()
        MyBase.New()
    End Sub

#End Region ' /Constructor

#Region "Initialize Events"

    ''' <summary>
    ''' Each binding is added only if its enable checkbox exists in the control table. Indexing
    ''' ControlTable with a missing key would otherwise throw.
    ''' </summary>
    Private Sub RemoteSetupController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        'Setup conditional dependencies for autogen controls
        'Hook up Enabled property for any controls that are dependent on the enable check boxes being true.

        'If the LsmEnable checkbox is checked, the LsmJ1939 Address textbox is enabled
        If AutoGenView.ControlTable.ContainsKey("LsmEnable") = True Then
            Me.AddDataBinding(New String() {"LsmJ1939Addr"}, "Enabled", AutoGenView.ControlTable("LsmEnable"), "Checked")
        End If

        'If the CemEnable checkbox is checked, the CemJ1939Address & CemOutputs textboxes are enabled
        If AutoGenView.ControlTable.ContainsKey("CemEnable") = True Then
            Me.AddDataBinding(New String() {"CemJ1939Addr", "CemOutputs"}, "Enabled", AutoGenView.ControlTable("CemEnable"), "Checked")
        End If

        'If the AemEnable checkbox is checked, the AemJ1939Address textbox is enabled
        If AutoGenView.ControlTable.ContainsKey("AemEnable") = True Then
            Me.AddDataBinding(New String() {"AemJ1939Addr"}, "Enabled", AutoGenView.ControlTable("AemEnable"), "Checked")
        End If

    End Sub

    Private Sub RemoteSetupController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated

        ' CemOutputs is enabled again after every controls update, but only when CemEnable is
        ' checked and the active settings collection number is 8 or higher.
        If Me.App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Settings).CCValue >= 8 Then
            If Me.GetChecked("CemEnable") Then
                Me.SetEnabled("CemOutputs", True)
            End If
        End If

    End Sub

#End Region

End Class
