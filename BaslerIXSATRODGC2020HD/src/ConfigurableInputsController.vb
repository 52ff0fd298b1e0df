' Applies the tie breaker lock to the sixteen configurable input EngRunOnly checkboxes. Each
' ControlsUpdated disables all of them while the plugin reports a tie breaker configured and
' enables them when it does not.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.MainShellLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DGC_2020HD.MLString
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.TracerX.Logger
Imports WeifenLuo.WinFormsUI.Docking

Public Class ConfigurableInputsController
	Inherits AppController

	Private ReadOnly _contactRecognitionControls As String()

    Public Sub New()
        MyBase.New()
        ' Names use two-digit numbering, Input01 to Input16, and must match the view's control
        ' keys.
        _contactRecognitionControls = New String() {"Input01EngRunOnly", "Input02EngRunOnly", "Input03EngRunOnly", "Input04EngRunOnly", "Input05EngRunOnly", _
                                                    "Input06EngRunOnly", "Input07EngRunOnly", "Input08EngRunOnly", "Input09EngRunOnly", "Input10EngRunOnly", _
                                                    "Input11EngRunOnly", "Input12EngRunOnly", "Input13EngRunOnly", "Input14EngRunOnly", "Input15EngRunOnly", "Input16EngRunOnly"}
    End Sub

    Private Sub ConfigurableInputsController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        SetEnabled(_contactRecognitionControls, Not Plugin.TieBreakerConfigured)
    End Sub
End Class
