<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SenderFailSettingsView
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

    Friend WithEvents uiVoltSenseFailAlmActDly As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiFuelLvlSndrFailAlmActDly As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiOilPresSndrFailAlmActDly As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiSpeedSndrFailAlmActDly As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiVoltSenseAlmConfig As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiFuelLvlAlmConfig As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiOilPresAlmConfig As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiCoolTempAlmConfig As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiCoolTempSndrFailAlmActDly As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiVSensingGroupBox As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiFuelLevelGroupBox As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiOilPresGroupBox As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiCoolantGroupBox As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiSpeedGroupBox As Basler.IXSATRO.CustomControls.BaslerGroupBox

    'This code is required by the Form Designer. It can be modified using the Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SenderFailSettingsView))
        Me.uiTitle = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.uiVSensingGroupBox = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiVoltSenseFailAlmActDly = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiVoltSenseAlmConfig = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.uiFuelLevelGroupBox = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiFuelLvlSndrFailAlmActDly = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiFuelLvlAlmConfig = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.uiOilPresGroupBox = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiOilPresSndrFailAlmActDly = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiOilPresAlmConfig = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.uiCoolantGroupBox = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiCoolTempAlmConfig = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.uiCoolTempSndrFailAlmActDly = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiSpeedGroupBox = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiSpeedSndrFailAlmActDly = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.BaseFlowLayoutPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiVSensingGroupBox.SuspendLayout()
        Me.uiFuelLevelGroupBox.SuspendLayout()
        Me.uiOilPresGroupBox.SuspendLayout()
        Me.uiCoolantGroupBox.SuspendLayout()
        Me.uiSpeedGroupBox.SuspendLayout()
        Me.BaseFlowLayoutPanel.SuspendLayout()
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
        'uiTitle
        '
        resources.ApplyResources(Me.uiTitle, "uiTitle")
        Me.uiTitle.Name = "uiTitle"
        '
        'uiVSensingGroupBox
        '
        Me.uiVSensingGroupBox.ContainerMinimumColumnWidth = 160
        Me.uiVSensingGroupBox.ContainerNumberofColumns = 2
        Me.uiVSensingGroupBox.Controls.Add(Me.uiVoltSenseFailAlmActDly)
        Me.uiVSensingGroupBox.Controls.Add(Me.uiVoltSenseAlmConfig)
        Me.uiVSensingGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiVSensingGroupBox, "uiVSensingGroupBox")
        Me.uiVSensingGroupBox.Name = "uiVSensingGroupBox"
        Me.uiVSensingGroupBox.TabStop = False
        '
        'uiVoltSenseFailAlmActDly
        '
        Me.uiVoltSenseFailAlmActDly.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiVoltSenseFailAlmActDly, "uiVoltSenseFailAlmActDly")
        Me.uiVoltSenseFailAlmActDly.ColumnNumber = 2
        Me.uiVoltSenseFailAlmActDly.DeviceData = Nothing
        Me.uiVoltSenseFailAlmActDly.DeviceFormat = Nothing
        Me.uiVoltSenseFailAlmActDly.DeviceNumIncrement = Nothing
        Me.uiVoltSenseFailAlmActDly.DeviceNumMax = Nothing
        Me.uiVoltSenseFailAlmActDly.DeviceNumMin = Nothing
        Me.uiVoltSenseFailAlmActDly.DeviceNumZeroAllowed = False
        Me.uiVoltSenseFailAlmActDly.IgnoreDeviceAndSettingsRead = False
        Me.uiVoltSenseFailAlmActDly.IsValidObject = False
        Me.uiVoltSenseFailAlmActDly.Name = "uiVoltSenseFailAlmActDly"
        Me.uiVoltSenseFailAlmActDly.TextBoxReadOnly = False
        Me.uiVoltSenseFailAlmActDly.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiVoltSenseFailAlmActDly.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiVoltSenseFailAlmActDly.Unit = Nothing
        '
        'uiVoltSenseAlmConfig
        '
        Me.uiVoltSenseAlmConfig.AutoResize = True
        Me.uiVoltSenseAlmConfig.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiVoltSenseAlmConfig.ComboBoxMinWidth = 100
        Me.uiVoltSenseAlmConfig.ComboBoxSize = New System.Drawing.Size(100, 21)
        resources.ApplyResources(Me.uiVoltSenseAlmConfig, "uiVoltSenseAlmConfig")
        Me.uiVoltSenseAlmConfig.Name = "uiVoltSenseAlmConfig"
        Me.uiVoltSenseAlmConfig.OldState = 0
        Me.uiVoltSenseAlmConfig.SelectedIndex = -1
        Me.uiVoltSenseAlmConfig.SelectedItem = Nothing
        Me.uiVoltSenseAlmConfig.Tag1 = Nothing
        '
        'uiFuelLevelGroupBox
        '
        Me.uiFuelLevelGroupBox.ContainerMinimumColumnWidth = 160
        Me.uiFuelLevelGroupBox.ContainerNumberofColumns = 2
        Me.uiFuelLevelGroupBox.Controls.Add(Me.uiFuelLvlSndrFailAlmActDly)
        Me.uiFuelLevelGroupBox.Controls.Add(Me.uiFuelLvlAlmConfig)
        Me.uiFuelLevelGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiFuelLevelGroupBox, "uiFuelLevelGroupBox")
        Me.uiFuelLevelGroupBox.Name = "uiFuelLevelGroupBox"
        Me.uiFuelLevelGroupBox.TabStop = False
        '
        'uiFuelLvlSndrFailAlmActDly
        '
        Me.uiFuelLvlSndrFailAlmActDly.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiFuelLvlSndrFailAlmActDly, "uiFuelLvlSndrFailAlmActDly")
        Me.uiFuelLvlSndrFailAlmActDly.ColumnNumber = 2
        Me.uiFuelLvlSndrFailAlmActDly.DeviceData = Nothing
        Me.uiFuelLvlSndrFailAlmActDly.DeviceFormat = Nothing
        Me.uiFuelLvlSndrFailAlmActDly.DeviceNumIncrement = Nothing
        Me.uiFuelLvlSndrFailAlmActDly.DeviceNumMax = Nothing
        Me.uiFuelLvlSndrFailAlmActDly.DeviceNumMin = Nothing
        Me.uiFuelLvlSndrFailAlmActDly.DeviceNumZeroAllowed = False
        Me.uiFuelLvlSndrFailAlmActDly.IgnoreDeviceAndSettingsRead = False
        Me.uiFuelLvlSndrFailAlmActDly.IsValidObject = False
        Me.uiFuelLvlSndrFailAlmActDly.Name = "uiFuelLvlSndrFailAlmActDly"
        Me.uiFuelLvlSndrFailAlmActDly.TextBoxReadOnly = False
        Me.uiFuelLvlSndrFailAlmActDly.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiFuelLvlSndrFailAlmActDly.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiFuelLvlSndrFailAlmActDly.Unit = Nothing
        '
        'uiFuelLvlAlmConfig
        '
        Me.uiFuelLvlAlmConfig.AutoResize = True
        Me.uiFuelLvlAlmConfig.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiFuelLvlAlmConfig.ComboBoxMinWidth = 100
        Me.uiFuelLvlAlmConfig.ComboBoxSize = New System.Drawing.Size(100, 21)
        resources.ApplyResources(Me.uiFuelLvlAlmConfig, "uiFuelLvlAlmConfig")
        Me.uiFuelLvlAlmConfig.Name = "uiFuelLvlAlmConfig"
        Me.uiFuelLvlAlmConfig.OldState = 0
        Me.uiFuelLvlAlmConfig.SelectedIndex = -1
        Me.uiFuelLvlAlmConfig.SelectedItem = Nothing
        Me.uiFuelLvlAlmConfig.Tag1 = Nothing
        '
        'uiOilPresGroupBox
        '
        Me.uiOilPresGroupBox.ContainerMinimumColumnWidth = 160
        Me.uiOilPresGroupBox.ContainerNumberofColumns = 2
        Me.uiOilPresGroupBox.Controls.Add(Me.uiOilPresSndrFailAlmActDly)
        Me.uiOilPresGroupBox.Controls.Add(Me.uiOilPresAlmConfig)
        Me.uiOilPresGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiOilPresGroupBox, "uiOilPresGroupBox")
        Me.uiOilPresGroupBox.Name = "uiOilPresGroupBox"
        Me.uiOilPresGroupBox.TabStop = False
        '
        'uiOilPresSndrFailAlmActDly
        '
        Me.uiOilPresSndrFailAlmActDly.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiOilPresSndrFailAlmActDly, "uiOilPresSndrFailAlmActDly")
        Me.uiOilPresSndrFailAlmActDly.ColumnNumber = 2
        Me.uiOilPresSndrFailAlmActDly.DeviceData = Nothing
        Me.uiOilPresSndrFailAlmActDly.DeviceFormat = Nothing
        Me.uiOilPresSndrFailAlmActDly.DeviceNumIncrement = Nothing
        Me.uiOilPresSndrFailAlmActDly.DeviceNumMax = Nothing
        Me.uiOilPresSndrFailAlmActDly.DeviceNumMin = Nothing
        Me.uiOilPresSndrFailAlmActDly.DeviceNumZeroAllowed = False
        Me.uiOilPresSndrFailAlmActDly.IgnoreDeviceAndSettingsRead = False
        Me.uiOilPresSndrFailAlmActDly.IsValidObject = False
        Me.uiOilPresSndrFailAlmActDly.Name = "uiOilPresSndrFailAlmActDly"
        Me.uiOilPresSndrFailAlmActDly.TextBoxReadOnly = False
        Me.uiOilPresSndrFailAlmActDly.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiOilPresSndrFailAlmActDly.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiOilPresSndrFailAlmActDly.Unit = Nothing
        '
        'uiOilPresAlmConfig
        '
        Me.uiOilPresAlmConfig.AutoResize = True
        Me.uiOilPresAlmConfig.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiOilPresAlmConfig.ComboBoxMinWidth = 100
        Me.uiOilPresAlmConfig.ComboBoxSize = New System.Drawing.Size(100, 21)
        resources.ApplyResources(Me.uiOilPresAlmConfig, "uiOilPresAlmConfig")
        Me.uiOilPresAlmConfig.Name = "uiOilPresAlmConfig"
        Me.uiOilPresAlmConfig.OldState = 0
        Me.uiOilPresAlmConfig.SelectedIndex = -1
        Me.uiOilPresAlmConfig.SelectedItem = Nothing
        Me.uiOilPresAlmConfig.Tag1 = Nothing
        '
        'uiCoolantGroupBox
        '
        Me.uiCoolantGroupBox.ContainerMinimumColumnWidth = 160
        Me.uiCoolantGroupBox.ContainerNumberofColumns = 2
        Me.uiCoolantGroupBox.Controls.Add(Me.uiCoolTempAlmConfig)
        Me.uiCoolantGroupBox.Controls.Add(Me.uiCoolTempSndrFailAlmActDly)
        Me.uiCoolantGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiCoolantGroupBox, "uiCoolantGroupBox")
        Me.uiCoolantGroupBox.Name = "uiCoolantGroupBox"
        Me.uiCoolantGroupBox.TabStop = False
        '
        'uiCoolTempAlmConfig
        '
        Me.uiCoolTempAlmConfig.AutoResize = True
        Me.uiCoolTempAlmConfig.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiCoolTempAlmConfig.ComboBoxMinWidth = 100
        Me.uiCoolTempAlmConfig.ComboBoxSize = New System.Drawing.Size(100, 21)
        resources.ApplyResources(Me.uiCoolTempAlmConfig, "uiCoolTempAlmConfig")
        Me.uiCoolTempAlmConfig.Name = "uiCoolTempAlmConfig"
        Me.uiCoolTempAlmConfig.OldState = 0
        Me.uiCoolTempAlmConfig.SelectedIndex = -1
        Me.uiCoolTempAlmConfig.SelectedItem = Nothing
        Me.uiCoolTempAlmConfig.Tag1 = Nothing
        '
        'uiCoolTempSndrFailAlmActDly
        '
        Me.uiCoolTempSndrFailAlmActDly.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiCoolTempSndrFailAlmActDly, "uiCoolTempSndrFailAlmActDly")
        Me.uiCoolTempSndrFailAlmActDly.ColumnNumber = 2
        Me.uiCoolTempSndrFailAlmActDly.DeviceData = Nothing
        Me.uiCoolTempSndrFailAlmActDly.DeviceFormat = Nothing
        Me.uiCoolTempSndrFailAlmActDly.DeviceNumIncrement = Nothing
        Me.uiCoolTempSndrFailAlmActDly.DeviceNumMax = Nothing
        Me.uiCoolTempSndrFailAlmActDly.DeviceNumMin = Nothing
        Me.uiCoolTempSndrFailAlmActDly.DeviceNumZeroAllowed = False
        Me.uiCoolTempSndrFailAlmActDly.IgnoreDeviceAndSettingsRead = False
        Me.uiCoolTempSndrFailAlmActDly.IsValidObject = False
        Me.uiCoolTempSndrFailAlmActDly.Name = "uiCoolTempSndrFailAlmActDly"
        Me.uiCoolTempSndrFailAlmActDly.TextBoxReadOnly = False
        Me.uiCoolTempSndrFailAlmActDly.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiCoolTempSndrFailAlmActDly.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiCoolTempSndrFailAlmActDly.Unit = Nothing
        '
        'uiSpeedGroupBox
        '
        Me.uiSpeedGroupBox.ContainerMinimumColumnWidth = 160
        Me.uiSpeedGroupBox.ContainerNumberofColumns = 2
        Me.uiSpeedGroupBox.Controls.Add(Me.uiSpeedSndrFailAlmActDly)
        Me.uiSpeedGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiSpeedGroupBox, "uiSpeedGroupBox")
        Me.uiSpeedGroupBox.Name = "uiSpeedGroupBox"
        Me.uiSpeedGroupBox.TabStop = False
        '
        'uiSpeedSndrFailAlmActDly
        '
        Me.uiSpeedSndrFailAlmActDly.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiSpeedSndrFailAlmActDly, "uiSpeedSndrFailAlmActDly")
        Me.uiSpeedSndrFailAlmActDly.ColumnNumber = 2
        Me.uiSpeedSndrFailAlmActDly.DeviceData = Nothing
        Me.uiSpeedSndrFailAlmActDly.DeviceFormat = Nothing
        Me.uiSpeedSndrFailAlmActDly.DeviceNumIncrement = Nothing
        Me.uiSpeedSndrFailAlmActDly.DeviceNumMax = Nothing
        Me.uiSpeedSndrFailAlmActDly.DeviceNumMin = Nothing
        Me.uiSpeedSndrFailAlmActDly.DeviceNumZeroAllowed = False
        Me.uiSpeedSndrFailAlmActDly.IgnoreDeviceAndSettingsRead = False
        Me.uiSpeedSndrFailAlmActDly.IsValidObject = False
        Me.uiSpeedSndrFailAlmActDly.Name = "uiSpeedSndrFailAlmActDly"
        Me.uiSpeedSndrFailAlmActDly.TextBoxReadOnly = False
        Me.uiSpeedSndrFailAlmActDly.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiSpeedSndrFailAlmActDly.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiSpeedSndrFailAlmActDly.Unit = Nothing
        '
        'BaseFlowLayoutPanel
        '
        resources.ApplyResources(Me.BaseFlowLayoutPanel, "BaseFlowLayoutPanel")
        Me.BaseFlowLayoutPanel.Controls.Add(Me.uiTitle)
        Me.BaseFlowLayoutPanel.Controls.Add(Me.uiCoolantGroupBox)
        Me.BaseFlowLayoutPanel.Controls.Add(Me.uiOilPresGroupBox)
        Me.BaseFlowLayoutPanel.Controls.Add(Me.uiFuelLevelGroupBox)
        Me.BaseFlowLayoutPanel.Controls.Add(Me.uiVSensingGroupBox)
        Me.BaseFlowLayoutPanel.Controls.Add(Me.uiSpeedGroupBox)
        Me.BaseFlowLayoutPanel.Name = "BaseFlowLayoutPanel"
        '
        'SenderFailSettingsView
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.BaseFlowLayoutPanel)
        Me.Name = "SenderFailSettingsView"
        Me.TabText = "<SenderFailSettingsView>"
        Me.uiVSensingGroupBox.ResumeLayout(False)
        Me.uiFuelLevelGroupBox.ResumeLayout(False)
        Me.uiOilPresGroupBox.ResumeLayout(False)
        Me.uiCoolantGroupBox.ResumeLayout(False)
        Me.uiSpeedGroupBox.ResumeLayout(False)
        Me.BaseFlowLayoutPanel.ResumeLayout(False)
        Me.BaseFlowLayoutPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents uiTitle As Basler.IXSATRO.CustomControls.BaslerTitle
    Friend WithEvents BaseFlowLayoutPanel As System.Windows.Forms.FlowLayoutPanel
End Class
