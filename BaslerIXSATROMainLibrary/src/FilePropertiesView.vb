''' <summary>
''' Dialog to display file-related properties for a settings file.
''' </summary>
Public Class FilePropertiesView

    Private _controller As FilePropertiesController

    Public Sub New(ByVal controller As FilePropertiesController)
        InitializeComponent()

        _controller = controller
    End Sub

    Private Sub FilePropertiesView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Disable the close 'x' button
        Utilities.FormUtils.RemoveXButton(Me)
    End Sub

    Private Sub uiOK_Click(sender As Object, e As EventArgs) Handles uiOK.Click
        ' OK sets no DialogResult, so the dialog stays open until the controller closes it; Enter
        ' also lands here.
        _controller.ViewOKClicked()
    End Sub
End Class
