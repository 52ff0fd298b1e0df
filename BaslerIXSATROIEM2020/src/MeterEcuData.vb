' Partial class whose constructor only calls InitializeComponent when constructed.
Partial Class MeterEcuData

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
