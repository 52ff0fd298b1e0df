<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CTVTView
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
        Me.uiMainResizingPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiCTRatios = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiGroundCT1Ratio = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiPhaseCT1Ratio = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiAuxVTGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiAuxVTConnection = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.uiAuxVTRatio = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiPhaseVTGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.ui27RMode = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.uiPhaseVTRatio = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiPhaseVTConnection = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.ui27_59Mode = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.uiMainResizingPanel.SuspendLayout()
        Me.uiCTRatios.SuspendLayout()
        Me.uiAuxVTGroup.SuspendLayout()
        Me.uiPhaseVTGroup.SuspendLayout()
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
        Me.uiTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiTitle.Location = New System.Drawing.Point(9, 6)
        Me.uiTitle.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.uiTitle.Name = "uiTitle"
        Me.uiTitle.Size = New System.Drawing.Size(185, 20)
        Me.uiTitle.TabIndex = 0
        Me.uiTitle.Text = "Sensing Transformers"
        '
        'uiMainResizingPanel
        '
        Me.uiMainResizingPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.NotUsed
        Me.uiMainResizingPanel.ContainerNumberofColumns = 4
        Me.uiMainResizingPanel.Controls.Add(Me.uiCTRatios)
        Me.uiMainResizingPanel.Controls.Add(Me.uiAuxVTGroup)
        Me.uiMainResizingPanel.Controls.Add(Me.uiPhaseVTGroup)
        Me.uiMainResizingPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiMainResizingPanel.Location = New System.Drawing.Point(9, 31)
        Me.uiMainResizingPanel.Margin = New System.Windows.Forms.Padding(2)
        Me.uiMainResizingPanel.Name = "uiMainResizingPanel"
        Me.uiMainResizingPanel.Size = New System.Drawing.Size(547, 380)
        Me.uiMainResizingPanel.TabIndex = 1
        '
        'uiCTRatios
        '
        Me.uiCTRatios.Controls.Add(Me.uiGroundCT1Ratio)
        Me.uiCTRatios.Controls.Add(Me.uiPhaseCT1Ratio)
        Me.uiCTRatios.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiCTRatios.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiCTRatios.Location = New System.Drawing.Point(15, 0)
        Me.uiCTRatios.Margin = New System.Windows.Forms.Padding(2)
        Me.uiCTRatios.Name = "uiCTRatios"
        Me.uiCTRatios.Padding = New System.Windows.Forms.Padding(2)
        Me.uiCTRatios.Size = New System.Drawing.Size(106, 173)
        Me.uiCTRatios.TabIndex = 7
        Me.uiCTRatios.TabStop = False
        Me.uiCTRatios.Text = "CT Ratios"
        '
        'uiGroundCT1Ratio
        '
        Me.uiGroundCT1Ratio.AllowUpDownArrows = True
        Me.uiGroundCT1Ratio.AltSideDescription = Nothing
        Me.uiGroundCT1Ratio.Description = "<Ground CT Ratio>"
        Me.uiGroundCT1Ratio.DeviceData = Nothing
        Me.uiGroundCT1Ratio.DeviceFormat = Nothing
        Me.uiGroundCT1Ratio.DeviceNumIncrement = Nothing
        Me.uiGroundCT1Ratio.DeviceNumMax = Nothing
        Me.uiGroundCT1Ratio.DeviceNumMin = Nothing
        Me.uiGroundCT1Ratio.DeviceNumZeroAllowed = False
        Me.uiGroundCT1Ratio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiGroundCT1Ratio.IgnoreDeviceAndSettingsRead = False
        Me.uiGroundCT1Ratio.IsValidObject = False
        Me.uiGroundCT1Ratio.Location = New System.Drawing.Point(4, 67)
        Me.uiGroundCT1Ratio.Margin = New System.Windows.Forms.Padding(2)
        Me.uiGroundCT1Ratio.Name = "uiGroundCT1Ratio"
        Me.uiGroundCT1Ratio.SideDescription = ""
        Me.uiGroundCT1Ratio.Size = New System.Drawing.Size(119, 36)
        Me.uiGroundCT1Ratio.TabIndex = 3
        Me.uiGroundCT1Ratio.TextBoxReadOnly = False
        Me.uiGroundCT1Ratio.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiGroundCT1Ratio.TextBoxSize = New System.Drawing.Size(76, 20)
        Me.uiGroundCT1Ratio.Unit = Nothing
        '
        'uiPhaseCT1Ratio
        '
        Me.uiPhaseCT1Ratio.AllowUpDownArrows = True
        Me.uiPhaseCT1Ratio.AltSideDescription = Nothing
        Me.uiPhaseCT1Ratio.Description = "<Phase CT Ratio>"
        Me.uiPhaseCT1Ratio.DeviceData = Nothing
        Me.uiPhaseCT1Ratio.DeviceFormat = Nothing
        Me.uiPhaseCT1Ratio.DeviceNumIncrement = Nothing
        Me.uiPhaseCT1Ratio.DeviceNumMax = Nothing
        Me.uiPhaseCT1Ratio.DeviceNumMin = Nothing
        Me.uiPhaseCT1Ratio.DeviceNumZeroAllowed = False
        Me.uiPhaseCT1Ratio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiPhaseCT1Ratio.IgnoreDeviceAndSettingsRead = False
        Me.uiPhaseCT1Ratio.IsValidObject = False
        Me.uiPhaseCT1Ratio.Location = New System.Drawing.Point(4, 26)
        Me.uiPhaseCT1Ratio.Margin = New System.Windows.Forms.Padding(2)
        Me.uiPhaseCT1Ratio.Name = "uiPhaseCT1Ratio"
        Me.uiPhaseCT1Ratio.SideDescription = ""
        Me.uiPhaseCT1Ratio.Size = New System.Drawing.Size(114, 36)
        Me.uiPhaseCT1Ratio.TabIndex = 2
        Me.uiPhaseCT1Ratio.TextBoxReadOnly = False
        Me.uiPhaseCT1Ratio.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiPhaseCT1Ratio.TextBoxSize = New System.Drawing.Size(76, 20)
        Me.uiPhaseCT1Ratio.Unit = Nothing
        '
        'uiAuxVTGroup
        '
        Me.uiAuxVTGroup.ColumnNumber = 3
        Me.uiAuxVTGroup.Controls.Add(Me.uiAuxVTConnection)
        Me.uiAuxVTGroup.Controls.Add(Me.uiAuxVTRatio)
        Me.uiAuxVTGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiAuxVTGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiAuxVTGroup.Location = New System.Drawing.Point(344, 0)
        Me.uiAuxVTGroup.Margin = New System.Windows.Forms.Padding(2)
        Me.uiAuxVTGroup.Name = "uiAuxVTGroup"
        Me.uiAuxVTGroup.Padding = New System.Windows.Forms.Padding(2)
        Me.uiAuxVTGroup.Size = New System.Drawing.Size(148, 173)
        Me.uiAuxVTGroup.TabIndex = 5
        Me.uiAuxVTGroup.TabStop = False
        Me.uiAuxVTGroup.Text = "Auxiliary VT Setup"
        '
        'uiAuxVTConnection
        '
        Me.uiAuxVTConnection.AutoResize = True
        Me.uiAuxVTConnection.AutoSize = True
        Me.uiAuxVTConnection.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiAuxVTConnection.ComboBoxMinWidth = 100
        Me.uiAuxVTConnection.ComboBoxSize = New System.Drawing.Size(91, 21)
        Me.uiAuxVTConnection.Description = "<Aux VT Connection>"
        Me.uiAuxVTConnection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiAuxVTConnection.Location = New System.Drawing.Point(13, 69)
        Me.uiAuxVTConnection.Margin = New System.Windows.Forms.Padding(2)
        Me.uiAuxVTConnection.Name = "uiAuxVTConnection"
        Me.uiAuxVTConnection.OldState = 0
        Me.uiAuxVTConnection.SelectedIndex = -1
        Me.uiAuxVTConnection.SelectedItem = Nothing
        Me.uiAuxVTConnection.Size = New System.Drawing.Size(114, 37)
        Me.uiAuxVTConnection.TabIndex = 1
        Me.uiAuxVTConnection.Tag1 = Nothing
        '
        'uiAuxVTRatio
        '
        Me.uiAuxVTRatio.AllowUpDownArrows = True
        Me.uiAuxVTRatio.AltSideDescription = Nothing
        Me.uiAuxVTRatio.Description = "<Aux VT Ratio>"
        Me.uiAuxVTRatio.DeviceData = Nothing
        Me.uiAuxVTRatio.DeviceFormat = Nothing
        Me.uiAuxVTRatio.DeviceNumIncrement = Nothing
        Me.uiAuxVTRatio.DeviceNumMax = Nothing
        Me.uiAuxVTRatio.DeviceNumMin = Nothing
        Me.uiAuxVTRatio.DeviceNumZeroAllowed = False
        Me.uiAuxVTRatio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiAuxVTRatio.IgnoreDeviceAndSettingsRead = False
        Me.uiAuxVTRatio.IsValidObject = False
        Me.uiAuxVTRatio.Location = New System.Drawing.Point(12, 26)
        Me.uiAuxVTRatio.Margin = New System.Windows.Forms.Padding(2)
        Me.uiAuxVTRatio.Name = "uiAuxVTRatio"
        Me.uiAuxVTRatio.SideDescription = ""
        Me.uiAuxVTRatio.Size = New System.Drawing.Size(102, 36)
        Me.uiAuxVTRatio.TabIndex = 0
        Me.uiAuxVTRatio.TextBoxReadOnly = False
        Me.uiAuxVTRatio.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiAuxVTRatio.TextBoxSize = New System.Drawing.Size(76, 20)
        Me.uiAuxVTRatio.Unit = Nothing
        '
        'uiPhaseVTGroup
        '
        Me.uiPhaseVTGroup.ColumnNumber = 2
        Me.uiPhaseVTGroup.ContainerNumberofColumns = 2
        Me.uiPhaseVTGroup.Controls.Add(Me.ui27RMode)
        Me.uiPhaseVTGroup.Controls.Add(Me.uiPhaseVTRatio)
        Me.uiPhaseVTGroup.Controls.Add(Me.uiPhaseVTConnection)
        Me.uiPhaseVTGroup.Controls.Add(Me.ui27_59Mode)
        Me.uiPhaseVTGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiPhaseVTGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiPhaseVTGroup.Location = New System.Drawing.Point(126, 0)
        Me.uiPhaseVTGroup.Margin = New System.Windows.Forms.Padding(2)
        Me.uiPhaseVTGroup.Name = "uiPhaseVTGroup"
        Me.uiPhaseVTGroup.Padding = New System.Windows.Forms.Padding(2)
        Me.uiPhaseVTGroup.Size = New System.Drawing.Size(213, 173)
        Me.uiPhaseVTGroup.TabIndex = 4
        Me.uiPhaseVTGroup.TabStop = False
        Me.uiPhaseVTGroup.Text = "Phase VT Setup"
        '
        'ui27RMode
        '
        Me.ui27RMode.AutoResize = True
        Me.ui27RMode.AutoSize = True
        Me.ui27RMode.ColumnNumber = 2
        Me.ui27RMode.ComboBackColor = System.Drawing.SystemColors.Window
        Me.ui27RMode.ComboBoxMinWidth = 100
        Me.ui27RMode.ComboBoxSize = New System.Drawing.Size(91, 21)
        Me.ui27RMode.Description = "<27R Mode>"
        Me.ui27RMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui27RMode.Location = New System.Drawing.Point(101, 111)
        Me.ui27RMode.Margin = New System.Windows.Forms.Padding(2)
        Me.ui27RMode.Name = "ui27RMode"
        Me.ui27RMode.OldState = 0
        Me.ui27RMode.SelectedIndex = -1
        Me.ui27RMode.SelectedItem = Nothing
        Me.ui27RMode.Size = New System.Drawing.Size(98, 37)
        Me.ui27RMode.TabIndex = 3
        Me.ui27RMode.Tag1 = Nothing
        '
        'uiPhaseVTRatio
        '
        Me.uiPhaseVTRatio.AllowUpDownArrows = True
        Me.uiPhaseVTRatio.AltSideDescription = Nothing
        Me.uiPhaseVTRatio.Description = "<Phase VT Ratio>"
        Me.uiPhaseVTRatio.DeviceData = Nothing
        Me.uiPhaseVTRatio.DeviceFormat = Nothing
        Me.uiPhaseVTRatio.DeviceNumIncrement = Nothing
        Me.uiPhaseVTRatio.DeviceNumMax = Nothing
        Me.uiPhaseVTRatio.DeviceNumMin = Nothing
        Me.uiPhaseVTRatio.DeviceNumZeroAllowed = False
        Me.uiPhaseVTRatio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiPhaseVTRatio.IgnoreDeviceAndSettingsRead = False
        Me.uiPhaseVTRatio.IsValidObject = False
        Me.uiPhaseVTRatio.Location = New System.Drawing.Point(6, 26)
        Me.uiPhaseVTRatio.Margin = New System.Windows.Forms.Padding(2)
        Me.uiPhaseVTRatio.Name = "uiPhaseVTRatio"
        Me.uiPhaseVTRatio.SideDescription = ""
        Me.uiPhaseVTRatio.Size = New System.Drawing.Size(114, 36)
        Me.uiPhaseVTRatio.TabIndex = 0
        Me.uiPhaseVTRatio.TextBoxReadOnly = False
        Me.uiPhaseVTRatio.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiPhaseVTRatio.TextBoxSize = New System.Drawing.Size(76, 20)
        Me.uiPhaseVTRatio.Unit = Nothing
        '
        'uiPhaseVTConnection
        '
        Me.uiPhaseVTConnection.AutoResize = True
        Me.uiPhaseVTConnection.AutoSize = True
        Me.uiPhaseVTConnection.ColumnNumber = 2
        Me.uiPhaseVTConnection.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiPhaseVTConnection.ComboBoxMinWidth = 100
        Me.uiPhaseVTConnection.ComboBoxSize = New System.Drawing.Size(91, 21)
        Me.uiPhaseVTConnection.Description = "<Phase VT Connection>"
        Me.uiPhaseVTConnection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiPhaseVTConnection.Location = New System.Drawing.Point(99, 26)
        Me.uiPhaseVTConnection.Margin = New System.Windows.Forms.Padding(2)
        Me.uiPhaseVTConnection.Name = "uiPhaseVTConnection"
        Me.uiPhaseVTConnection.OldState = 0
        Me.uiPhaseVTConnection.SelectedIndex = -1
        Me.uiPhaseVTConnection.SelectedItem = Nothing
        Me.uiPhaseVTConnection.Size = New System.Drawing.Size(126, 37)
        Me.uiPhaseVTConnection.TabIndex = 1
        Me.uiPhaseVTConnection.Tag1 = Nothing
        '
        'ui27_59Mode
        '
        Me.ui27_59Mode.AutoResize = True
        Me.ui27_59Mode.AutoSize = True
        Me.ui27_59Mode.ColumnNumber = 2
        Me.ui27_59Mode.ComboBackColor = System.Drawing.SystemColors.Window
        Me.ui27_59Mode.ComboBoxMinWidth = 100
        Me.ui27_59Mode.ComboBoxSize = New System.Drawing.Size(91, 21)
        Me.ui27_59Mode.Description = "<27/59 Mode>"
        Me.ui27_59Mode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui27_59Mode.Location = New System.Drawing.Point(102, 68)
        Me.ui27_59Mode.Margin = New System.Windows.Forms.Padding(2)
        Me.ui27_59Mode.Name = "ui27_59Mode"
        Me.ui27_59Mode.OldState = 0
        Me.ui27_59Mode.SelectedIndex = -1
        Me.ui27_59Mode.SelectedItem = Nothing
        Me.ui27_59Mode.Size = New System.Drawing.Size(98, 37)
        Me.ui27_59Mode.TabIndex = 2
        Me.ui27_59Mode.Tag1 = Nothing
        '
        'CTVTView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(619, 448)
        Me.Controls.Add(Me.uiMainResizingPanel)
        Me.Controls.Add(Me.uiTitle)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "CTVTView"
        Me.TabText = "<CTVTView>"
        Me.Text = "<CTVTView>"
        Me.uiMainResizingPanel.ResumeLayout(False)
        Me.uiCTRatios.ResumeLayout(False)
        Me.uiAuxVTGroup.ResumeLayout(False)
        Me.uiAuxVTGroup.PerformLayout()
        Me.uiPhaseVTGroup.ResumeLayout(False)
        Me.uiPhaseVTGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiTitle As CustomControls.BaslerTitle
    Friend WithEvents uiMainResizingPanel As CustomControls.BaslerPanel
    Friend WithEvents ui27RMode As CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiAuxVTRatio As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPhaseVTRatio As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiAuxVTConnection As CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents ui27_59Mode As CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiPhaseVTConnection As CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiAuxVTGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiPhaseVTGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiGroundCT1Ratio As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPhaseCT1Ratio As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiCTRatios As CustomControls.BaslerGroupBox
End Class
