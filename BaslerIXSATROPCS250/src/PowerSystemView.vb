' Extends the library's base settings view; its constructor only calls InitializeComponent.
Imports Basler.IXSATRO.MainLibrary

Public Class PowerSystemView
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

    Public Sub New()
        InitializeComponent()

    End Sub

End Class
