''' <summary>
''' The constructor only calls InitializeComponent, so whatever that call sets up is ready once
''' construction finishes.
''' </summary>
Public Class MeterEngineConfig

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
