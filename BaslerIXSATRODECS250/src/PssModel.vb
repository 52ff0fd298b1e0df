''' <summary>
''' Places the picture box at the top, and AutoSize then fits it to its image.
''' </summary>
Public Class PssModel

    Public Sub New()
        InitializeComponent()
        pictModel.Width = Me.ClientSize.Width
        pictModel.Height = Me.ClientSize.Height
        pictModel.Top = 0
        pictModel.SizeMode = PictureBoxSizeMode.AutoSize
    End Sub
End Class
