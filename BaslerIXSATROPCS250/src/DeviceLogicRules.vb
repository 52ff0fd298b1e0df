Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' The logic rules class for the device.
''' </summary>
Public Class DeviceLogicRules
    Inherits BaseDeviceLogicRules

    ' Set up the tracerX logger for this class.
    Private ReadOnly log As Basler.TracerX.Logger


    ' Constructor
    Public Sub New()
        ' The logger name uses "PCS-250" with a hyphen, not the namespace's underscore. Log
        ' filters must match this exact string.
        log = Basler.TracerX.Logger.GetLogger("Basler.IXSATRO.PCS-250.DeviceLogicRules")
    End Sub

End Class
