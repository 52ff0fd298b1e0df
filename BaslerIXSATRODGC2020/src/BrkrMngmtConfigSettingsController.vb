Imports Basler.IXSATRO

Public Class BrkrMngmtConfigSettingsController
    Inherits AppController

    Private Sub BrkrMngmtConfigSettingsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        ' always configured
        Dim rdo As CustomControls.BaslerRadioControl
        rdo = AutoGenView.ControlTable.Item("GenBkrConfiguredConfigured")
        rdo.Text = MLString.ml_string(26, "Configured")

        ' Make Configured the default
        rdo.Checked = True

        ' need to change display text on Not Configured option
        AutoGenView.ControlTable.Item("GenBkrConfiguredNotConfigured").Text = MLString.ml_string(565, "NOT Configured")
        ' Only Configured can be chosen. NOT Configured stays visible but greyed out.
        SetEnabled("GenBkrConfiguredNotConfigured", False)  'greyed out

        'main bkr contact, if contact type set to continuous, disable open and close pulse time
        AddDataBinding(New String() {"MainsBkrPanelOpenPulseTime", _
             "MainsBkrPanelClosePulseTime"}, "Enabled", _
             AutoGenView.ControlTable.Item("MainsBkrContactTypePulse"), "Checked")
        ' Generator breaker pulse times use the same binding as the mains breaker above.
        AddDataBinding(New String() {"GenBkrPanelOpenPulseTime", _
             "GenBkrPanelClosePulseTime"}, "Enabled", _
             AutoGenView.ControlTable.Item("GenBkrContactTypePulse"), "Checked")

        'main bkr if not configured disable contact type
        AddDataBinding(New String() {"MainsBkrPanel", _
             "MainsBkrContactType"}, "Enabled", _
             AutoGenView.ControlTable.Item("MainsBkrConfiguredConfigured"), "Checked")

        'offline tx disable ( alternate frequency)
        AddDataBinding(New String() {"MainsFailTransferPanelParallelTime"}, "Enabled", _
             AutoGenView.ControlTable.Item("MainsFailTransferTypeDisable"), "Checked")
        ' The two transfer panels are bound to opposite options, so switching the transfer type
        ' enables one panel and disables the other.
        AddDataBinding(New String() {"MainsFailTransferPanelPhaseMonitor"}, "Enabled", _
             AutoGenView.ControlTable.Item("MainsFailTransferTypeEnable"), "Checked")
    End Sub

    ''' <summary>
    ''' Only the 50/60 Hz mode enables mains fail transfer. Any other frequency mode disables it.
    ''' </summary>
    Private Sub BrkrMngmtConfigSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        'disable if generator frequency is 400
        SetEnabled("MainsFailTransfer", (Dgc2020.GenFrequency = IDGC2020.GenFrequencyModes._5060))

    End Sub
End Class
