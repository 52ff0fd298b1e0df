' After the base initialization, the Enabled state of the listed hardware timing, control and role
' controls is bound to the Checked state of the HardwareConfigured control, so they follow that
' checkbox.
Imports Basler.IXSATRO.MainLibrary

Public Class BrkrMngmtConfigSettingsController
    Inherits BaseSettingsController

#Region "Initialization"

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        MyBase.Initialize(app, viewNameSuffix, viewText)

        'enabled only when the hardware is configured
        AddDataBinding({"HardwareOpenPulseTime", "HardwareClosePulseTime", "HardwareBkrOpenTime", "HardwareBkrCloseTime", "HardwareControlled",
                        "HardwareIsContOutpt", "Opener", "DeadBus", "Sync"},
                       "Enabled", AutoGenView.ControlTable("HardwareConfigured"), "Checked")
    End Sub

#End Region

End Class
