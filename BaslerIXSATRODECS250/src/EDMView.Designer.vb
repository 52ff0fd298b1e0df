<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EDMView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EDMView))
        Me.uiGroupBox1 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiGroupBox4 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiPoleRatio = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiCalc = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiGroupBox3 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiOptionSD = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.uiDelaySD = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiPickupSD = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiGroupBox2 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiOptionOD = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.uiDelayOD = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiPickupOD = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiDisableOD = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiTitle = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.uiGroupBox1.SuspendLayout()
        Me.uiGroupBox4.SuspendLayout()
        Me.uiGroupBox3.SuspendLayout()
        Me.uiGroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiToolTipController
        '
        Me.uiToolTipController.Appearance.BackColor = CType(resources.GetObject("uiToolTipController.Appearance.BackColor"), System.Drawing.Color)
        Me.uiToolTipController.Appearance.BackColor2 = CType(resources.GetObject("uiToolTipController.Appearance.BackColor2"), System.Drawing.Color)
        Me.uiToolTipController.Appearance.BorderColor = CType(resources.GetObject("uiToolTipController.Appearance.BorderColor"), System.Drawing.Color)
        Me.uiToolTipController.Appearance.Font = CType(resources.GetObject("uiToolTipController.Appearance.Font"), System.Drawing.Font)
        Me.uiToolTipController.Appearance.ForeColor = CType(resources.GetObject("uiToolTipController.Appearance.ForeColor"), System.Drawing.Color)
        Me.uiToolTipController.Appearance.GradientMode = CType(resources.GetObject("uiToolTipController.Appearance.GradientMode"), System.Drawing.Drawing2D.LinearGradientMode)
        Me.uiToolTipController.Appearance.Options.UseBackColor = True
        Me.uiToolTipController.Appearance.Options.UseBorderColor = True
        Me.uiToolTipController.Appearance.Options.UseFont = True
        Me.uiToolTipController.Appearance.Options.UseForeColor = True
        Me.uiToolTipController.AppearanceTitle.Font = CType(resources.GetObject("uiToolTipController.AppearanceTitle.Font"), System.Drawing.Font)
        Me.uiToolTipController.AppearanceTitle.ForeColor = CType(resources.GetObject("uiToolTipController.AppearanceTitle.ForeColor"), System.Drawing.Color)
        Me.uiToolTipController.AppearanceTitle.Options.UseFont = True
        Me.uiToolTipController.AppearanceTitle.Options.UseForeColor = True
        '
        'uiGroupBox1
        '
        Me.uiGroupBox1.ContainerNumberofColumns = 3
        Me.uiGroupBox1.Controls.Add(Me.uiGroupBox4)
        Me.uiGroupBox1.Controls.Add(Me.uiGroupBox3)
        Me.uiGroupBox1.Controls.Add(Me.uiGroupBox2)
        Me.uiGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiGroupBox1, "uiGroupBox1")
        Me.uiGroupBox1.Name = "uiGroupBox1"
        Me.uiGroupBox1.TabStop = False
        '
        'uiGroupBox4
        '
        Me.uiGroupBox4.Controls.Add(Me.uiPoleRatio)
        Me.uiGroupBox4.Controls.Add(Me.uiCalc)
        Me.uiGroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiGroupBox4, "uiGroupBox4")
        Me.uiGroupBox4.Name = "uiGroupBox4"
        Me.uiGroupBox4.TabStop = False
        '
        'uiPoleRatio
        '
        Me.uiPoleRatio.Description = ""
        Me.uiPoleRatio.DeviceData = Nothing
        Me.uiPoleRatio.DeviceFormat = Nothing
        Me.uiPoleRatio.DeviceNumIncrement = Nothing
        Me.uiPoleRatio.DeviceNumMax = Nothing
        Me.uiPoleRatio.DeviceNumMin = Nothing
        Me.uiPoleRatio.DeviceNumZeroAllowed = False
        Me.uiPoleRatio.HideUnit = False
        Me.uiPoleRatio.IgnoreDeviceAndSettingsRead = False
        Me.uiPoleRatio.IsValidObject = False
        resources.ApplyResources(Me.uiPoleRatio, "uiPoleRatio")
        Me.uiPoleRatio.Name = "uiPoleRatio"
        Me.uiPoleRatio.SpecialAltDisplayUnit = Nothing
        Me.uiPoleRatio.SpecialDisplayUnit = Nothing
        Me.uiPoleRatio.Unit = Nothing
        Me.uiPoleRatio.UnitFormat = Nothing
        Me.uiPoleRatio.UseSpecialDisplayUnit = False
        '
        'uiCalc
        '
        resources.ApplyResources(Me.uiCalc, "uiCalc")
        Me.uiCalc.Initialized = False
        Me.uiCalc.Name = "uiCalc"
        Me.uiCalc.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiCalc.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiCalc.PromptOnClick = False
        Me.uiCalc.ShowFailureMessage = False
        Me.uiCalc.UseVisualStyleBackColor = True
        '
        'uiGroupBox3
        '
        Me.uiGroupBox3.ColumnNumber = 3
        Me.uiGroupBox3.Controls.Add(Me.uiOptionSD)
        Me.uiGroupBox3.Controls.Add(Me.uiDelaySD)
        Me.uiGroupBox3.Controls.Add(Me.uiPickupSD)
        Me.uiGroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiGroupBox3, "uiGroupBox3")
        Me.uiGroupBox3.Name = "uiGroupBox3"
        Me.uiGroupBox3.TabStop = False
        '
        'uiOptionSD
        '
        Me.uiOptionSD.AutoResize = True
        Me.uiOptionSD.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiOptionSD.ComboBoxMinWidth = 100
        Me.uiOptionSD.ComboBoxSize = New System.Drawing.Size(100, 21)
        resources.ApplyResources(Me.uiOptionSD, "uiOptionSD")
        Me.uiOptionSD.DisabledWhileUpdatingDevice = False
        Me.uiOptionSD.Name = "uiOptionSD"
        Me.uiOptionSD.OldState = 0
        Me.uiOptionSD.SelectedIndex = -1
        Me.uiOptionSD.SelectedItem = Nothing
        Me.uiOptionSD.Tag1 = Nothing
        '
        'uiDelaySD
        '
        Me.uiDelaySD.AllowDecimalPoint = True
        Me.uiDelaySD.AllowUpDownArrows = True
        Me.uiDelaySD.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiDelaySD, "uiDelaySD")
        Me.uiDelaySD.DeviceData = Nothing
        Me.uiDelaySD.DeviceFormat = Nothing
        Me.uiDelaySD.DeviceNumIncrement = Nothing
        Me.uiDelaySD.DeviceNumMax = Nothing
        Me.uiDelaySD.DeviceNumMin = Nothing
        Me.uiDelaySD.DeviceNumZeroAllowed = False
        Me.uiDelaySD.HideUnit = False
        Me.uiDelaySD.IgnoreDeviceAndSettingsRead = False
        Me.uiDelaySD.IsValidObject = False
        Me.uiDelaySD.Name = "uiDelaySD"
        Me.uiDelaySD.SpecialAltDisplayUnit = Nothing
        Me.uiDelaySD.SpecialDisplayUnit = Nothing
        Me.uiDelaySD.TextBoxReadOnly = False
        Me.uiDelaySD.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiDelaySD.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiDelaySD.Unit = Nothing
        Me.uiDelaySD.UnitFormat = Nothing
        Me.uiDelaySD.UseSpecialDisplayUnit = False
        '
        'uiPickupSD
        '
        Me.uiPickupSD.AllowDecimalPoint = True
        Me.uiPickupSD.AllowUpDownArrows = True
        Me.uiPickupSD.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiPickupSD, "uiPickupSD")
        Me.uiPickupSD.DeviceData = Nothing
        Me.uiPickupSD.DeviceFormat = Nothing
        Me.uiPickupSD.DeviceNumIncrement = Nothing
        Me.uiPickupSD.DeviceNumMax = Nothing
        Me.uiPickupSD.DeviceNumMin = Nothing
        Me.uiPickupSD.DeviceNumZeroAllowed = False
        Me.uiPickupSD.HideUnit = False
        Me.uiPickupSD.IgnoreDeviceAndSettingsRead = False
        Me.uiPickupSD.IsValidObject = False
        Me.uiPickupSD.Name = "uiPickupSD"
        Me.uiPickupSD.SpecialAltDisplayUnit = Nothing
        Me.uiPickupSD.SpecialDisplayUnit = Nothing
        Me.uiPickupSD.TextBoxReadOnly = False
        Me.uiPickupSD.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiPickupSD.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiPickupSD.Unit = Nothing
        Me.uiPickupSD.UnitFormat = Nothing
        Me.uiPickupSD.UseSpecialDisplayUnit = False
        '
        'uiGroupBox2
        '
        Me.uiGroupBox2.ColumnNumber = 2
        Me.uiGroupBox2.Controls.Add(Me.uiOptionOD)
        Me.uiGroupBox2.Controls.Add(Me.uiDelayOD)
        Me.uiGroupBox2.Controls.Add(Me.uiPickupOD)
        Me.uiGroupBox2.Controls.Add(Me.uiDisableOD)
        Me.uiGroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiGroupBox2, "uiGroupBox2")
        Me.uiGroupBox2.Name = "uiGroupBox2"
        Me.uiGroupBox2.TabStop = False
        '
        'uiOptionOD
        '
        Me.uiOptionOD.AutoResize = True
        Me.uiOptionOD.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiOptionOD.ComboBoxMinWidth = 100
        Me.uiOptionOD.ComboBoxSize = New System.Drawing.Size(100, 21)
        resources.ApplyResources(Me.uiOptionOD, "uiOptionOD")
        Me.uiOptionOD.DisabledWhileUpdatingDevice = False
        Me.uiOptionOD.Name = "uiOptionOD"
        Me.uiOptionOD.OldState = 0
        Me.uiOptionOD.SelectedIndex = -1
        Me.uiOptionOD.SelectedItem = Nothing
        Me.uiOptionOD.Tag1 = Nothing
        '
        'uiDelayOD
        '
        Me.uiDelayOD.AllowDecimalPoint = True
        Me.uiDelayOD.AllowUpDownArrows = True
        Me.uiDelayOD.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiDelayOD, "uiDelayOD")
        Me.uiDelayOD.DeviceData = Nothing
        Me.uiDelayOD.DeviceFormat = Nothing
        Me.uiDelayOD.DeviceNumIncrement = Nothing
        Me.uiDelayOD.DeviceNumMax = Nothing
        Me.uiDelayOD.DeviceNumMin = Nothing
        Me.uiDelayOD.DeviceNumZeroAllowed = False
        Me.uiDelayOD.HideUnit = False
        Me.uiDelayOD.IgnoreDeviceAndSettingsRead = False
        Me.uiDelayOD.IsValidObject = False
        Me.uiDelayOD.Name = "uiDelayOD"
        Me.uiDelayOD.SpecialAltDisplayUnit = Nothing
        Me.uiDelayOD.SpecialDisplayUnit = Nothing
        Me.uiDelayOD.TextBoxReadOnly = False
        Me.uiDelayOD.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiDelayOD.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiDelayOD.Unit = Nothing
        Me.uiDelayOD.UnitFormat = Nothing
        Me.uiDelayOD.UseSpecialDisplayUnit = False
        '
        'uiPickupOD
        '
        Me.uiPickupOD.AllowDecimalPoint = True
        Me.uiPickupOD.AllowUpDownArrows = True
        Me.uiPickupOD.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiPickupOD, "uiPickupOD")
        Me.uiPickupOD.DeviceData = Nothing
        Me.uiPickupOD.DeviceFormat = Nothing
        Me.uiPickupOD.DeviceNumIncrement = Nothing
        Me.uiPickupOD.DeviceNumMax = Nothing
        Me.uiPickupOD.DeviceNumMin = Nothing
        Me.uiPickupOD.DeviceNumZeroAllowed = False
        Me.uiPickupOD.HideUnit = False
        Me.uiPickupOD.IgnoreDeviceAndSettingsRead = False
        Me.uiPickupOD.IsValidObject = False
        Me.uiPickupOD.Name = "uiPickupOD"
        Me.uiPickupOD.SpecialAltDisplayUnit = Nothing
        Me.uiPickupOD.SpecialDisplayUnit = Nothing
        Me.uiPickupOD.TextBoxReadOnly = False
        Me.uiPickupOD.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiPickupOD.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiPickupOD.Unit = Nothing
        Me.uiPickupOD.UnitFormat = Nothing
        Me.uiPickupOD.UseSpecialDisplayUnit = False
        '
        'uiDisableOD
        '
        Me.uiDisableOD.AllowDecimalPoint = True
        Me.uiDisableOD.AllowUpDownArrows = True
        Me.uiDisableOD.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiDisableOD, "uiDisableOD")
        Me.uiDisableOD.DeviceData = Nothing
        Me.uiDisableOD.DeviceFormat = Nothing
        Me.uiDisableOD.DeviceNumIncrement = Nothing
        Me.uiDisableOD.DeviceNumMax = Nothing
        Me.uiDisableOD.DeviceNumMin = Nothing
        Me.uiDisableOD.DeviceNumZeroAllowed = False
        Me.uiDisableOD.HideUnit = False
        Me.uiDisableOD.IgnoreDeviceAndSettingsRead = False
        Me.uiDisableOD.IsValidObject = False
        Me.uiDisableOD.Name = "uiDisableOD"
        Me.uiDisableOD.SpecialAltDisplayUnit = Nothing
        Me.uiDisableOD.SpecialDisplayUnit = Nothing
        Me.uiDisableOD.TextBoxReadOnly = False
        Me.uiDisableOD.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiDisableOD.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiDisableOD.Unit = Nothing
        Me.uiDisableOD.UnitFormat = Nothing
        Me.uiDisableOD.UseSpecialDisplayUnit = False
        '
        'uiTitle
        '
        resources.ApplyResources(Me.uiTitle, "uiTitle")
        Me.uiTitle.Name = "uiTitle"
        '
        'EDMView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.uiTitle)
        Me.Controls.Add(Me.uiGroupBox1)
        Me.Name = "EDMView"
        Me.TabText = "EDMView"
        Me.uiGroupBox1.ResumeLayout(False)
        Me.uiGroupBox4.ResumeLayout(False)
        Me.uiGroupBox4.PerformLayout()
        Me.uiGroupBox3.ResumeLayout(False)
        Me.uiGroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiGroupBox1 As CustomControls.BaslerGroupBox
    Friend WithEvents uiGroupBox3 As CustomControls.BaslerGroupBox
    Friend WithEvents uiDelaySD As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPickupSD As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiGroupBox2 As CustomControls.BaslerGroupBox
    Friend WithEvents uiPickupOD As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiDisableOD As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiCalc As CustomControls.BaslerButton
    Friend WithEvents uiDelayOD As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiOptionSD As CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiOptionOD As CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiGroupBox4 As IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiPoleRatio As IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiTitle As IXSATRO.CustomControls.BaslerTitle
End Class
