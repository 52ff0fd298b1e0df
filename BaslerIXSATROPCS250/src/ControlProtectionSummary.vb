''' <summary>
''' Constructs an instance by running the base constructor, then InitializeComponent.
''' </summary>
Public Class ControlProtectionSummary
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

End Class
