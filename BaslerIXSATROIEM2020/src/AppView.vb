' Settings view built on the library's base settings view; its constructor only calls
' InitializeComponent.
Imports Basler.IXSATRO.MainLibrary

Public Class AppView
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
