''' <summary>
''' Builds a view whose components are set up by InitializeComponent on construction.
''' </summary>
Public Class TakeoverView

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
