<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SyncSettingsView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SyncSettingsView))
        Me.uiTitle = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.uiSyncFailDly = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiSyncDly = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiSyncBrkrCloseAngl = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiSyncRegOffset = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiSyncSlipFreq = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiSyncTypeSelect = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.uiSynchronizerGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiAngleCompensation = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiGenToBusPT = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiSyncSlipFreqMin = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiSyncSlipFreqMax = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiSyncEnable = New Basler.IXSATRO.CustomControls.BaslerCheckBox()
        Me.uiVgenGrtrVbusGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiVgenGrtrVbusEna = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiVgenGrtrVbusDis = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiFgenGrtrFbusGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiFgenGrtrFbusDis = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiFgenGrtrFbusEna = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiSynchronizerGroup.SuspendLayout()
        Me.uiVgenGrtrVbusGroup.SuspendLayout()
        Me.uiFgenGrtrFbusGroup.SuspendLayout()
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
        'uiSyncFailDly
        '
        Me.uiSyncFailDly.AllowDecimalPoint = True
        Me.uiSyncFailDly.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiSyncFailDly, "uiSyncFailDly")
        Me.uiSyncFailDly.ColumnNumber = 3
        Me.uiSyncFailDly.DeviceData = Nothing
        Me.uiSyncFailDly.DeviceFormat = Nothing
        Me.uiSyncFailDly.DeviceNumIncrement = Nothing
        Me.uiSyncFailDly.DeviceNumMax = Nothing
        Me.uiSyncFailDly.DeviceNumMin = Nothing
        Me.uiSyncFailDly.DeviceNumZeroAllowed = False
        Me.uiSyncFailDly.IgnoreDeviceAndSettingsRead = False
        Me.uiSyncFailDly.IsValidObject = False
        Me.uiSyncFailDly.Name = "uiSyncFailDly"
        Me.uiSyncFailDly.SpecialAltDisplayUnit = Nothing
        Me.uiSyncFailDly.SpecialDisplayUnit = Nothing
        Me.uiSyncFailDly.TextBoxReadOnly = False
        Me.uiSyncFailDly.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiSyncFailDly.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiSyncFailDly.Unit = Nothing
        Me.uiSyncFailDly.UseSpecialDisplayUnit = False
        '
        'uiSyncDly
        '
        Me.uiSyncDly.AllowDecimalPoint = True
        Me.uiSyncDly.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiSyncDly, "uiSyncDly")
        Me.uiSyncDly.ColumnNumber = 3
        Me.uiSyncDly.DeviceData = Nothing
        Me.uiSyncDly.DeviceFormat = Nothing
        Me.uiSyncDly.DeviceNumIncrement = Nothing
        Me.uiSyncDly.DeviceNumMax = Nothing
        Me.uiSyncDly.DeviceNumMin = Nothing
        Me.uiSyncDly.DeviceNumZeroAllowed = False
        Me.uiSyncDly.IgnoreDeviceAndSettingsRead = False
        Me.uiSyncDly.IsValidObject = False
        Me.uiSyncDly.Name = "uiSyncDly"
        Me.uiSyncDly.SpecialAltDisplayUnit = Nothing
        Me.uiSyncDly.SpecialDisplayUnit = Nothing
        Me.uiSyncDly.TextBoxReadOnly = False
        Me.uiSyncDly.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiSyncDly.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiSyncDly.Unit = Nothing
        Me.uiSyncDly.UseSpecialDisplayUnit = False
        '
        'uiSyncBrkrCloseAngl
        '
        Me.uiSyncBrkrCloseAngl.AllowDecimalPoint = True
        Me.uiSyncBrkrCloseAngl.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiSyncBrkrCloseAngl, "uiSyncBrkrCloseAngl")
        Me.uiSyncBrkrCloseAngl.DeviceData = Nothing
        Me.uiSyncBrkrCloseAngl.DeviceFormat = Nothing
        Me.uiSyncBrkrCloseAngl.DeviceNumIncrement = Nothing
        Me.uiSyncBrkrCloseAngl.DeviceNumMax = Nothing
        Me.uiSyncBrkrCloseAngl.DeviceNumMin = Nothing
        Me.uiSyncBrkrCloseAngl.DeviceNumZeroAllowed = False
        Me.uiSyncBrkrCloseAngl.IgnoreDeviceAndSettingsRead = False
        Me.uiSyncBrkrCloseAngl.IsValidObject = False
        Me.uiSyncBrkrCloseAngl.Name = "uiSyncBrkrCloseAngl"
        Me.uiSyncBrkrCloseAngl.SpecialAltDisplayUnit = Nothing
        Me.uiSyncBrkrCloseAngl.SpecialDisplayUnit = Nothing
        Me.uiSyncBrkrCloseAngl.TextBoxReadOnly = False
        Me.uiSyncBrkrCloseAngl.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiSyncBrkrCloseAngl.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiSyncBrkrCloseAngl.Unit = Nothing
        Me.uiSyncBrkrCloseAngl.UseSpecialDisplayUnit = False
        '
        'uiSyncRegOffset
        '
        Me.uiSyncRegOffset.AllowDecimalPoint = True
        Me.uiSyncRegOffset.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiSyncRegOffset, "uiSyncRegOffset")
        Me.uiSyncRegOffset.DeviceData = Nothing
        Me.uiSyncRegOffset.DeviceFormat = Nothing
        Me.uiSyncRegOffset.DeviceNumIncrement = Nothing
        Me.uiSyncRegOffset.DeviceNumMax = Nothing
        Me.uiSyncRegOffset.DeviceNumMin = Nothing
        Me.uiSyncRegOffset.DeviceNumZeroAllowed = False
        Me.uiSyncRegOffset.IgnoreDeviceAndSettingsRead = False
        Me.uiSyncRegOffset.IsValidObject = False
        Me.uiSyncRegOffset.Name = "uiSyncRegOffset"
        Me.uiSyncRegOffset.SpecialAltDisplayUnit = Nothing
        Me.uiSyncRegOffset.SpecialDisplayUnit = Nothing
        Me.uiSyncRegOffset.TextBoxReadOnly = False
        Me.uiSyncRegOffset.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiSyncRegOffset.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiSyncRegOffset.Unit = Nothing
        Me.uiSyncRegOffset.UseSpecialDisplayUnit = False
        '
        'uiSyncSlipFreq
        '
        Me.uiSyncSlipFreq.AllowDecimalPoint = True
        Me.uiSyncSlipFreq.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiSyncSlipFreq, "uiSyncSlipFreq")
        Me.uiSyncSlipFreq.DeviceData = Nothing
        Me.uiSyncSlipFreq.DeviceFormat = Nothing
        Me.uiSyncSlipFreq.DeviceNumIncrement = Nothing
        Me.uiSyncSlipFreq.DeviceNumMax = Nothing
        Me.uiSyncSlipFreq.DeviceNumMin = Nothing
        Me.uiSyncSlipFreq.DeviceNumZeroAllowed = False
        Me.uiSyncSlipFreq.IgnoreDeviceAndSettingsRead = False
        Me.uiSyncSlipFreq.IsValidObject = False
        Me.uiSyncSlipFreq.Name = "uiSyncSlipFreq"
        Me.uiSyncSlipFreq.SpecialAltDisplayUnit = Nothing
        Me.uiSyncSlipFreq.SpecialDisplayUnit = Nothing
        Me.uiSyncSlipFreq.TextBoxReadOnly = False
        Me.uiSyncSlipFreq.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiSyncSlipFreq.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiSyncSlipFreq.Unit = Nothing
        Me.uiSyncSlipFreq.UseSpecialDisplayUnit = False
        '
        'uiSyncTypeSelect
        '
        Me.uiSyncTypeSelect.AutoResize = True
        Me.uiSyncTypeSelect.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiSyncTypeSelect.ComboBoxMinWidth = 100
        Me.uiSyncTypeSelect.ComboBoxSize = New System.Drawing.Size(100, 21)
        resources.ApplyResources(Me.uiSyncTypeSelect, "uiSyncTypeSelect")
        Me.uiSyncTypeSelect.DisabledWhileUpdatingDevice = False
        Me.uiSyncTypeSelect.Name = "uiSyncTypeSelect"
        Me.uiSyncTypeSelect.OldState = 0
        Me.uiSyncTypeSelect.SelectedIndex = -1
        Me.uiSyncTypeSelect.SelectedItem = Nothing
        Me.uiSyncTypeSelect.Tag1 = Nothing
        '
        'uiSynchronizerGroup
        '
        Me.uiSynchronizerGroup.ContainerNumberofColumns = 3
        Me.uiSynchronizerGroup.Controls.Add(Me.uiAngleCompensation)
        Me.uiSynchronizerGroup.Controls.Add(Me.uiGenToBusPT)
        Me.uiSynchronizerGroup.Controls.Add(Me.uiSyncSlipFreqMin)
        Me.uiSynchronizerGroup.Controls.Add(Me.uiSyncSlipFreqMax)
        Me.uiSynchronizerGroup.Controls.Add(Me.uiSyncEnable)
        Me.uiSynchronizerGroup.Controls.Add(Me.uiVgenGrtrVbusGroup)
        Me.uiSynchronizerGroup.Controls.Add(Me.uiFgenGrtrFbusGroup)
        Me.uiSynchronizerGroup.Controls.Add(Me.uiSyncTypeSelect)
        Me.uiSynchronizerGroup.Controls.Add(Me.uiSyncSlipFreq)
        Me.uiSynchronizerGroup.Controls.Add(Me.uiSyncRegOffset)
        Me.uiSynchronizerGroup.Controls.Add(Me.uiSyncBrkrCloseAngl)
        Me.uiSynchronizerGroup.Controls.Add(Me.uiSyncDly)
        Me.uiSynchronizerGroup.Controls.Add(Me.uiSyncFailDly)
        Me.uiSynchronizerGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiSynchronizerGroup, "uiSynchronizerGroup")
        Me.uiSynchronizerGroup.Name = "uiSynchronizerGroup"
        Me.uiSynchronizerGroup.TabStop = False
        '
        'uiAngleCompensation
        '
        Me.uiAngleCompensation.AllowDecimalPoint = True
        Me.uiAngleCompensation.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiAngleCompensation, "uiAngleCompensation")
        Me.uiAngleCompensation.ColumnNumber = 2
        Me.uiAngleCompensation.DeviceData = Nothing
        Me.uiAngleCompensation.DeviceFormat = Nothing
        Me.uiAngleCompensation.DeviceNumIncrement = Nothing
        Me.uiAngleCompensation.DeviceNumMax = Nothing
        Me.uiAngleCompensation.DeviceNumMin = Nothing
        Me.uiAngleCompensation.DeviceNumZeroAllowed = False
        Me.uiAngleCompensation.IgnoreDeviceAndSettingsRead = False
        Me.uiAngleCompensation.IsValidObject = False
        Me.uiAngleCompensation.Name = "uiAngleCompensation"
        Me.uiAngleCompensation.SpecialAltDisplayUnit = Nothing
        Me.uiAngleCompensation.SpecialDisplayUnit = Nothing
        Me.uiAngleCompensation.TextBoxReadOnly = False
        Me.uiAngleCompensation.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiAngleCompensation.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiAngleCompensation.Unit = Nothing
        Me.uiAngleCompensation.UseSpecialDisplayUnit = False
        '
        'uiGenToBusPT
        '
        Me.uiGenToBusPT.AllowDecimalPoint = True
        Me.uiGenToBusPT.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiGenToBusPT, "uiGenToBusPT")
        Me.uiGenToBusPT.ColumnNumber = 2
        Me.uiGenToBusPT.DeviceData = Nothing
        Me.uiGenToBusPT.DeviceFormat = Nothing
        Me.uiGenToBusPT.DeviceNumIncrement = Nothing
        Me.uiGenToBusPT.DeviceNumMax = Nothing
        Me.uiGenToBusPT.DeviceNumMin = Nothing
        Me.uiGenToBusPT.DeviceNumZeroAllowed = False
        Me.uiGenToBusPT.IgnoreDeviceAndSettingsRead = False
        Me.uiGenToBusPT.IsValidObject = False
        Me.uiGenToBusPT.Name = "uiGenToBusPT"
        Me.uiGenToBusPT.SpecialAltDisplayUnit = Nothing
        Me.uiGenToBusPT.SpecialDisplayUnit = Nothing
        Me.uiGenToBusPT.TextBoxReadOnly = False
        Me.uiGenToBusPT.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiGenToBusPT.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiGenToBusPT.Unit = Nothing
        Me.uiGenToBusPT.UseSpecialDisplayUnit = False
        '
        'uiSyncSlipFreqMin
        '
        Me.uiSyncSlipFreqMin.AllowDecimalPoint = True
        Me.uiSyncSlipFreqMin.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiSyncSlipFreqMin, "uiSyncSlipFreqMin")
        Me.uiSyncSlipFreqMin.DeviceData = Nothing
        Me.uiSyncSlipFreqMin.DeviceFormat = Nothing
        Me.uiSyncSlipFreqMin.DeviceNumIncrement = Nothing
        Me.uiSyncSlipFreqMin.DeviceNumMax = Nothing
        Me.uiSyncSlipFreqMin.DeviceNumMin = Nothing
        Me.uiSyncSlipFreqMin.DeviceNumZeroAllowed = False
        Me.uiSyncSlipFreqMin.IgnoreDeviceAndSettingsRead = False
        Me.uiSyncSlipFreqMin.IsValidObject = False
        Me.uiSyncSlipFreqMin.Name = "uiSyncSlipFreqMin"
        Me.uiSyncSlipFreqMin.SpecialAltDisplayUnit = Nothing
        Me.uiSyncSlipFreqMin.SpecialDisplayUnit = Nothing
        Me.uiSyncSlipFreqMin.TextBoxReadOnly = False
        Me.uiSyncSlipFreqMin.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiSyncSlipFreqMin.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiSyncSlipFreqMin.Unit = Nothing
        Me.uiSyncSlipFreqMin.UseSpecialDisplayUnit = False
        '
        'uiSyncSlipFreqMax
        '
        Me.uiSyncSlipFreqMax.AllowDecimalPoint = True
        Me.uiSyncSlipFreqMax.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiSyncSlipFreqMax, "uiSyncSlipFreqMax")
        Me.uiSyncSlipFreqMax.DeviceData = Nothing
        Me.uiSyncSlipFreqMax.DeviceFormat = Nothing
        Me.uiSyncSlipFreqMax.DeviceNumIncrement = Nothing
        Me.uiSyncSlipFreqMax.DeviceNumMax = Nothing
        Me.uiSyncSlipFreqMax.DeviceNumMin = Nothing
        Me.uiSyncSlipFreqMax.DeviceNumZeroAllowed = False
        Me.uiSyncSlipFreqMax.IgnoreDeviceAndSettingsRead = False
        Me.uiSyncSlipFreqMax.IsValidObject = False
        Me.uiSyncSlipFreqMax.Name = "uiSyncSlipFreqMax"
        Me.uiSyncSlipFreqMax.SpecialAltDisplayUnit = Nothing
        Me.uiSyncSlipFreqMax.SpecialDisplayUnit = Nothing
        Me.uiSyncSlipFreqMax.TextBoxReadOnly = False
        Me.uiSyncSlipFreqMax.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiSyncSlipFreqMax.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiSyncSlipFreqMax.Unit = Nothing
        Me.uiSyncSlipFreqMax.UseSpecialDisplayUnit = False
        '
        'uiSyncEnable
        '
        resources.ApplyResources(Me.uiSyncEnable, "uiSyncEnable")
        Me.uiSyncEnable.Name = "uiSyncEnable"
        Me.uiSyncEnable.OldState = False
        Me.uiSyncEnable.UseVisualStyleBackColor = True
        '
        'uiVgenGrtrVbusGroup
        '
        Me.uiVgenGrtrVbusGroup.ColumnNumber = 2
        Me.uiVgenGrtrVbusGroup.Controls.Add(Me.uiVgenGrtrVbusEna)
        Me.uiVgenGrtrVbusGroup.Controls.Add(Me.uiVgenGrtrVbusDis)
        Me.uiVgenGrtrVbusGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiVgenGrtrVbusGroup, "uiVgenGrtrVbusGroup")
        Me.uiVgenGrtrVbusGroup.Name = "uiVgenGrtrVbusGroup"
        Me.uiVgenGrtrVbusGroup.TabStop = False
        '
        'uiVgenGrtrVbusEna
        '
        resources.ApplyResources(Me.uiVgenGrtrVbusEna, "uiVgenGrtrVbusEna")
        Me.uiVgenGrtrVbusEna.Description = ""
        Me.uiVgenGrtrVbusEna.Name = "uiVgenGrtrVbusEna"
        Me.uiVgenGrtrVbusEna.TabStop = True
        '
        'uiVgenGrtrVbusDis
        '
        resources.ApplyResources(Me.uiVgenGrtrVbusDis, "uiVgenGrtrVbusDis")
        Me.uiVgenGrtrVbusDis.Description = ""
        Me.uiVgenGrtrVbusDis.Name = "uiVgenGrtrVbusDis"
        Me.uiVgenGrtrVbusDis.TabStop = True
        '
        'uiFgenGrtrFbusGroup
        '
        Me.uiFgenGrtrFbusGroup.ColumnNumber = 2
        Me.uiFgenGrtrFbusGroup.Controls.Add(Me.uiFgenGrtrFbusDis)
        Me.uiFgenGrtrFbusGroup.Controls.Add(Me.uiFgenGrtrFbusEna)
        Me.uiFgenGrtrFbusGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiFgenGrtrFbusGroup, "uiFgenGrtrFbusGroup")
        Me.uiFgenGrtrFbusGroup.Name = "uiFgenGrtrFbusGroup"
        Me.uiFgenGrtrFbusGroup.TabStop = False
        '
        'uiFgenGrtrFbusDis
        '
        resources.ApplyResources(Me.uiFgenGrtrFbusDis, "uiFgenGrtrFbusDis")
        Me.uiFgenGrtrFbusDis.Description = ""
        Me.uiFgenGrtrFbusDis.Name = "uiFgenGrtrFbusDis"
        Me.uiFgenGrtrFbusDis.TabStop = True
        '
        'uiFgenGrtrFbusEna
        '
        resources.ApplyResources(Me.uiFgenGrtrFbusEna, "uiFgenGrtrFbusEna")
        Me.uiFgenGrtrFbusEna.Description = ""
        Me.uiFgenGrtrFbusEna.Name = "uiFgenGrtrFbusEna"
        Me.uiFgenGrtrFbusEna.TabStop = True
        '
        'SyncSettingsView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.uiSynchronizerGroup)
        Me.Controls.Add(Me.uiTitle)
        Me.Name = "SyncSettingsView"
        Me.TabText = "<SyncSettingsView>"
        Me.uiSynchronizerGroup.ResumeLayout(False)
        Me.uiSynchronizerGroup.PerformLayout()
        Me.uiVgenGrtrVbusGroup.ResumeLayout(False)
        Me.uiVgenGrtrVbusGroup.PerformLayout()
        Me.uiFgenGrtrFbusGroup.ResumeLayout(False)
        Me.uiFgenGrtrFbusGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public WithEvents uiTitle As Basler.IXSATRO.CustomControls.BaslerTitle
    Public WithEvents uiSyncFailDly As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Public WithEvents uiSyncDly As CustomControls.NumericTextBoxAndLabel
    Public WithEvents uiSyncBrkrCloseAngl As CustomControls.NumericTextBoxAndLabel
    Public WithEvents uiSyncRegOffset As CustomControls.NumericTextBoxAndLabel
    Public WithEvents uiSyncSlipFreq As CustomControls.NumericTextBoxAndLabel
    Public WithEvents uiSyncTypeSelect As CustomControls.BaslerComboBoxAndLabel
    Public WithEvents uiSynchronizerGroup As CustomControls.BaslerGroupBox
    Public WithEvents uiVgenGrtrVbusGroup As CustomControls.BaslerGroupBox
    Public WithEvents uiVgenGrtrVbusEna As CustomControls.BaslerRadioControl
    Public WithEvents uiVgenGrtrVbusDis As CustomControls.BaslerRadioControl
    Public WithEvents uiFgenGrtrFbusGroup As CustomControls.BaslerGroupBox
    Public WithEvents uiFgenGrtrFbusDis As CustomControls.BaslerRadioControl
    Friend WithEvents uiSyncEnable As CustomControls.BaslerCheckBox
    Friend WithEvents uiSyncSlipFreqMin As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiSyncSlipFreqMax As CustomControls.NumericTextBoxAndLabel
    Public WithEvents uiGenToBusPT As CustomControls.NumericTextBoxAndLabel
    Public WithEvents uiAngleCompensation As CustomControls.NumericTextBoxAndLabel
    Public WithEvents uiFgenGrtrFbusEna As CustomControls.BaslerRadioControl
End Class
