<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DemandCurrentEditor
    Inherits Basler.IXSATRO.ScreenLibrary.BaseEditForm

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
        Me.uiCurrentGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiCurrentIC = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiCurrentIB = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiCurrentIG = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiCurrentIA = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiSequenceCurrentGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiSeqCurrent3I0 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiSeqCurrentI2 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiCurrentGroup.SuspendLayout()
        Me.uiSequenceCurrentGroup.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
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
        'uiCurrentGroup
        '
        Me.uiCurrentGroup.Controls.Add(Me.uiCurrentIC)
        Me.uiCurrentGroup.Controls.Add(Me.uiCurrentIB)
        Me.uiCurrentGroup.Controls.Add(Me.uiCurrentIG)
        Me.uiCurrentGroup.Controls.Add(Me.uiCurrentIA)
        Me.uiCurrentGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiCurrentGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiCurrentGroup.Location = New System.Drawing.Point(3, 3)
        Me.uiCurrentGroup.Name = "uiCurrentGroup"
        Me.uiCurrentGroup.Size = New System.Drawing.Size(347, 221)
        Me.uiCurrentGroup.TabIndex = 0
        Me.uiCurrentGroup.TabStop = False
        Me.uiCurrentGroup.Text = "Demand Current"
        '
        'uiCurrentIC
        '
        Me.uiCurrentIC.AllowUpDownArrows = True
        Me.uiCurrentIC.AltSideDescription = Nothing
        Me.uiCurrentIC.Description = "IC Peak"
        Me.uiCurrentIC.DeviceData = Nothing
        Me.uiCurrentIC.DeviceFormat = Nothing
        Me.uiCurrentIC.DeviceNumIncrement = Nothing
        Me.uiCurrentIC.DeviceNumMax = Nothing
        Me.uiCurrentIC.DeviceNumMin = Nothing
        Me.uiCurrentIC.DeviceNumZeroAllowed = False
        Me.uiCurrentIC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiCurrentIC.IgnoreDeviceAndSettingsRead = False
        Me.uiCurrentIC.IsValidObject = False
        Me.uiCurrentIC.Location = New System.Drawing.Point(9, 119)
        Me.uiCurrentIC.Name = "uiCurrentIC"
        Me.uiCurrentIC.SideDescription = Nothing
        Me.uiCurrentIC.Size = New System.Drawing.Size(270, 36)
        Me.uiCurrentIC.TabIndex = 2
        Me.uiCurrentIC.TextBoxReadOnly = False
        Me.uiCurrentIC.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiCurrentIC.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiCurrentIC.Unit = Nothing
        '
        'uiCurrentIB
        '
        Me.uiCurrentIB.AllowUpDownArrows = True
        Me.uiCurrentIB.AltSideDescription = Nothing
        Me.uiCurrentIB.Description = "IB Peak"
        Me.uiCurrentIB.DeviceData = Nothing
        Me.uiCurrentIB.DeviceFormat = Nothing
        Me.uiCurrentIB.DeviceNumIncrement = Nothing
        Me.uiCurrentIB.DeviceNumMax = Nothing
        Me.uiCurrentIB.DeviceNumMin = Nothing
        Me.uiCurrentIB.DeviceNumZeroAllowed = False
        Me.uiCurrentIB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiCurrentIB.IgnoreDeviceAndSettingsRead = False
        Me.uiCurrentIB.IsValidObject = False
        Me.uiCurrentIB.Location = New System.Drawing.Point(9, 70)
        Me.uiCurrentIB.Name = "uiCurrentIB"
        Me.uiCurrentIB.SideDescription = Nothing
        Me.uiCurrentIB.Size = New System.Drawing.Size(270, 36)
        Me.uiCurrentIB.TabIndex = 1
        Me.uiCurrentIB.TextBoxReadOnly = False
        Me.uiCurrentIB.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiCurrentIB.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiCurrentIB.Unit = Nothing
        '
        'uiCurrentIG
        '
        Me.uiCurrentIG.AllowUpDownArrows = True
        Me.uiCurrentIG.AltSideDescription = Nothing
        Me.uiCurrentIG.Description = "IG Peak"
        Me.uiCurrentIG.DeviceData = Nothing
        Me.uiCurrentIG.DeviceFormat = Nothing
        Me.uiCurrentIG.DeviceNumIncrement = Nothing
        Me.uiCurrentIG.DeviceNumMax = Nothing
        Me.uiCurrentIG.DeviceNumMin = Nothing
        Me.uiCurrentIG.DeviceNumZeroAllowed = False
        Me.uiCurrentIG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiCurrentIG.IgnoreDeviceAndSettingsRead = False
        Me.uiCurrentIG.IsValidObject = False
        Me.uiCurrentIG.Location = New System.Drawing.Point(9, 168)
        Me.uiCurrentIG.Name = "uiCurrentIG"
        Me.uiCurrentIG.SideDescription = Nothing
        Me.uiCurrentIG.Size = New System.Drawing.Size(270, 36)
        Me.uiCurrentIG.TabIndex = 3
        Me.uiCurrentIG.TextBoxReadOnly = False
        Me.uiCurrentIG.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiCurrentIG.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiCurrentIG.Unit = Nothing
        '
        'uiCurrentIA
        '
        Me.uiCurrentIA.AllowUpDownArrows = True
        Me.uiCurrentIA.AltSideDescription = Nothing
        Me.uiCurrentIA.Description = "IA Peak"
        Me.uiCurrentIA.DeviceData = Nothing
        Me.uiCurrentIA.DeviceFormat = Nothing
        Me.uiCurrentIA.DeviceNumIncrement = Nothing
        Me.uiCurrentIA.DeviceNumMax = Nothing
        Me.uiCurrentIA.DeviceNumMin = Nothing
        Me.uiCurrentIA.DeviceNumZeroAllowed = False
        Me.uiCurrentIA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiCurrentIA.IgnoreDeviceAndSettingsRead = False
        Me.uiCurrentIA.IsValidObject = False
        Me.uiCurrentIA.Location = New System.Drawing.Point(9, 21)
        Me.uiCurrentIA.Name = "uiCurrentIA"
        Me.uiCurrentIA.SideDescription = Nothing
        Me.uiCurrentIA.Size = New System.Drawing.Size(270, 36)
        Me.uiCurrentIA.TabIndex = 0
        Me.uiCurrentIA.TextBoxReadOnly = False
        Me.uiCurrentIA.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiCurrentIA.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiCurrentIA.Unit = Nothing
        '
        'uiSequenceCurrentGroup
        '
        Me.uiSequenceCurrentGroup.Controls.Add(Me.uiSeqCurrent3I0)
        Me.uiSequenceCurrentGroup.Controls.Add(Me.uiSeqCurrentI2)
        Me.uiSequenceCurrentGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiSequenceCurrentGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiSequenceCurrentGroup.Location = New System.Drawing.Point(3, 230)
        Me.uiSequenceCurrentGroup.Name = "uiSequenceCurrentGroup"
        Me.uiSequenceCurrentGroup.Size = New System.Drawing.Size(347, 126)
        Me.uiSequenceCurrentGroup.TabIndex = 1
        Me.uiSequenceCurrentGroup.TabStop = False
        Me.uiSequenceCurrentGroup.Text = "Demand Sequence Current"
        '
        'uiSeqCurrent3I0
        '
        Me.uiSeqCurrent3I0.AllowUpDownArrows = True
        Me.uiSeqCurrent3I0.AltSideDescription = Nothing
        Me.uiSeqCurrent3I0.Description = "3I0 Peak"
        Me.uiSeqCurrent3I0.DeviceData = Nothing
        Me.uiSeqCurrent3I0.DeviceFormat = Nothing
        Me.uiSeqCurrent3I0.DeviceNumIncrement = Nothing
        Me.uiSeqCurrent3I0.DeviceNumMax = Nothing
        Me.uiSeqCurrent3I0.DeviceNumMin = Nothing
        Me.uiSeqCurrent3I0.DeviceNumZeroAllowed = False
        Me.uiSeqCurrent3I0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiSeqCurrent3I0.IgnoreDeviceAndSettingsRead = False
        Me.uiSeqCurrent3I0.IsValidObject = False
        Me.uiSeqCurrent3I0.Location = New System.Drawing.Point(9, 70)
        Me.uiSeqCurrent3I0.Name = "uiSeqCurrent3I0"
        Me.uiSeqCurrent3I0.SideDescription = Nothing
        Me.uiSeqCurrent3I0.Size = New System.Drawing.Size(270, 36)
        Me.uiSeqCurrent3I0.TabIndex = 1
        Me.uiSeqCurrent3I0.TextBoxReadOnly = False
        Me.uiSeqCurrent3I0.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiSeqCurrent3I0.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiSeqCurrent3I0.Unit = Nothing
        '
        'uiSeqCurrentI2
        '
        Me.uiSeqCurrentI2.AllowUpDownArrows = True
        Me.uiSeqCurrentI2.AltSideDescription = Nothing
        Me.uiSeqCurrentI2.Description = "I2 Peak"
        Me.uiSeqCurrentI2.DeviceData = Nothing
        Me.uiSeqCurrentI2.DeviceFormat = Nothing
        Me.uiSeqCurrentI2.DeviceNumIncrement = Nothing
        Me.uiSeqCurrentI2.DeviceNumMax = Nothing
        Me.uiSeqCurrentI2.DeviceNumMin = Nothing
        Me.uiSeqCurrentI2.DeviceNumZeroAllowed = False
        Me.uiSeqCurrentI2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiSeqCurrentI2.IgnoreDeviceAndSettingsRead = False
        Me.uiSeqCurrentI2.IsValidObject = False
        Me.uiSeqCurrentI2.Location = New System.Drawing.Point(9, 21)
        Me.uiSeqCurrentI2.Name = "uiSeqCurrentI2"
        Me.uiSeqCurrentI2.SideDescription = Nothing
        Me.uiSeqCurrentI2.Size = New System.Drawing.Size(270, 36)
        Me.uiSeqCurrentI2.TabIndex = 0
        Me.uiSeqCurrentI2.TextBoxReadOnly = False
        Me.uiSeqCurrentI2.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiSeqCurrentI2.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiSeqCurrentI2.Unit = Nothing
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.Controls.Add(Me.uiCurrentGroup)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiSequenceCurrentGroup)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(353, 359)
        Me.FlowLayoutPanel1.TabIndex = 2
        '
        'DemandCurrentEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(370, 417)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "DemandCurrentEditor"
        Me.TabText = "DemandCurrentEditor"
        Me.Text = "Demand Current Editor"
        Me.Controls.SetChildIndex(Me.FlowLayoutPanel1, 0)
        Me.uiCurrentGroup.ResumeLayout(False)
        Me.uiSequenceCurrentGroup.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents uiCurrentGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiCurrentIC As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiCurrentIB As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiCurrentIG As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiCurrentIA As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiSequenceCurrentGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiSeqCurrent3I0 As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiSeqCurrentI2 As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
End Class
