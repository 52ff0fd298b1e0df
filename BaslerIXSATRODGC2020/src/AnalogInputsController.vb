''' <summary>
''' Derived screens name their mode, current and voltage controls. A rule added once the generated
''' controls exist, and each control update, re-apply the enabling below.
''' </summary>
Public MustInherit Class AnalogInputsController
    Inherits AppController

    Protected Sub New()
    End Sub
    Public MustOverride ReadOnly Property InputModeControl As String
    Public MustOverride ReadOnly Property CurrentControls As String()
    Public MustOverride ReadOnly Property VoltageControls As String()

    Private Sub RemoteAnalogInputsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddRule(InputModeControl, AddressOf InputSetupModeChanged)

    End Sub

    Private Sub RemoteAnalogInputsController_ControlsUpdated() Handles MyBase.ControlsUpdated
        InputSetupModeChanged()
    End Sub

    Private Sub InputSetupModeChanged()
        ' Index 0 enables only the voltage controls; any other index enables only the current
        ' ones.
        If GetSelectedIndex(InputModeControl) = 0 Then
            SetEnabled(CurrentControls, False)
            SetEnabled(VoltageControls, True)
        Else
            SetEnabled(CurrentControls, True)
            SetEnabled(VoltageControls, False)
        End If
    End Sub


End Class
