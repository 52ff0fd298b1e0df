<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DemandWattEditor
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
        Me.BaslerResizingGroupBox1 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiPhaseC = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiPhaseB = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiTotal = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiPhaseA = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.BaslerResizingGroupBox2 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiNegTotal = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiNegPhaseB = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiNegPhaseC = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiNegPhaseA = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.BaslerResizingGroupBox1.SuspendLayout()
        Me.BaslerResizingGroupBox2.SuspendLayout()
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
        'BaslerResizingGroupBox1
        '
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiPhaseC)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiPhaseB)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiTotal)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiPhaseA)
        Me.BaslerResizingGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerResizingGroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BaslerResizingGroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.BaslerResizingGroupBox1.Name = "BaslerResizingGroupBox1"
        Me.BaslerResizingGroupBox1.Size = New System.Drawing.Size(347, 221)
        Me.BaslerResizingGroupBox1.TabIndex = 0
        Me.BaslerResizingGroupBox1.TabStop = False
        Me.BaslerResizingGroupBox1.Text = "Positive Real Power Demands"
        '
        'uiPhaseC
        '
        Me.uiPhaseC.AllowUpDownArrows = True
        Me.uiPhaseC.AltSideDescription = Nothing
        Me.uiPhaseC.Description = "Phase C Peak"
        Me.uiPhaseC.DeviceData = Nothing
        Me.uiPhaseC.DeviceFormat = Nothing
        Me.uiPhaseC.DeviceNumIncrement = Nothing
        Me.uiPhaseC.DeviceNumMax = Nothing
        Me.uiPhaseC.DeviceNumMin = Nothing
        Me.uiPhaseC.DeviceNumZeroAllowed = False
        Me.uiPhaseC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiPhaseC.IgnoreDeviceAndSettingsRead = False
        Me.uiPhaseC.IsValidObject = False
        Me.uiPhaseC.Location = New System.Drawing.Point(9, 119)
        Me.uiPhaseC.Name = "uiPhaseC"
        Me.uiPhaseC.SideDescription = Nothing
        Me.uiPhaseC.Size = New System.Drawing.Size(270, 36)
        Me.uiPhaseC.TabIndex = 2
        Me.uiPhaseC.TextBoxReadOnly = False
        Me.uiPhaseC.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiPhaseC.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiPhaseC.Unit = Nothing
        '
        'uiPhaseB
        '
        Me.uiPhaseB.AllowUpDownArrows = True
        Me.uiPhaseB.AltSideDescription = Nothing
        Me.uiPhaseB.Description = "Phase B Peak"
        Me.uiPhaseB.DeviceData = Nothing
        Me.uiPhaseB.DeviceFormat = Nothing
        Me.uiPhaseB.DeviceNumIncrement = Nothing
        Me.uiPhaseB.DeviceNumMax = Nothing
        Me.uiPhaseB.DeviceNumMin = Nothing
        Me.uiPhaseB.DeviceNumZeroAllowed = False
        Me.uiPhaseB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiPhaseB.IgnoreDeviceAndSettingsRead = False
        Me.uiPhaseB.IsValidObject = False
        Me.uiPhaseB.Location = New System.Drawing.Point(9, 70)
        Me.uiPhaseB.Name = "uiPhaseB"
        Me.uiPhaseB.SideDescription = Nothing
        Me.uiPhaseB.Size = New System.Drawing.Size(270, 36)
        Me.uiPhaseB.TabIndex = 1
        Me.uiPhaseB.TextBoxReadOnly = False
        Me.uiPhaseB.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiPhaseB.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiPhaseB.Unit = Nothing
        '
        'uiTotal
        '
        Me.uiTotal.AllowUpDownArrows = True
        Me.uiTotal.AltSideDescription = Nothing
        Me.uiTotal.Description = "Total Peak"
        Me.uiTotal.DeviceData = Nothing
        Me.uiTotal.DeviceFormat = Nothing
        Me.uiTotal.DeviceNumIncrement = Nothing
        Me.uiTotal.DeviceNumMax = Nothing
        Me.uiTotal.DeviceNumMin = Nothing
        Me.uiTotal.DeviceNumZeroAllowed = False
        Me.uiTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiTotal.IgnoreDeviceAndSettingsRead = False
        Me.uiTotal.IsValidObject = False
        Me.uiTotal.Location = New System.Drawing.Point(9, 168)
        Me.uiTotal.Name = "uiTotal"
        Me.uiTotal.SideDescription = Nothing
        Me.uiTotal.Size = New System.Drawing.Size(270, 36)
        Me.uiTotal.TabIndex = 3
        Me.uiTotal.TextBoxReadOnly = False
        Me.uiTotal.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiTotal.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiTotal.Unit = Nothing
        '
        'uiPhaseA
        '
        Me.uiPhaseA.AllowUpDownArrows = True
        Me.uiPhaseA.AltSideDescription = Nothing
        Me.uiPhaseA.Description = "Phase A Peak"
        Me.uiPhaseA.DeviceData = Nothing
        Me.uiPhaseA.DeviceFormat = Nothing
        Me.uiPhaseA.DeviceNumIncrement = Nothing
        Me.uiPhaseA.DeviceNumMax = Nothing
        Me.uiPhaseA.DeviceNumMin = Nothing
        Me.uiPhaseA.DeviceNumZeroAllowed = False
        Me.uiPhaseA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiPhaseA.IgnoreDeviceAndSettingsRead = False
        Me.uiPhaseA.IsValidObject = False
        Me.uiPhaseA.Location = New System.Drawing.Point(9, 21)
        Me.uiPhaseA.Name = "uiPhaseA"
        Me.uiPhaseA.SideDescription = Nothing
        Me.uiPhaseA.Size = New System.Drawing.Size(270, 36)
        Me.uiPhaseA.TabIndex = 0
        Me.uiPhaseA.TextBoxReadOnly = False
        Me.uiPhaseA.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiPhaseA.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiPhaseA.Unit = Nothing
        '
        'BaslerResizingGroupBox2
        '
        Me.BaslerResizingGroupBox2.Controls.Add(Me.uiNegTotal)
        Me.BaslerResizingGroupBox2.Controls.Add(Me.uiNegPhaseB)
        Me.BaslerResizingGroupBox2.Controls.Add(Me.uiNegPhaseC)
        Me.BaslerResizingGroupBox2.Controls.Add(Me.uiNegPhaseA)
        Me.BaslerResizingGroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerResizingGroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BaslerResizingGroupBox2.Location = New System.Drawing.Point(3, 230)
        Me.BaslerResizingGroupBox2.Name = "BaslerResizingGroupBox2"
        Me.BaslerResizingGroupBox2.Size = New System.Drawing.Size(347, 222)
        Me.BaslerResizingGroupBox2.TabIndex = 1
        Me.BaslerResizingGroupBox2.TabStop = False
        Me.BaslerResizingGroupBox2.Text = "Negative Real Power Demands"
        '
        'uiNegTotal
        '
        Me.uiNegTotal.AllowUpDownArrows = True
        Me.uiNegTotal.AltSideDescription = Nothing
        Me.uiNegTotal.Description = "Total Peak"
        Me.uiNegTotal.DeviceData = Nothing
        Me.uiNegTotal.DeviceFormat = Nothing
        Me.uiNegTotal.DeviceNumIncrement = Nothing
        Me.uiNegTotal.DeviceNumMax = Nothing
        Me.uiNegTotal.DeviceNumMin = Nothing
        Me.uiNegTotal.DeviceNumZeroAllowed = False
        Me.uiNegTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiNegTotal.IgnoreDeviceAndSettingsRead = False
        Me.uiNegTotal.IsValidObject = False
        Me.uiNegTotal.Location = New System.Drawing.Point(9, 168)
        Me.uiNegTotal.Name = "uiNegTotal"
        Me.uiNegTotal.SideDescription = Nothing
        Me.uiNegTotal.Size = New System.Drawing.Size(270, 36)
        Me.uiNegTotal.TabIndex = 3
        Me.uiNegTotal.TextBoxReadOnly = False
        Me.uiNegTotal.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiNegTotal.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiNegTotal.Unit = Nothing
        '
        'uiNegPhaseB
        '
        Me.uiNegPhaseB.AllowUpDownArrows = True
        Me.uiNegPhaseB.AltSideDescription = Nothing
        Me.uiNegPhaseB.Description = "Phase B Peak"
        Me.uiNegPhaseB.DeviceData = Nothing
        Me.uiNegPhaseB.DeviceFormat = Nothing
        Me.uiNegPhaseB.DeviceNumIncrement = Nothing
        Me.uiNegPhaseB.DeviceNumMax = Nothing
        Me.uiNegPhaseB.DeviceNumMin = Nothing
        Me.uiNegPhaseB.DeviceNumZeroAllowed = False
        Me.uiNegPhaseB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiNegPhaseB.IgnoreDeviceAndSettingsRead = False
        Me.uiNegPhaseB.IsValidObject = False
        Me.uiNegPhaseB.Location = New System.Drawing.Point(9, 70)
        Me.uiNegPhaseB.Name = "uiNegPhaseB"
        Me.uiNegPhaseB.SideDescription = Nothing
        Me.uiNegPhaseB.Size = New System.Drawing.Size(270, 36)
        Me.uiNegPhaseB.TabIndex = 1
        Me.uiNegPhaseB.TextBoxReadOnly = False
        Me.uiNegPhaseB.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiNegPhaseB.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiNegPhaseB.Unit = Nothing
        '
        'uiNegPhaseC
        '
        Me.uiNegPhaseC.AllowUpDownArrows = True
        Me.uiNegPhaseC.AltSideDescription = Nothing
        Me.uiNegPhaseC.Description = "Phase C Peak"
        Me.uiNegPhaseC.DeviceData = Nothing
        Me.uiNegPhaseC.DeviceFormat = Nothing
        Me.uiNegPhaseC.DeviceNumIncrement = Nothing
        Me.uiNegPhaseC.DeviceNumMax = Nothing
        Me.uiNegPhaseC.DeviceNumMin = Nothing
        Me.uiNegPhaseC.DeviceNumZeroAllowed = False
        Me.uiNegPhaseC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiNegPhaseC.IgnoreDeviceAndSettingsRead = False
        Me.uiNegPhaseC.IsValidObject = False
        Me.uiNegPhaseC.Location = New System.Drawing.Point(9, 119)
        Me.uiNegPhaseC.Name = "uiNegPhaseC"
        Me.uiNegPhaseC.SideDescription = Nothing
        Me.uiNegPhaseC.Size = New System.Drawing.Size(270, 36)
        Me.uiNegPhaseC.TabIndex = 2
        Me.uiNegPhaseC.TextBoxReadOnly = False
        Me.uiNegPhaseC.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiNegPhaseC.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiNegPhaseC.Unit = Nothing
        '
        'uiNegPhaseA
        '
        Me.uiNegPhaseA.AllowUpDownArrows = True
        Me.uiNegPhaseA.AltSideDescription = Nothing
        Me.uiNegPhaseA.Description = "Phase A Peak"
        Me.uiNegPhaseA.DeviceData = Nothing
        Me.uiNegPhaseA.DeviceFormat = Nothing
        Me.uiNegPhaseA.DeviceNumIncrement = Nothing
        Me.uiNegPhaseA.DeviceNumMax = Nothing
        Me.uiNegPhaseA.DeviceNumMin = Nothing
        Me.uiNegPhaseA.DeviceNumZeroAllowed = False
        Me.uiNegPhaseA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiNegPhaseA.IgnoreDeviceAndSettingsRead = False
        Me.uiNegPhaseA.IsValidObject = False
        Me.uiNegPhaseA.Location = New System.Drawing.Point(9, 21)
        Me.uiNegPhaseA.Name = "uiNegPhaseA"
        Me.uiNegPhaseA.SideDescription = Nothing
        Me.uiNegPhaseA.Size = New System.Drawing.Size(270, 36)
        Me.uiNegPhaseA.TabIndex = 0
        Me.uiNegPhaseA.TextBoxReadOnly = False
        Me.uiNegPhaseA.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiNegPhaseA.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiNegPhaseA.Unit = Nothing
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.Controls.Add(Me.BaslerResizingGroupBox1)
        Me.FlowLayoutPanel1.Controls.Add(Me.BaslerResizingGroupBox2)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(353, 455)
        Me.FlowLayoutPanel1.TabIndex = 2
        '
        'DemandWattEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(390, 535)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "DemandWattEditor"
        Me.TabText = "DemandCurrentEditor"
        Me.Text = "Demand Real Power Editor"
        Me.Controls.SetChildIndex(Me.FlowLayoutPanel1, 0)
        Me.BaslerResizingGroupBox1.ResumeLayout(False)
        Me.BaslerResizingGroupBox2.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BaslerResizingGroupBox1 As IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiPhaseC As IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPhaseB As IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiTotal As IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPhaseA As IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents BaslerResizingGroupBox2 As IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiNegTotal As IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiNegPhaseB As IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiNegPhaseC As IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiNegPhaseA As IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
End Class
