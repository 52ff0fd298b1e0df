<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DataFilePassword
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.uiPasswordLabel = New System.Windows.Forms.Label()
        Me.uiPassword = New System.Windows.Forms.TextBox()
        Me.uiVerifyLabel = New System.Windows.Forms.Label()
        Me.uiVerify = New System.Windows.Forms.TextBox()
        Me.uiOK = New System.Windows.Forms.Button()
        Me.uiCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'uiPasswordLabel
        '
        Me.uiPasswordLabel.AutoSize = True
        Me.uiPasswordLabel.Location = New System.Drawing.Point(12, 15)
        Me.uiPasswordLabel.Name = "uiPasswordLabel"
        Me.uiPasswordLabel.Text = "Password:"
        '
        'uiPassword
        '
        Me.uiPassword.Location = New System.Drawing.Point(100, 12)
        Me.uiPassword.Name = "uiPassword"
        Me.uiPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.uiPassword.Size = New System.Drawing.Size(180, 20)
        Me.uiPassword.TabIndex = 0
        '
        'uiVerifyLabel
        '
        Me.uiVerifyLabel.AutoSize = True
        Me.uiVerifyLabel.Location = New System.Drawing.Point(12, 45)
        Me.uiVerifyLabel.Name = "uiVerifyLabel"
        Me.uiVerifyLabel.Text = "Verify:"
        '
        'uiVerify
        '
        Me.uiVerify.Location = New System.Drawing.Point(100, 42)
        Me.uiVerify.Name = "uiVerify"
        Me.uiVerify.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.uiVerify.Size = New System.Drawing.Size(180, 20)
        Me.uiVerify.TabIndex = 1
        '
        'uiOK
        '
        Me.uiOK.Location = New System.Drawing.Point(124, 75)
        Me.uiOK.Name = "uiOK"
        Me.uiOK.Size = New System.Drawing.Size(75, 23)
        Me.uiOK.TabIndex = 2
        Me.uiOK.Text = "OK"
        '
        'uiCancel
        '
        Me.uiCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uiCancel.Location = New System.Drawing.Point(205, 75)
        Me.uiCancel.Name = "uiCancel"
        Me.uiCancel.Size = New System.Drawing.Size(75, 23)
        Me.uiCancel.TabIndex = 3
        Me.uiCancel.Text = "Cancel"
        '
        'DataFilePassword
        '
        Me.AcceptButton = Me.uiOK
        Me.CancelButton = Me.uiCancel
        Me.ClientSize = New System.Drawing.Size(294, 110)
        Me.Controls.Add(Me.uiPasswordLabel)
        Me.Controls.Add(Me.uiPassword)
        Me.Controls.Add(Me.uiVerifyLabel)
        Me.Controls.Add(Me.uiVerify)
        Me.Controls.Add(Me.uiOK)
        Me.Controls.Add(Me.uiCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DataFilePassword"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiPasswordLabel As System.Windows.Forms.Label
    Friend WithEvents uiPassword As System.Windows.Forms.TextBox
    Friend WithEvents uiVerifyLabel As System.Windows.Forms.Label
    Friend WithEvents uiVerify As System.Windows.Forms.TextBox
    Friend WithEvents uiOK As System.Windows.Forms.Button
    Friend WithEvents uiCancel As System.Windows.Forms.Button

End Class
