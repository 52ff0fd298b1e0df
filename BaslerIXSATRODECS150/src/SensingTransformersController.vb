' On every controls update, enables STConfigConnection unless the current style disables the
' sensing transformer connection function, so its state follows style changes.
Imports Basler.IXSATRO.MainLibrary

Public Class SensingTransformersController
  Inherits AppController

  Private Sub SensingTransformersController_ControlsUpdated(initializedState As Boolean) Handles Me.ControlsUpdated
    Dim connectionControl As Control = View.ControlTable("STConfigConnection")
    If FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.SensingTransformerConnection) Then
      connectionControl.Enabled = False
    Else
      connectionControl.Enabled = True
    End If
  End Sub

End Class
