''' <summary>
''' Logic controller that takes all its behaviour from ScreenLibrary.LogicControllerBase.
''' </summary>
Public Class LogicController
    Inherits ScreenLibrary.LogicControllerBase
End Class
