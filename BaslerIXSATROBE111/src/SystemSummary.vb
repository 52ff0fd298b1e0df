' A settings view that, on load, gives its protection and reporting/alarms tabs the view's
' background color and, on dispose, releases its components before the base class.
Partial Public Class SystemSummary
    Inherits MainLibrary.BaseSettingsView

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub SystemSummary_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' The color is copied once at load, so a later change to the view's BackColor won't reach
        ' these tabs.
        Me.uiProtectionTab.BackColor = Me.BackColor
        Me.uiReportingAlarmsControlTab.BackColor = Me.BackColor
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so base disposal still runs if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
