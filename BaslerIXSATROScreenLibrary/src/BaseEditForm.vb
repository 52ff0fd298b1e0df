''' <summary>
''' Shared base for edit screens; its designer part adds a red notice label.
''' </summary>
Public Class BaseEditForm
    Inherits MainLibrary.BaseSettingsView

    ''' <summary>
    ''' Upload and Close buttons. BaseEditController gives them their text and handlers; derived
    ''' designers may place them.
    ''' </summary>
    Protected Friend WithEvents uiUpload As New CustomControls.BaslerButton With {.Name = "uiUpload"}
    Protected Friend WithEvents uiClose As New CustomControls.BaslerButton With {.Name = "uiClose"}

    Public Sub New()
        InitializeComponent()
        Controls.Add(uiUpload)
        Controls.Add(uiClose)
    End Sub

End Class
