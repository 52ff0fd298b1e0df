''' <summary>
''' Constructs the view, running InitializeComponent as the constructor's only setup step.
''' </summary>
Public Class _60FLView
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
