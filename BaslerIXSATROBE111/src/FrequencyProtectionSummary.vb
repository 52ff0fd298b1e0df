''' <summary>
''' Constructing an instance immediately runs InitializeComponent to set up its components.
''' </summary>
Public Class FrequencyProtectionSummary

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
