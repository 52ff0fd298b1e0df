' Adds nothing to LogicControllerBase and keeps all of its behaviour unchanged.
Option Strict On

Public Class LogicController
    Inherits Basler.IXSATRO.ScreenLibrary.LogicControllerBase

End Class
