''' <summary>
''' A meter view built on BaseMeterView whose only added behaviour is running InitializeComponent
''' when constructed.
''' </summary>
Public Class MeterStatus
    Inherits Basler.IXSATRO.MainLibrary.BaseMeterView

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
