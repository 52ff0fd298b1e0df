Imports Basler.IXSATRO.ScreenLibrary

''' -----------------------------------------------------------------------------
''' <summary>
'''    The controller for the Sequence of Events view
''' </summary>
''' -----------------------------------------------------------------------------
Public Class SOEConfigController
    Inherits BaseSOEConfigController


End Class
