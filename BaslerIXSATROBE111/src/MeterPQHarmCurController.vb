Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.Utilities

''' <summary>
''' Meter controller for the power quality harmonics current screen.  It takes the items common
''' to current screens from the base current controller.
''' </summary>
''' <remarks></remarks>
Public Class MeterPQHarmCurController
    Inherits BaseMeterCurrentController

End Class
