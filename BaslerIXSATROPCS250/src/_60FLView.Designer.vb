<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class _60FLView
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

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
        Me.uiTitle = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.ui60FLMainGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.ui27_59Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiBlockPhase = New Basler.IXSATRO.CustomControls.BaslerCheckBox()
        Me.uiBlock3V0 = New Basler.IXSATRO.CustomControls.BaslerCheckBox()
        Me.uiBlockV2 = New Basler.IXSATRO.CustomControls.BaslerCheckBox()
        Me.ui51_27Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiBlockVoltageControl = New Basler.IXSATRO.CustomControls.BaslerCheckBox()
        Me.ui60FLMainGroup.SuspendLayout()
        Me.ui27_59Group.SuspendLayout()
        Me.ui51_27Group.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiToolTipController
        '
        Me.uiToolTipController.Appearance.BackColor = System.Drawing.Color.White
        Me.uiToolTipController.Appearance.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(201, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.uiToolTipController.Appearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(111, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(133, Byte), Integer))
        Me.uiToolTipController.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.uiToolTipController.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.uiToolTipController.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.uiToolTipController.Appearance.Options.UseBackColor = True
        Me.uiToolTipController.Appearance.Options.UseBorderColor = True
        Me.uiToolTipController.Appearance.Options.UseFont = True
        Me.uiToolTipController.Appearance.Options.UseForeColor = True
        Me.uiToolTipController.AppearanceTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.uiToolTipController.AppearanceTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.uiToolTipController.AppearanceTitle.Options.UseFont = True
        Me.uiToolTipController.AppearanceTitle.Options.UseForeColor = True
        '
        'uiTitle
        '
        Me.uiTitle.AutoSize = True
        Me.uiTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.uiTitle.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.uiTitle.Location = New System.Drawing.Point(12, 8)
        Me.uiTitle.Name = "uiTitle"
        Me.uiTitle.Size = New System.Drawing.Size(70, 20)
        Me.uiTitle.TabIndex = 1
        Me.uiTitle.Text = "<60FL>"
        '
        'ui60FLMainGroup
        '
        Me.ui60FLMainGroup.Controls.Add(Me.ui27_59Group)
        Me.ui60FLMainGroup.Controls.Add(Me.ui51_27Group)
        Me.ui60FLMainGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ui60FLMainGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui60FLMainGroup.Location = New System.Drawing.Point(12, 40)
        Me.ui60FLMainGroup.Name = "ui60FLMainGroup"
        Me.ui60FLMainGroup.Size = New System.Drawing.Size(312, 204)
        Me.ui60FLMainGroup.TabIndex = 2
        Me.ui60FLMainGroup.TabStop = False
        Me.ui60FLMainGroup.Text = "60FL Element"
        '
        'ui27_59Group
        '
        Me.ui27_59Group.Controls.Add(Me.uiBlockPhase)
        Me.ui27_59Group.Controls.Add(Me.uiBlock3V0)
        Me.ui27_59Group.Controls.Add(Me.uiBlockV2)
        Me.ui27_59Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ui27_59Group.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui27_59Group.Location = New System.Drawing.Point(12, 84)
        Me.ui27_59Group.Name = "ui27_59Group"
        Me.ui27_59Group.Size = New System.Drawing.Size(200, 108)
        Me.ui27_59Group.TabIndex = 4
        Me.ui27_59Group.TabStop = False
        Me.ui27_59Group.Text = "27/59"
        '
        'uiBlockPhase
        '
        Me.uiBlockPhase.AutoSize = True
        Me.uiBlockPhase.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiBlockPhase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiBlockPhase.Location = New System.Drawing.Point(16, 24)
        Me.uiBlockPhase.Name = "uiBlockPhase"
        Me.uiBlockPhase.OldState = False
        Me.uiBlockPhase.Size = New System.Drawing.Size(128, 18)
        Me.uiBlockPhase.TabIndex = 6
        Me.uiBlockPhase.Text = "<Block Phase / V1>"
        Me.uiBlockPhase.UseVisualStyleBackColor = True
        '
        'uiBlock3V0
        '
        Me.uiBlock3V0.AutoSize = True
        Me.uiBlock3V0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiBlock3V0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiBlock3V0.Location = New System.Drawing.Point(16, 52)
        Me.uiBlock3V0.Name = "uiBlock3V0"
        Me.uiBlock3V0.OldState = False
        Me.uiBlock3V0.Size = New System.Drawing.Size(93, 18)
        Me.uiBlock3V0.TabIndex = 7
        Me.uiBlock3V0.Text = "<Block 3V0>"
        Me.uiBlock3V0.UseVisualStyleBackColor = True
        '
        'uiBlockV2
        '
        Me.uiBlockV2.AutoSize = True
        Me.uiBlockV2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiBlockV2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiBlockV2.Location = New System.Drawing.Point(20, 80)
        Me.uiBlockV2.Name = "uiBlockV2"
        Me.uiBlockV2.OldState = False
        Me.uiBlockV2.Size = New System.Drawing.Size(87, 18)
        Me.uiBlockV2.TabIndex = 8
        Me.uiBlockV2.Text = "<Block V2>"
        Me.uiBlockV2.UseVisualStyleBackColor = True
        '
        'ui51_27Group
        '
        Me.ui51_27Group.Controls.Add(Me.uiBlockVoltageControl)
        Me.ui51_27Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ui51_27Group.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui51_27Group.Location = New System.Drawing.Point(16, 24)
        Me.ui51_27Group.Name = "ui51_27Group"
        Me.ui51_27Group.Size = New System.Drawing.Size(200, 52)
        Me.ui51_27Group.TabIndex = 3
        Me.ui51_27Group.TabStop = False
        Me.ui51_27Group.Text = "51/27"
        '
        'uiBlockVoltageControl
        '
        Me.uiBlockVoltageControl.AutoSize = True
        Me.uiBlockVoltageControl.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiBlockVoltageControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiBlockVoltageControl.Location = New System.Drawing.Point(12, 24)
        Me.uiBlockVoltageControl.Name = "uiBlockVoltageControl"
        Me.uiBlockVoltageControl.OldState = False
        Me.uiBlockVoltageControl.Size = New System.Drawing.Size(146, 18)
        Me.uiBlockVoltageControl.TabIndex = 5
        Me.uiBlockVoltageControl.Text = "<Block Voltage Control>"
        Me.uiBlockVoltageControl.UseVisualStyleBackColor = True
        '
        '_60FLView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(393, 299)
        Me.Controls.Add(Me.ui60FLMainGroup)
        Me.Controls.Add(Me.uiTitle)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "_60FLView"
        Me.TabText = "<_60FLView>"
        Me.Text = "<_60FLView>"
        Me.ui60FLMainGroup.ResumeLayout(False)
        Me.ui27_59Group.ResumeLayout(False)
        Me.ui27_59Group.PerformLayout()
        Me.ui51_27Group.ResumeLayout(False)
        Me.ui51_27Group.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiTitle As Basler.IXSATRO.CustomControls.BaslerTitle
    Friend WithEvents ui60FLMainGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents ui51_27Group As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiBlockVoltageControl As Basler.IXSATRO.CustomControls.BaslerCheckBox
    Friend WithEvents ui27_59Group As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiBlockPhase As Basler.IXSATRO.CustomControls.BaslerCheckBox
    Friend WithEvents uiBlock3V0 As Basler.IXSATRO.CustomControls.BaslerCheckBox
    Friend WithEvents uiBlockV2 As Basler.IXSATRO.CustomControls.BaslerCheckBox
End Class
