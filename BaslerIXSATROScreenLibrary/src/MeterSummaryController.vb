Imports Basler.IXSATRO.MainLibrary

''' ----------------------------------------------------------------------------
''' <summary>
''' Controls the user interface to group meter settings.
''' </summary>
''' <remarks>
''' This class is meant to control Meter Summary views.
''' </remarks>
''' ----------------------------------------------------------------------------
Public Class MeterSummaryController
    Inherits BaseMeterController

End Class
