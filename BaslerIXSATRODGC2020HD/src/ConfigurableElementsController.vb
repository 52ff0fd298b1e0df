' Locks the eight element EngRunOnly checkboxes whenever the plugin reports a tie breaker
' configured, and unlocks them otherwise. The check repeats on every ControlsUpdated, so a tie
' breaker change takes effect the next time the controls refresh.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.MainShellLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DGC_2020HD.MLString
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.TracerX.Logger
Imports WeifenLuo.WinFormsUI.Docking

Public Class ConfigurableElementsController
	Inherits AppController

	Private ReadOnly _contactRecognitionControls As String()

	Public Sub New()
		MyBase.New()
        _contactRecognitionControls = New String() {"Element1EngRunOnly", "Element2EngRunOnly", "Element3EngRunOnly", "Element4EngRunOnly", "Element5EngRunOnly", "Element6EngRunOnly", "Element7EngRunOnly", "Element8EngRunOnly"}
	End Sub

	Private Sub ConfigurableElementsController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
		SetEnabled(_contactRecognitionControls, Not Plugin.TieBreakerConfigured)
	End Sub

End Class
