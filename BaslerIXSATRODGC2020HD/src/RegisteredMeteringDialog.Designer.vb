<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RegisteredMeteringDialog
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.uichkEnable = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.uiClose = New System.Windows.Forms.Button()
        Me.uiCancel = New System.Windows.Forms.Button()
        Me.uichkRegisterBinaryPoints = New System.Windows.Forms.CheckBox()
        Me.uiKey = New System.Windows.Forms.TextBox()
        Me.uiRegisterKey = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'uichkEnable
        '
        Me.uichkEnable.AutoSize = True
        Me.uichkEnable.Location = New System.Drawing.Point(21, 57)
        Me.uichkEnable.Name = "uichkEnable"
        Me.uichkEnable.Size = New System.Drawing.Size(157, 17)
        Me.uichkEnable.TabIndex = 0
        Me.uichkEnable.Text = "Enable Registered Metering"
        Me.uichkEnable.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(21, 92)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(434, 48)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Label1"
        '
        'uiClose
        '
        Me.uiClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uiClose.Location = New System.Drawing.Point(139, 274)
        Me.uiClose.Name = "uiClose"
        Me.uiClose.Size = New System.Drawing.Size(75, 23)
        Me.uiClose.TabIndex = 2
        Me.uiClose.Text = "Close"
        Me.uiClose.UseVisualStyleBackColor = True
        '
        'uiCancel
        '
        Me.uiCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uiCancel.Location = New System.Drawing.Point(24, 274)
        Me.uiCancel.Name = "uiCancel"
        Me.uiCancel.Size = New System.Drawing.Size(75, 23)
        Me.uiCancel.TabIndex = 2
        Me.uiCancel.Text = "Cancel"
        Me.uiCancel.UseVisualStyleBackColor = True
        '
        'uichkRegisterBinaryPoints
        '
        Me.uichkRegisterBinaryPoints.AutoSize = True
        Me.uichkRegisterBinaryPoints.Location = New System.Drawing.Point(24, 180)
        Me.uichkRegisterBinaryPoints.Name = "uichkRegisterBinaryPoints"
        Me.uichkRegisterBinaryPoints.Size = New System.Drawing.Size(165, 17)
        Me.uichkRegisterBinaryPoints.TabIndex = 3
        Me.uichkRegisterBinaryPoints.Text = "Enable Register Binary Points"
        Me.uichkRegisterBinaryPoints.UseVisualStyleBackColor = True
        '
        'uiKey
        '
        Me.uiKey.Location = New System.Drawing.Point(372, 196)
        Me.uiKey.Name = "uiKey"
        Me.uiKey.Size = New System.Drawing.Size(119, 20)
        Me.uiKey.TabIndex = 4
        '
        'uiRegisterKey
        '
        Me.uiRegisterKey.Location = New System.Drawing.Point(372, 222)
        Me.uiRegisterKey.Name = "uiRegisterKey"
        Me.uiRegisterKey.Size = New System.Drawing.Size(75, 23)
        Me.uiRegisterKey.TabIndex = 5
        Me.uiRegisterKey.Text = "Register"
        Me.uiRegisterKey.UseVisualStyleBackColor = True
        '
        'RegisteredMeteringDialog
        '
        Me.AcceptButton = Me.uiClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.uiCancel
        Me.ClientSize = New System.Drawing.Size(523, 309)
        Me.Controls.Add(Me.uiRegisterKey)
        Me.Controls.Add(Me.uiKey)
        Me.Controls.Add(Me.uichkRegisterBinaryPoints)
        Me.Controls.Add(Me.uiCancel)
        Me.Controls.Add(Me.uiClose)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.uichkEnable)
        Me.Name = "RegisteredMeteringDialog"
        Me.Text = "RegisteredMeteringDialog"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uichkEnable As System.Windows.Forms.CheckBox
    Private WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents uiClose As System.Windows.Forms.Button
    Friend WithEvents uiCancel As System.Windows.Forms.Button
    Private WithEvents uichkRegisterBinaryPoints As System.Windows.Forms.CheckBox
    Friend WithEvents uiKey As System.Windows.Forms.TextBox
    Private WithEvents uiRegisterKey As System.Windows.Forms.Button
End Class
