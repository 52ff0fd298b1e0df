''' <summary>
''' Has no logic of its own; the designer partial class builds all controls and layout.
''' </summary>
Public Class _50BFView
    Inherits MainLibrary.BaseSettingsView

    Public Sub New()
        MyBase.New()

        'InitializeComponent is req to load form design UI
        InitializeComponent()
    End Sub

End Class
