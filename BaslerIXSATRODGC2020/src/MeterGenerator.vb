''' <summary>
''' Generator Meter
''' </summary>
Public Class MeterGenerator
    '************************************************
    '* Events
    '************************************************

    Private Sub ContainerSizeChangedEvent() _
            Handles uiGenVoltGroup.ContainerSizeChanged, uiGenCurrentGroup.ContainerSizeChanged, _
            uiBusVoltageGroup.ContainerSizeChanged, uiGenPowerGroup.ContainerSizeChanged
        ' A size change in any of the four voltage, current, bus or power groups sets this one
        ' shared flag to True.
        Me.ContainerSizeChanged = True
    End Sub


End Class
