' Adds no behaviour to AppController; it only publishes two string keys for other code to use.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary
Imports Basler.TracerX
Imports Basler.Utilities

Public Class ProgrammableFunctionsController
    Inherits AppController
    Public Const SPO_INPUT As String = "SPOInput"
    Public Const SPO_SENSING As String = "SPOSensing"
End Class
