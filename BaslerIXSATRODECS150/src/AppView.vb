''' <summary>
''' Builds the view's controls by calling InitializeComponent when it is constructed, and adds no
''' behavior of its own.
''' </summary>
Public Class AppView

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
