Imports System.Diagnostics.CodeAnalysis

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BaslerTextBoxAndLabel
    Inherits System.Windows.Forms.UserControl

    <SuppressMessage("Microsoft.Reliability", "CA2213:DisposableFieldsShouldBeDisposed")> _
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Clean up any resources being used.
    ''' </summary>
    <DebuggerNonUserCode()> _
    <SuppressMessage("Microsoft.Usage", "CA2213:DisposableFieldsShouldBeDisposed")> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    Friend WithEvents uiLabel As System.Windows.Forms.Label
    Friend WithEvents uiTextBox As System.Windows.Forms.TextBox

    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BaslerTextBoxAndLabel))
        Me.uiLabel = New System.Windows.Forms.Label
        Me.uiTextBox = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'uiLabel
        '
        resources.ApplyResources(Me.uiLabel, "uiLabel")
        Me.uiLabel.Name = "uiLabel"
        '
        'uiTextBox
        '
        resources.ApplyResources(Me.uiTextBox, "uiTextBox")
        Me.uiTextBox.Name = "uiTextBox"
        '
        'BaslerTextBoxAndLabel
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiLabel)
        Me.Controls.Add(Me.uiTextBox)
        Me.Name = "BaslerTextBoxAndLabel"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
