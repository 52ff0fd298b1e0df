' Sets the ContainerSizeChanged flag whenever any of its three handled containers reports a size
' change.
Partial Public Class MeterAlarms
    Inherits AppMeterView

    Private Sub ContainerSizeChangedEvent() Handles uiAlarmsContainer.ContainerSizeChanged, uiSndrFailContainer.ContainerSizeChanged, uiGenProtectContainer.ContainerSizeChanged
        ContainerSizeChanged = True
    End Sub

End Class
