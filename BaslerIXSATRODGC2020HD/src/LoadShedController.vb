Imports Basler.IXSATRO.MainLibrary

Public Class LoadShedController
    Inherits AppController

    Public Sub New()
        MyBase.New()
    End Sub

    Private Sub LoadShedController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddRule("Enable", AddressOf CheckEnabledState)
    End Sub

#Region "Rule methods"

    ''' <summary>
    ''' Enable is re-enabled after the blanket call so it can still be ticked to turn the function
    ''' back on.
    ''' </summary>
    Private Sub CheckEnabledState()

        ' Make all of the controls disabled or enabled depending on the state of the check box.
        SetEnabledAllControls(GetChecked("Enable"))
        SetEnabled("Enable", True)
        SetFocusToControl("Enable")

    End Sub

#End Region

End Class
