' A settings view that gives its protection and reporting-alarms tabs the form's own background
' colour on load, and frees its components before the base class disposes.
Imports Basler.IXSATRO.MainLibrary

Partial Public Class SystemSummary
    Inherits BaseSettingsView

#Region " CONSTRUCTOR "
    Public Sub New()
        InitializeComponent()
    End Sub
#End Region

    Private Sub SystemSummary_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Me.uiProtectionTab.BackColor = Me.BackColor
        Me.uiReportingAlarmsControlTab.BackColor = Me.BackColor
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are freed only on explicit disposal, not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally makes base disposal run even if freeing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
