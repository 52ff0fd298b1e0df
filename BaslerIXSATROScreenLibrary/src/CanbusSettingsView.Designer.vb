<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CanbusSettingsView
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CanbusSettingsView))
        Me.uiTitle = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.uiEcuSupEnabled = New Basler.IXSATRO.CustomControls.BaslerCheckBox()
        Me.uiDtcSupEnabled = New Basler.IXSATRO.CustomControls.BaslerCheckBox()
        Me.uiCanAddress = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiEcuRespTimeout = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiPulseCycleTime = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiEcuSettlingTm = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiEcuEngShtdnTm = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiEcuPulsingDisable = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiEcuPulsingEnable = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiEcuOutputFuel = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiEcuOutputPrestart = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiGroupBox1 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiSpnConvMethod = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiEcuControlGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiPulsingGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiOutputSelectGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiEcuRelatedGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.BaslerEnhancedPanel1 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiGroupBox1.SuspendLayout()
        Me.uiEcuControlGroup.SuspendLayout()
        Me.uiPulsingGroup.SuspendLayout()
        Me.uiOutputSelectGroup.SuspendLayout()
        Me.uiEcuRelatedGroup.SuspendLayout()
        Me.BaslerEnhancedPanel1.SuspendLayout()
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
        'uiEcuSupEnabled
        '
        resources.ApplyResources(Me.uiEcuSupEnabled, "uiEcuSupEnabled")
        Me.uiEcuSupEnabled.BackColor = System.Drawing.SystemColors.Control
        Me.uiEcuSupEnabled.Name = "uiEcuSupEnabled"
        Me.uiEcuSupEnabled.OldState = False
        Me.uiEcuSupEnabled.UseVisualStyleBackColor = False
        '
        'uiDtcSupEnabled
        '
        resources.ApplyResources(Me.uiDtcSupEnabled, "uiDtcSupEnabled")
        Me.uiDtcSupEnabled.Name = "uiDtcSupEnabled"
        Me.uiDtcSupEnabled.OldState = False
        '
        'uiCanAddress
        '
        Me.uiCanAddress.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiCanAddress, "uiCanAddress")
        Me.uiCanAddress.DeviceData = Nothing
        Me.uiCanAddress.DeviceFormat = Nothing
        Me.uiCanAddress.DeviceNumIncrement = Nothing
        Me.uiCanAddress.DeviceNumMax = Nothing
        Me.uiCanAddress.DeviceNumMin = Nothing
        Me.uiCanAddress.DeviceNumZeroAllowed = False
        Me.uiCanAddress.IgnoreDeviceAndSettingsRead = False
        Me.uiCanAddress.IsValidObject = False
        Me.uiCanAddress.Name = "uiCanAddress"
        Me.uiCanAddress.SpecialAltDisplayUnit = Nothing
        Me.uiCanAddress.SpecialDisplayUnit = Nothing
        Me.uiCanAddress.TextBoxReadOnly = False
        Me.uiCanAddress.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiCanAddress.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiCanAddress.Unit = Nothing
        Me.uiCanAddress.UseSpecialDisplayUnit = False
        '
        'uiEcuRespTimeout
        '
        Me.uiEcuRespTimeout.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiEcuRespTimeout, "uiEcuRespTimeout")
        Me.uiEcuRespTimeout.ColumnNumber = 2
        Me.uiEcuRespTimeout.DeviceData = Nothing
        Me.uiEcuRespTimeout.DeviceFormat = Nothing
        Me.uiEcuRespTimeout.DeviceNumIncrement = Nothing
        Me.uiEcuRespTimeout.DeviceNumMax = Nothing
        Me.uiEcuRespTimeout.DeviceNumMin = Nothing
        Me.uiEcuRespTimeout.DeviceNumZeroAllowed = False
        Me.uiEcuRespTimeout.IgnoreDeviceAndSettingsRead = False
        Me.uiEcuRespTimeout.IsValidObject = False
        Me.uiEcuRespTimeout.Name = "uiEcuRespTimeout"
        Me.uiEcuRespTimeout.SpecialAltDisplayUnit = Nothing
        Me.uiEcuRespTimeout.SpecialDisplayUnit = Nothing
        Me.uiEcuRespTimeout.TextBoxReadOnly = False
        Me.uiEcuRespTimeout.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiEcuRespTimeout.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiEcuRespTimeout.Unit = Nothing
        Me.uiEcuRespTimeout.UseSpecialDisplayUnit = False
        '
        'uiPulseCycleTime
        '
        Me.uiPulseCycleTime.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiPulseCycleTime, "uiPulseCycleTime")
        Me.uiPulseCycleTime.DeviceData = Nothing
        Me.uiPulseCycleTime.DeviceFormat = Nothing
        Me.uiPulseCycleTime.DeviceNumIncrement = Nothing
        Me.uiPulseCycleTime.DeviceNumMax = Nothing
        Me.uiPulseCycleTime.DeviceNumMin = Nothing
        Me.uiPulseCycleTime.DeviceNumZeroAllowed = False
        Me.uiPulseCycleTime.IgnoreDeviceAndSettingsRead = False
        Me.uiPulseCycleTime.IsValidObject = False
        Me.uiPulseCycleTime.Name = "uiPulseCycleTime"
        Me.uiPulseCycleTime.SpecialAltDisplayUnit = Nothing
        Me.uiPulseCycleTime.SpecialDisplayUnit = Nothing
        Me.uiPulseCycleTime.TextBoxReadOnly = False
        Me.uiPulseCycleTime.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiPulseCycleTime.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiPulseCycleTime.Unit = Nothing
        Me.uiPulseCycleTime.UseSpecialDisplayUnit = False
        '
        'uiEcuSettlingTm
        '
        Me.uiEcuSettlingTm.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiEcuSettlingTm, "uiEcuSettlingTm")
        Me.uiEcuSettlingTm.ColumnNumber = 2
        Me.uiEcuSettlingTm.DeviceData = Nothing
        Me.uiEcuSettlingTm.DeviceFormat = Nothing
        Me.uiEcuSettlingTm.DeviceNumIncrement = Nothing
        Me.uiEcuSettlingTm.DeviceNumMax = Nothing
        Me.uiEcuSettlingTm.DeviceNumMin = Nothing
        Me.uiEcuSettlingTm.DeviceNumZeroAllowed = False
        Me.uiEcuSettlingTm.IgnoreDeviceAndSettingsRead = False
        Me.uiEcuSettlingTm.IsValidObject = False
        Me.uiEcuSettlingTm.Name = "uiEcuSettlingTm"
        Me.uiEcuSettlingTm.SpecialAltDisplayUnit = Nothing
        Me.uiEcuSettlingTm.SpecialDisplayUnit = Nothing
        Me.uiEcuSettlingTm.TextBoxReadOnly = False
        Me.uiEcuSettlingTm.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiEcuSettlingTm.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiEcuSettlingTm.Unit = Nothing
        Me.uiEcuSettlingTm.UseSpecialDisplayUnit = False
        '
        'uiEcuEngShtdnTm
        '
        Me.uiEcuEngShtdnTm.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiEcuEngShtdnTm, "uiEcuEngShtdnTm")
        Me.uiEcuEngShtdnTm.DeviceData = Nothing
        Me.uiEcuEngShtdnTm.DeviceFormat = Nothing
        Me.uiEcuEngShtdnTm.DeviceNumIncrement = Nothing
        Me.uiEcuEngShtdnTm.DeviceNumMax = Nothing
        Me.uiEcuEngShtdnTm.DeviceNumMin = Nothing
        Me.uiEcuEngShtdnTm.DeviceNumZeroAllowed = False
        Me.uiEcuEngShtdnTm.IgnoreDeviceAndSettingsRead = False
        Me.uiEcuEngShtdnTm.IsValidObject = False
        Me.uiEcuEngShtdnTm.Name = "uiEcuEngShtdnTm"
        Me.uiEcuEngShtdnTm.SpecialAltDisplayUnit = Nothing
        Me.uiEcuEngShtdnTm.SpecialDisplayUnit = Nothing
        Me.uiEcuEngShtdnTm.TextBoxReadOnly = False
        Me.uiEcuEngShtdnTm.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiEcuEngShtdnTm.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiEcuEngShtdnTm.Unit = Nothing
        Me.uiEcuEngShtdnTm.UseSpecialDisplayUnit = False
        '
        'uiEcuPulsingDisable
        '
        resources.ApplyResources(Me.uiEcuPulsingDisable, "uiEcuPulsingDisable")
        Me.uiEcuPulsingDisable.Description = ""
        Me.uiEcuPulsingDisable.Name = "uiEcuPulsingDisable"
        Me.uiEcuPulsingDisable.TabStop = True
        '
        'uiEcuPulsingEnable
        '
        resources.ApplyResources(Me.uiEcuPulsingEnable, "uiEcuPulsingEnable")
        Me.uiEcuPulsingEnable.Checked = True
        Me.uiEcuPulsingEnable.Description = ""
        Me.uiEcuPulsingEnable.Name = "uiEcuPulsingEnable"
        Me.uiEcuPulsingEnable.TabStop = True
        '
        'uiEcuOutputFuel
        '
        resources.ApplyResources(Me.uiEcuOutputFuel, "uiEcuOutputFuel")
        Me.uiEcuOutputFuel.BackColor = System.Drawing.SystemColors.Control
        Me.uiEcuOutputFuel.Description = ""
        Me.uiEcuOutputFuel.Name = "uiEcuOutputFuel"
        Me.uiEcuOutputFuel.TabStop = True
        Me.uiEcuOutputFuel.UseVisualStyleBackColor = False
        '
        'uiEcuOutputPrestart
        '
        resources.ApplyResources(Me.uiEcuOutputPrestart, "uiEcuOutputPrestart")
        Me.uiEcuOutputPrestart.Description = ""
        Me.uiEcuOutputPrestart.Name = "uiEcuOutputPrestart"
        Me.uiEcuOutputPrestart.TabStop = True
        '
        'uiGroupBox1
        '
        Me.uiGroupBox1.Controls.Add(Me.uiSpnConvMethod)
        Me.uiGroupBox1.Controls.Add(Me.uiDtcSupEnabled)
        Me.uiGroupBox1.Controls.Add(Me.uiEcuSupEnabled)
        Me.uiGroupBox1.Controls.Add(Me.uiCanAddress)
        Me.uiGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiGroupBox1, "uiGroupBox1")
        Me.uiGroupBox1.Name = "uiGroupBox1"
        Me.uiGroupBox1.TabStop = False
        '
        'uiSpnConvMethod
        '
        Me.uiSpnConvMethod.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiSpnConvMethod, "uiSpnConvMethod")
        Me.uiSpnConvMethod.DeviceData = Nothing
        Me.uiSpnConvMethod.DeviceFormat = Nothing
        Me.uiSpnConvMethod.DeviceNumIncrement = Nothing
        Me.uiSpnConvMethod.DeviceNumMax = Nothing
        Me.uiSpnConvMethod.DeviceNumMin = Nothing
        Me.uiSpnConvMethod.DeviceNumZeroAllowed = False
        Me.uiSpnConvMethod.IgnoreDeviceAndSettingsRead = False
        Me.uiSpnConvMethod.IsValidObject = False
        Me.uiSpnConvMethod.Name = "uiSpnConvMethod"
        Me.uiSpnConvMethod.SpecialAltDisplayUnit = Nothing
        Me.uiSpnConvMethod.SpecialDisplayUnit = Nothing
        Me.uiSpnConvMethod.TextBoxReadOnly = False
        Me.uiSpnConvMethod.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiSpnConvMethod.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiSpnConvMethod.Unit = Nothing
        Me.uiSpnConvMethod.UseSpecialDisplayUnit = False
        '
        'uiEcuControlGroup
        '
        resources.ApplyResources(Me.uiEcuControlGroup, "uiEcuControlGroup")
        Me.uiEcuControlGroup.ColumnNumber = 2
        Me.uiEcuControlGroup.ContainerNumberofColumns = 2
        Me.uiEcuControlGroup.Controls.Add(Me.uiPulsingGroup)
        Me.uiEcuControlGroup.Controls.Add(Me.uiOutputSelectGroup)
        Me.uiEcuControlGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiEcuControlGroup.Name = "uiEcuControlGroup"
        Me.uiEcuControlGroup.TabStop = False
        '
        'uiPulsingGroup
        '
        Me.uiPulsingGroup.ColumnNumber = 2
        Me.uiPulsingGroup.Controls.Add(Me.uiEcuPulsingDisable)
        Me.uiPulsingGroup.Controls.Add(Me.uiEcuPulsingEnable)
        Me.uiPulsingGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiPulsingGroup, "uiPulsingGroup")
        Me.uiPulsingGroup.Name = "uiPulsingGroup"
        Me.uiPulsingGroup.TabStop = False
        '
        'uiOutputSelectGroup
        '
        Me.uiOutputSelectGroup.Controls.Add(Me.uiEcuOutputFuel)
        Me.uiOutputSelectGroup.Controls.Add(Me.uiEcuOutputPrestart)
        Me.uiOutputSelectGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiOutputSelectGroup, "uiOutputSelectGroup")
        Me.uiOutputSelectGroup.Name = "uiOutputSelectGroup"
        Me.uiOutputSelectGroup.TabStop = False
        '
        'uiEcuRelatedGroup
        '
        resources.ApplyResources(Me.uiEcuRelatedGroup, "uiEcuRelatedGroup")
        Me.uiEcuRelatedGroup.ColumnNumber = 2
        Me.uiEcuRelatedGroup.ContainerNumberofColumns = 2
        Me.uiEcuRelatedGroup.Controls.Add(Me.uiEcuRespTimeout)
        Me.uiEcuRelatedGroup.Controls.Add(Me.uiEcuSettlingTm)
        Me.uiEcuRelatedGroup.Controls.Add(Me.uiPulseCycleTime)
        Me.uiEcuRelatedGroup.Controls.Add(Me.uiEcuEngShtdnTm)
        Me.uiEcuRelatedGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiEcuRelatedGroup.Name = "uiEcuRelatedGroup"
        Me.uiEcuRelatedGroup.TabStop = False
        '
        'BaslerEnhancedPanel1
        '
        Me.BaslerEnhancedPanel1.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.Both
        Me.BaslerEnhancedPanel1.ContainerNumberofColumns = 2
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiEcuRelatedGroup)
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiEcuControlGroup)
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiGroupBox1)
        resources.ApplyResources(Me.BaslerEnhancedPanel1, "BaslerEnhancedPanel1")
        Me.BaslerEnhancedPanel1.Name = "BaslerEnhancedPanel1"
        '
        'CanbusSettingsView
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.BaslerEnhancedPanel1)
        Me.Controls.Add(Me.uiTitle)
        Me.Name = "CanbusSettingsView"
        Me.TabText = "<CanbusSettingsView>"
        Me.uiGroupBox1.ResumeLayout(False)
        Me.uiGroupBox1.PerformLayout()
        Me.uiEcuControlGroup.ResumeLayout(False)
        Me.uiPulsingGroup.ResumeLayout(False)
        Me.uiPulsingGroup.PerformLayout()
        Me.uiOutputSelectGroup.ResumeLayout(False)
        Me.uiOutputSelectGroup.PerformLayout()
        Me.uiEcuRelatedGroup.ResumeLayout(False)
        Me.BaslerEnhancedPanel1.ResumeLayout(False)
        Me.BaslerEnhancedPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents uiTitle As Basler.IXSATRO.CustomControls.BaslerTitle
    Friend WithEvents uiEcuSupEnabled As Basler.IXSATRO.CustomControls.BaslerCheckBox
    Friend WithEvents uiDtcSupEnabled As Basler.IXSATRO.CustomControls.BaslerCheckBox
    Friend WithEvents uiCanAddress As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiEcuEngShtdnTm As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiEcuSettlingTm As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiEcuRespTimeout As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPulseCycleTime As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiEcuPulsingDisable As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiEcuPulsingEnable As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiEcuOutputFuel As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiEcuOutputPrestart As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiGroupBox1 As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiEcuControlGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiEcuRelatedGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiOutputSelectGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiPulsingGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiSpnConvMethod As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents BaslerEnhancedPanel1 As Basler.IXSATRO.CustomControls.BaslerPanel
End Class
