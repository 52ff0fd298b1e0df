''' <summary>
''' Controller of the demand editors (DemandCurrentEditor, DemandWattEditor, DemandVarEditor,
''' DemandVAEditor): everything comes from BaseEditController.
''' </summary>
Public Class DemandEditorController
    Inherits ScreenLibrary.BaseEditController

    Public Sub New()
    End Sub
End Class
