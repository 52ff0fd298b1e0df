Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.Utilities

Public Class BreakerHardwareController
    Inherits AppController

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The two bindings follow opposite radio buttons. Parallel Time is usable with
    ''' TransferTypeEnable and Phase Monitor with TransferTypeDisable.
    ''' </summary>
    Private Sub BrkrMngmtConfigSettingsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded

        ' Create data bindings
        '   Set up binding for Mains Fail Transfer Logic Parallel Time setting
        '   Bind the enabled state to the radio button value
        AddDataBinding(New String() {"MainsFailParallelTime"}, "Enabled", _
                       AutoGenView.ControlTable("MainsFailTransferTypeEnable"), "Checked")
        '   Set up binding for Mains Fail Transfer Logic Phase Monitor setting
        '   Bind the enabled state to the radio button value
        AddDataBinding(New String() {"MainsFailPhaseMonitor"}, "Enabled", _
                       AutoGenView.ControlTable("MainsFailTransferTypeDisable"), "Checked")

        AddRule("MainsFailStartMode", AddressOf CheckSystemBusConfiguration)
    End Sub

    Private Sub CheckSystemBusConfiguration()
        ' Mains Fail Start Mode is disabled whenever a tie breaker is configured.
        SetEnabled("MainsFailStartMode", Not Plugin.TieBreakerConfigured)
    End Sub
End Class
