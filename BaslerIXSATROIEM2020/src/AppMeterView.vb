' Meter view built on the library's base meter view; its constructor only calls
' InitializeComponent.
Imports Basler.IXSATRO.MainLibrary

Public Class AppMeterView
    Inherits Basler.IXSATRO.MainLibrary.BaseMeterView

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
