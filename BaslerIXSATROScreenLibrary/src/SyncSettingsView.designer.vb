Partial Class SyncSettingsView
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Public WithEvents uiTitle As System.Windows.Forms.Label
    Public WithEvents uiSyncFailDly As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Public WithEvents uiSyncDly As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Public WithEvents uiSyncBrkrCloseAngl As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Public WithEvents uiSyncRegOffset As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Public WithEvents uiSyncSlipFreq As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Public WithEvents uiSyncTypeSelect As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Public WithEvents uiSynchronizerGroup As Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
    Public WithEvents uiVgenGrtrVbusGroup As Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
    Public WithEvents uiVgenGrtrVbusEna As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Public WithEvents uiVgenGrtrVbusDis As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Public WithEvents uiFgenGrtrFbusGroup As Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
    Public WithEvents uiFgenGrtrFbusDis As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiSyncEnable As Basler.IXSATRO.CustomControls.BaslerCheckBox
    Friend WithEvents uiSyncSlipFreqMin As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiSyncSlipFreqMax As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Public WithEvents uiFgenGrtrFbusEna As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SyncSettingsView))
        Me.uiTitle = New System.Windows.Forms.Label
        Me.uiSyncFailDly = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiSyncDly = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiSyncBrkrCloseAngl = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiSyncRegOffset = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiSyncSlipFreq = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiSyncTypeSelect = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiSynchronizerGroup = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
        Me.uiSyncSlipFreqMin = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiSyncSlipFreqMax = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiSyncEnable = New Basler.IXSATRO.CustomControls.BaslerCheckBox
        Me.uiVgenGrtrVbusGroup = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
        Me.uiVgenGrtrVbusEna = New Basler.IXSATRO.CustomControls.BaslerRadioControl
        Me.uiVgenGrtrVbusDis = New Basler.IXSATRO.CustomControls.BaslerRadioControl
        Me.uiFgenGrtrFbusGroup = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
        Me.uiFgenGrtrFbusDis = New Basler.IXSATRO.CustomControls.BaslerRadioControl
        Me.uiFgenGrtrFbusEna = New Basler.IXSATRO.CustomControls.BaslerRadioControl
        Me.uiSynchronizerGroup.SuspendLayout()
        Me.uiVgenGrtrVbusGroup.SuspendLayout()
        Me.uiFgenGrtrFbusGroup.SuspendLayout()
        Me.SuspendLayout()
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
        Me.uiSyncFailDly.DeviceScalingFactor = 0
        Me.uiSyncFailDly.DisplayUnitCollection = Nothing
        Me.uiSyncFailDly.IgnoreDeviceAndSettingsRead = False
        Me.uiSyncFailDly.IsValidObject = False
        Me.uiSyncFailDly.Name = "uiSyncFailDly"
        Me.uiSyncFailDly.RangeAttributeCollection = Nothing
        Me.uiSyncFailDly.SelectedAltDisplayUnitIndex = -1
        Me.uiSyncFailDly.SelectedDisplayUnitIndex = 0
        Me.uiSyncFailDly.SelectedRangeAttributesIndex = 0
        Me.uiSyncFailDly.TextBoxReadOnly = False
        Me.uiSyncFailDly.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiSyncFailDly.Unit = Nothing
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
        Me.uiSyncDly.DeviceScalingFactor = 0
        Me.uiSyncDly.DisplayUnitCollection = Nothing
        Me.uiSyncDly.IgnoreDeviceAndSettingsRead = False
        Me.uiSyncDly.IsValidObject = False
        Me.uiSyncDly.Name = "uiSyncDly"
        Me.uiSyncDly.RangeAttributeCollection = Nothing
        Me.uiSyncDly.SelectedAltDisplayUnitIndex = -1
        Me.uiSyncDly.SelectedDisplayUnitIndex = 0
        Me.uiSyncDly.SelectedRangeAttributesIndex = 0
        Me.uiSyncDly.TextBoxReadOnly = False
        Me.uiSyncDly.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiSyncDly.Unit = Nothing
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
        Me.uiSyncBrkrCloseAngl.DeviceScalingFactor = 0
        Me.uiSyncBrkrCloseAngl.DisplayUnitCollection = Nothing
        Me.uiSyncBrkrCloseAngl.IgnoreDeviceAndSettingsRead = False
        Me.uiSyncBrkrCloseAngl.IsValidObject = False
        Me.uiSyncBrkrCloseAngl.Name = "uiSyncBrkrCloseAngl"
        Me.uiSyncBrkrCloseAngl.RangeAttributeCollection = Nothing
        Me.uiSyncBrkrCloseAngl.SelectedAltDisplayUnitIndex = -1
        Me.uiSyncBrkrCloseAngl.SelectedDisplayUnitIndex = 0
        Me.uiSyncBrkrCloseAngl.SelectedRangeAttributesIndex = 0
        Me.uiSyncBrkrCloseAngl.TextBoxReadOnly = False
        Me.uiSyncBrkrCloseAngl.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiSyncBrkrCloseAngl.Unit = Nothing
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
        Me.uiSyncRegOffset.DeviceScalingFactor = 0
        Me.uiSyncRegOffset.DisplayUnitCollection = Nothing
        Me.uiSyncRegOffset.IgnoreDeviceAndSettingsRead = False
        Me.uiSyncRegOffset.IsValidObject = False
        Me.uiSyncRegOffset.Name = "uiSyncRegOffset"
        Me.uiSyncRegOffset.RangeAttributeCollection = Nothing
        Me.uiSyncRegOffset.SelectedAltDisplayUnitIndex = -1
        Me.uiSyncRegOffset.SelectedDisplayUnitIndex = 0
        Me.uiSyncRegOffset.SelectedRangeAttributesIndex = 0
        Me.uiSyncRegOffset.TextBoxReadOnly = False
        Me.uiSyncRegOffset.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiSyncRegOffset.Unit = Nothing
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
        Me.uiSyncSlipFreq.DeviceScalingFactor = 0
        Me.uiSyncSlipFreq.DisplayUnitCollection = Nothing
        Me.uiSyncSlipFreq.IgnoreDeviceAndSettingsRead = False
        Me.uiSyncSlipFreq.IsValidObject = False
        Me.uiSyncSlipFreq.Name = "uiSyncSlipFreq"
        Me.uiSyncSlipFreq.RangeAttributeCollection = Nothing
        Me.uiSyncSlipFreq.SelectedAltDisplayUnitIndex = -1
        Me.uiSyncSlipFreq.SelectedDisplayUnitIndex = 0
        Me.uiSyncSlipFreq.SelectedRangeAttributesIndex = 0
        Me.uiSyncSlipFreq.TextBoxReadOnly = False
        Me.uiSyncSlipFreq.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiSyncSlipFreq.Unit = Nothing
        '
        'uiSyncTypeSelect
        '
        Me.uiSyncTypeSelect.AutoResize = True
        Me.uiSyncTypeSelect.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiSyncTypeSelect.ComboBoxSize = New System.Drawing.Size(100, 21)
        resources.ApplyResources(Me.uiSyncTypeSelect, "uiSyncTypeSelect")
        Me.uiSyncTypeSelect.Name = "uiSyncTypeSelect"
        Me.uiSyncTypeSelect.OldState = 0
        Me.uiSyncTypeSelect.SelectedIndex = -1
        Me.uiSyncTypeSelect.SelectedItem = Nothing
        Me.uiSyncTypeSelect.Tag1 = Nothing
        '
        'uiSynchronizerGroup
        '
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
        Me.uiSynchronizerGroup.NumberofColumns = 3
        Me.uiSynchronizerGroup.TabStop = False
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
        Me.uiSyncSlipFreqMin.DeviceScalingFactor = 0
        Me.uiSyncSlipFreqMin.DisplayUnitCollection = Nothing
        Me.uiSyncSlipFreqMin.IgnoreDeviceAndSettingsRead = False
        Me.uiSyncSlipFreqMin.IsValidObject = False
        Me.uiSyncSlipFreqMin.Name = "uiSyncSlipFreqMin"
        Me.uiSyncSlipFreqMin.RangeAttributeCollection = Nothing
        Me.uiSyncSlipFreqMin.SelectedAltDisplayUnitIndex = -1
        Me.uiSyncSlipFreqMin.SelectedDisplayUnitIndex = 0
        Me.uiSyncSlipFreqMin.SelectedRangeAttributesIndex = 0
        Me.uiSyncSlipFreqMin.TextBoxReadOnly = False
        Me.uiSyncSlipFreqMin.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiSyncSlipFreqMin.Unit = Nothing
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
        Me.uiSyncSlipFreqMax.DeviceScalingFactor = 0
        Me.uiSyncSlipFreqMax.DisplayUnitCollection = Nothing
        Me.uiSyncSlipFreqMax.IgnoreDeviceAndSettingsRead = False
        Me.uiSyncSlipFreqMax.IsValidObject = False
        Me.uiSyncSlipFreqMax.Name = "uiSyncSlipFreqMax"
        Me.uiSyncSlipFreqMax.RangeAttributeCollection = Nothing
        Me.uiSyncSlipFreqMax.SelectedAltDisplayUnitIndex = -1
        Me.uiSyncSlipFreqMax.SelectedDisplayUnitIndex = 0
        Me.uiSyncSlipFreqMax.SelectedRangeAttributesIndex = 0
        Me.uiSyncSlipFreqMax.TextBoxReadOnly = False
        Me.uiSyncSlipFreqMax.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiSyncSlipFreqMax.Unit = Nothing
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
        Me.uiVgenGrtrVbusEna.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.S0
        resources.ApplyResources(Me.uiVgenGrtrVbusEna, "uiVgenGrtrVbusEna")
        Me.uiVgenGrtrVbusEna.Name = "uiVgenGrtrVbusEna"
        Me.uiVgenGrtrVbusEna.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.Normal
        '
        'uiVgenGrtrVbusDis
        '
        Me.uiVgenGrtrVbusDis.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.S0
        resources.ApplyResources(Me.uiVgenGrtrVbusDis, "uiVgenGrtrVbusDis")
        Me.uiVgenGrtrVbusDis.Name = "uiVgenGrtrVbusDis"
        Me.uiVgenGrtrVbusDis.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.Normal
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
        Me.uiFgenGrtrFbusDis.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.S0
        resources.ApplyResources(Me.uiFgenGrtrFbusDis, "uiFgenGrtrFbusDis")
        Me.uiFgenGrtrFbusDis.Name = "uiFgenGrtrFbusDis"
        Me.uiFgenGrtrFbusDis.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.Normal
        '
        'uiFgenGrtrFbusEna
        '
        Me.uiFgenGrtrFbusEna.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.S0
        resources.ApplyResources(Me.uiFgenGrtrFbusEna, "uiFgenGrtrFbusEna")
        Me.uiFgenGrtrFbusEna.Name = "uiFgenGrtrFbusEna"
        Me.uiFgenGrtrFbusEna.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.Normal
        '
        'SyncSettingsView
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiSynchronizerGroup)
        Me.Controls.Add(Me.uiTitle)
        Me.Name = "SyncSettingsView"
        Me.TabText = "<SyncSettingsView>"
        Me.uiSynchronizerGroup.ResumeLayout(False)
        Me.uiSynchronizerGroup.PerformLayout()
        Me.uiVgenGrtrVbusGroup.ResumeLayout(False)
        Me.uiFgenGrtrFbusGroup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
