Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' Settings screen base of this plug-in's own views (_51View, MeterRunStatisticsEditor); the derived views
''' lay themselves out.
''' </summary>
Public Class AppView
    Inherits BaseSettingsView

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Name = "AppView"
    End Sub

End Class
