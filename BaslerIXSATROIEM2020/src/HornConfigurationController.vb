''' <summary>
''' After generated controls are added, registers a rule keyed "Horn" that enables NotInAutoHorn
''' exactly when HornEnable is checked.
''' </summary>
Public Class HornConfigurationController
    Inherits AppController

    Private Sub SystemSettingsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddRule("Horn", AddressOf HornEnabledCheckedChanged)
    End Sub

    Private Sub HornEnabledCheckedChanged()
        SetEnabled("NotInAutoHorn", GetChecked("HornEnable"))
    End Sub

End Class
