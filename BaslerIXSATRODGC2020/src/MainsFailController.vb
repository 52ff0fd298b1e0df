Public Class MainsFailController
    Inherits AppController

    Public Sub New()
        MyBase.New()
    End Sub

    Private Sub BrkrMngmtConfigSettingsController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        ' ParallelTime is enabled only while TransferTypeDisable is checked, and PhaseMonitor
        ' only while TransferTypeEnable is checked.
        MyBase.AddDataBinding(New String() {"ParallelTime"}, "Enabled", MyBase.AutoGenView.ControlTable("TransferTypeDisable"), "Checked")
        MyBase.AddDataBinding(New String() {"PhaseMonitor"}, "Enabled", MyBase.AutoGenView.ControlTable("TransferTypeEnable"), "Checked")
    End Sub

    Private Sub BrkrMngmtConfigSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        ' Transfer stays enabled only when GenFrequency is _5060.
        MyBase.SetEnabled("Transfer", Dgc2020.GenFrequency = IDGC2020.GenFrequencyModes._5060)
    End Sub
End Class
