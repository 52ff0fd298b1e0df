' Edit controller that adds nothing to the inherited ScreenLibrary.BaseEditController behavior.
Imports Basler.IXSATRO.MainLibrary

Public Class DemandEditorController
    Inherits ScreenLibrary.BaseEditController

    Public Sub New()
    End Sub
End Class
