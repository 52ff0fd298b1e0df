' Drives the synchronizer settings screen. The screen is disabled when the AutoSync style is N or
' the generator frequency style is _400. Otherwise one of two control groups is enabled, depending
' on the SyncType selection. The rule is registered once the generated controls exist and is
' applied again on each controls update.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary

Public Class SyncSettingsController : Inherits AppController

#Region "Declarations"

    Private _disabledForAnticipatory() As String = {"MinSlip", "MaxSlip", "ClosingAngle"}
    Private _disabledForPhaseLockLoop() As String = {"FgenGrtrFbus"}
    Private _syncType As String = "SyncType"

#End Region

#Region "Private Methods"

    Protected Overrides Sub DisplayFunctionDisabledMessage()

        View.ShowFunctionDisabledMessage(GetDisabledByStyleMessage)

    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean

        ' Or evaluates both comparisons, and either one being true disables the screen.
        Return (Dgc2020.AutoSync = IDGC2020.AutoSyncModes.N _
            Or Dgc2020.GenFrequency = IDGC2020.GenFrequencyModes._400)

    End Function

    Private Sub CheckSyncType()
        ' Index 0 disables MinSlip, MaxSlip and ClosingAngle and enables FgenGrtrFbus. Any other
        ' index does the reverse.
        Dim isPLL As Boolean = (GetSelectedIndex(_syncType) <> 0)

        SetEnabled(_disabledForAnticipatory, isPLL)
        SetEnabled(_disabledForPhaseLockLoop, Not isPLL)
    End Sub

    Private Sub SyncSettingsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddRule(_syncType, AddressOf CheckSyncType)
    End Sub

    Private Sub SyncSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        If FunctionDisabledCheck() Then Return

        CheckSyncType()

    End Sub
#End Region

End Class
