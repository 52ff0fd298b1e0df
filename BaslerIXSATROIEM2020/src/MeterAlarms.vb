#Region " Imports "

Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.DeviceDataLibrary
Imports Basler.IXSATRO.DeviceLibrary
Imports Basler.IXSATRO.LogicLibrary
Imports DevExpress.Utils

#End Region

''' <summary>
''' Screen of alarm indicator boxes laid out in the designer.
''' </summary>
Public Class MeterAlarms

#Region " Private Functions & Subroutines "

    ''' <summary>
    ''' Flag that one of the resizing containers has changed size
    ''' </summary>
    Private Sub ContainerSizeChangedEvent() Handles uiAlarmsContainer.ContainerSizeChanged, uiSndrFailContainer.ContainerSizeChanged
        ' Only the alarm and sender-failure boxes set this flag; the other boxes resize
        ' without it.
        Me.ContainerSizeChanged = True
    End Sub

#End Region

End Class
