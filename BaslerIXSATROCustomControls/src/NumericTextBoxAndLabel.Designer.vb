<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NumericTextBoxAndLabel
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Friend WithEvents uiTextBox As System.Windows.Forms.TextBox
    Friend WithEvents uiSideLabel As System.Windows.Forms.Label
    Friend WithEvents uiLabel As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NumericTextBoxAndLabel))
        Me.uiTextBox = New System.Windows.Forms.TextBox()
        Me.uiLabel = New System.Windows.Forms.Label()
        Me.uiSideLabel = New System.Windows.Forms.Label()
        Me.uiAltSideLabel = New System.Windows.Forms.Label()
        Me.uiAltTextBox = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'uiTextBox
        '
        resources.ApplyResources(Me.uiTextBox, "uiTextBox")
        Me.uiTextBox.Name = "uiTextBox"
        '
        'uiLabel
        '
        resources.ApplyResources(Me.uiLabel, "uiLabel")
        Me.uiLabel.Name = "uiLabel"
        '
        'uiSideLabel
        '
        resources.ApplyResources(Me.uiSideLabel, "uiSideLabel")
        Me.uiSideLabel.Name = "uiSideLabel"
        '
        'uiAltSideLabel
        '
        resources.ApplyResources(Me.uiAltSideLabel, "uiAltSideLabel")
        Me.uiAltSideLabel.Name = "uiAltSideLabel"
        '
        'uiAltTextBox
        '
        resources.ApplyResources(Me.uiAltTextBox, "uiAltTextBox")
        Me.uiAltTextBox.Name = "uiAltTextBox"
        '
        'NumericTextBoxAndLabel
        '
        Me.Controls.Add(Me.uiAltSideLabel)
        Me.Controls.Add(Me.uiAltTextBox)
        Me.Controls.Add(Me.uiSideLabel)
        Me.Controls.Add(Me.uiTextBox)
        Me.Controls.Add(Me.uiLabel)
        Me.Name = "NumericTextBoxAndLabel"
        resources.ApplyResources(Me, "$this")
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiAltSideLabel As System.Windows.Forms.Label
    Friend WithEvents uiAltTextBox As System.Windows.Forms.TextBox

End Class
