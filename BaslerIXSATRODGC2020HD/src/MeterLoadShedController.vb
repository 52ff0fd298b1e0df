Imports Basler.IXSATRO.MainLibrary
''' <summary> Component/View controller for the Load Shed screen </summary>
Public Class MeterLoadShedController
    Inherits AppMeterController

    ''' <summary> Components are constructed, Associate the status LEDs with their corresponding bits </summary>
    Private Sub MeterLoadShedController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        SetLEDBitNumber("DemandStart", App.Dac.BinaryPoints.GetBPI("LOADSHEDDING_LOADADDDEMANDSTART"))

        ' Priorities run 1 to 64. Control and point names both use the unpadded number, for
        ' example Pri7Enabled and LOADSHEDDING_PRIORITY7LOADENABLED.
        For groupNum = 1 To 64
            SetLEDBitNumber($"Pri{groupNum}Enabled", App.Dac.BinaryPoints.GetBPI($"LOADSHEDDING_PRIORITY{groupNum}LOADENABLED"))
        Next
    End Sub

End Class
