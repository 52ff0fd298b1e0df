Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' The logic rules class for the BE1-11. The base rules apply unchanged: the style-dependent
''' enabling of logic elements is done by LogicController.
''' </summary>
Public Class DeviceLogicRules
    Inherits BaseDeviceLogicRules

    ' Set up the tracerX logger for this class.
    Private ReadOnly log As Basler.TracerX.Logger = Basler.TracerX.Logger.GetLogger("Basler.IXSATRO.BE1-11.DeviceLogicRules")

End Class
