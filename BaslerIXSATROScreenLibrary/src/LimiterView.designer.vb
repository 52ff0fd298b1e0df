<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LimiterView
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
    Friend WithEvents uiPointPairsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents uiDisplayGroupBox As System.Windows.Forms.GroupBox
    Public WithEvents uiPointPairList As Basler.IXSATRO.CustomControls.BaslerListBox
    Public WithEvents uiPairPointXText As Basler.IXSATRO.CustomControls.NumericTextBox
    Public WithEvents uiPairPointYText As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiCoolingCompGroupBox As System.Windows.Forms.GroupBox
    Public WithEvents uiQuadraticCheck As Basler.IXSATRO.CustomControls.BaslerCheckBox
    Public WithEvents uiLinearCheck As Basler.IXSATRO.CustomControls.BaslerCheckBox
    Public WithEvents uiCompViewCheck As Basler.IXSATRO.CustomControls.BaslerCheckBox
    Public WithEvents uiCompEnabledCheck As Basler.IXSATRO.CustomControls.BaslerCheckBox
    Public WithEvents uiWarningMessage As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiVoltageDependencyGroupbox As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents BaslerLabel6 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiPairPointXLbl As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiPairPointYLbl As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiSignalThreshold As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiSignalDirection As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiRealPowerFilter As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiRealPowerExponent As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiVoltageVariationFactor As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Public WithEvents uiCompCurveLbl As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiPrintCurve As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSaveCurve As Basler.IXSATRO.CustomControls.BaslerButton
    Public WithEvents uiZedGraphControl As ZedGraph.ZedGraphControl

    'Required by the component designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the component designer
    'It can be modified using the component designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LimiterView))
        Me.uiPointPairsGroupBox = New System.Windows.Forms.GroupBox
        Me.uiPairPointYLbl = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiPairPointXLbl = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiPairPointYText = New Basler.IXSATRO.CustomControls.NumericTextBox
        Me.uiPairPointXText = New Basler.IXSATRO.CustomControls.NumericTextBox
        Me.uiPointPairList = New Basler.IXSATRO.CustomControls.BaslerListBox
        Me.uiDisplayGroupBox = New System.Windows.Forms.GroupBox
        Me.uiCompCurveLbl = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiVoltageVariationFactor = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.BaslerLabel6 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiQuadraticCheck = New Basler.IXSATRO.CustomControls.BaslerCheckBox
        Me.uiLinearCheck = New Basler.IXSATRO.CustomControls.BaslerCheckBox
        Me.uiCompViewCheck = New Basler.IXSATRO.CustomControls.BaslerCheckBox
        Me.uiZedGraphControl = New ZedGraph.ZedGraphControl
        Me.uiCoolingCompGroupBox = New System.Windows.Forms.GroupBox
        Me.uiSignalDirection = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiSignalThreshold = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiCompEnabledCheck = New Basler.IXSATRO.CustomControls.BaslerCheckBox
        Me.uiWarningMessage = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiVoltageDependencyGroupbox = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.uiRealPowerExponent = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiRealPowerFilter = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiPrintCurve = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiSaveCurve = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiPointPairsGroupBox.SuspendLayout()
        Me.uiDisplayGroupBox.SuspendLayout()
        Me.uiCoolingCompGroupBox.SuspendLayout()
        Me.uiVoltageDependencyGroupbox.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiPointPairsGroupBox
        '
        Me.uiPointPairsGroupBox.Controls.Add(Me.uiPairPointYLbl)
        Me.uiPointPairsGroupBox.Controls.Add(Me.uiPairPointXLbl)
        Me.uiPointPairsGroupBox.Controls.Add(Me.uiPairPointYText)
        Me.uiPointPairsGroupBox.Controls.Add(Me.uiPairPointXText)
        Me.uiPointPairsGroupBox.Controls.Add(Me.uiPointPairList)
        Me.uiPointPairsGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiPointPairsGroupBox, "uiPointPairsGroupBox")
        Me.uiPointPairsGroupBox.Name = "uiPointPairsGroupBox"
        Me.uiPointPairsGroupBox.TabStop = False
        '
        'uiPairPointYLbl
        '
        resources.ApplyResources(Me.uiPairPointYLbl, "uiPairPointYLbl")
        Me.uiPairPointYLbl.Name = "uiPairPointYLbl"
        '
        'uiPairPointXLbl
        '
        resources.ApplyResources(Me.uiPairPointXLbl, "uiPairPointXLbl")
        Me.uiPairPointXLbl.Name = "uiPairPointXLbl"
        '
        'uiPairPointYText
        '
        Me.uiPairPointYText.AllowUpDownArrows = True
        Me.uiPairPointYText.DeviceData = Nothing
        Me.uiPairPointYText.DeviceFormat = Nothing
        Me.uiPairPointYText.DeviceNumIncrement = Nothing
        Me.uiPairPointYText.DeviceNumMax = Nothing
        Me.uiPairPointYText.DeviceNumMin = Nothing
        Me.uiPairPointYText.DeviceNumZeroAllowed = False
        Me.uiPairPointYText.DisplayUnitCollection = Nothing
        resources.ApplyResources(Me.uiPairPointYText, "uiPairPointYText")
        Me.uiPairPointYText.IsValidObject = False
        Me.uiPairPointYText.Name = "uiPairPointYText"
        Me.uiPairPointYText.RangeAttributeCollection = Nothing
        Me.uiPairPointYText.SelectedDisplayUnitIndex = 0
        Me.uiPairPointYText.SelectedRangeAttributesIndex = 0
        Me.uiPairPointYText.Unit = Nothing
        '
        'uiPairPointXText
        '
        Me.uiPairPointXText.AllowUpDownArrows = True
        Me.uiPairPointXText.DeviceData = Nothing
        Me.uiPairPointXText.DeviceFormat = Nothing
        Me.uiPairPointXText.DeviceNumIncrement = Nothing
        Me.uiPairPointXText.DeviceNumMax = Nothing
        Me.uiPairPointXText.DeviceNumMin = Nothing
        Me.uiPairPointXText.DeviceNumZeroAllowed = False
        Me.uiPairPointXText.DisplayUnitCollection = Nothing
        resources.ApplyResources(Me.uiPairPointXText, "uiPairPointXText")
        Me.uiPairPointXText.IsValidObject = False
        Me.uiPairPointXText.Name = "uiPairPointXText"
        Me.uiPairPointXText.RangeAttributeCollection = Nothing
        Me.uiPairPointXText.SelectedDisplayUnitIndex = 0
        Me.uiPairPointXText.SelectedRangeAttributesIndex = 0
        Me.uiPairPointXText.Unit = Nothing
        '
        'uiPointPairList
        '
        resources.ApplyResources(Me.uiPointPairList, "uiPointPairList")
        Me.uiPointPairList.Name = "uiPointPairList"
        Me.uiPointPairList.OldState = CType(0, Basler.IXSATRO.CustomControls.ValueSelectionState)
        '
        'uiDisplayGroupBox
        '
        Me.uiDisplayGroupBox.Controls.Add(Me.uiCompCurveLbl)
        Me.uiDisplayGroupBox.Controls.Add(Me.uiVoltageVariationFactor)
        Me.uiDisplayGroupBox.Controls.Add(Me.BaslerLabel6)
        Me.uiDisplayGroupBox.Controls.Add(Me.uiQuadraticCheck)
        Me.uiDisplayGroupBox.Controls.Add(Me.uiLinearCheck)
        Me.uiDisplayGroupBox.Controls.Add(Me.uiCompViewCheck)
        Me.uiDisplayGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiDisplayGroupBox, "uiDisplayGroupBox")
        Me.uiDisplayGroupBox.Name = "uiDisplayGroupBox"
        Me.uiDisplayGroupBox.TabStop = False
        '
        'uiCompCurveLbl
        '
        resources.ApplyResources(Me.uiCompCurveLbl, "uiCompCurveLbl")
        Me.uiCompCurveLbl.ForeColor = System.Drawing.Color.Blue
        Me.uiCompCurveLbl.Name = "uiCompCurveLbl"
        '
        'uiVoltageVariationFactor
        '
        resources.ApplyResources(Me.uiVoltageVariationFactor, "uiVoltageVariationFactor")
        Me.uiVoltageVariationFactor.DeviceData = Nothing
        Me.uiVoltageVariationFactor.DeviceFormat = Nothing
        Me.uiVoltageVariationFactor.DeviceNumIncrement = Nothing
        Me.uiVoltageVariationFactor.DeviceNumMax = Nothing
        Me.uiVoltageVariationFactor.DeviceNumMin = Nothing
        Me.uiVoltageVariationFactor.DeviceNumZeroAllowed = False
        Me.uiVoltageVariationFactor.DisplayUnitCollection = Nothing
        Me.uiVoltageVariationFactor.IsValidObject = False
        Me.uiVoltageVariationFactor.Name = "uiVoltageVariationFactor"
        Me.uiVoltageVariationFactor.RangeAttributeCollection = Nothing
        Me.uiVoltageVariationFactor.SelectedDisplayUnitIndex = 0
        Me.uiVoltageVariationFactor.SelectedRangeAttributesIndex = 0
        Me.uiVoltageVariationFactor.TextBoxReadOnly = False
        Me.uiVoltageVariationFactor.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiVoltageVariationFactor.Unit = Nothing
        Me.uiVoltageVariationFactor.UseSideLabel = False
        '
        'BaslerLabel6
        '
        resources.ApplyResources(Me.BaslerLabel6, "BaslerLabel6")
        Me.BaslerLabel6.ForeColor = System.Drawing.Color.Green
        Me.BaslerLabel6.Name = "BaslerLabel6"
        '
        'uiQuadraticCheck
        '
        resources.ApplyResources(Me.uiQuadraticCheck, "uiQuadraticCheck")
        Me.uiQuadraticCheck.Name = "uiQuadraticCheck"
        Me.uiQuadraticCheck.OldState = False
        '
        'uiLinearCheck
        '
        resources.ApplyResources(Me.uiLinearCheck, "uiLinearCheck")
        Me.uiLinearCheck.Name = "uiLinearCheck"
        Me.uiLinearCheck.OldState = False
        '
        'uiCompViewCheck
        '
        resources.ApplyResources(Me.uiCompViewCheck, "uiCompViewCheck")
        Me.uiCompViewCheck.Name = "uiCompViewCheck"
        Me.uiCompViewCheck.OldState = False
        '
        'uiZedGraphControl
        '
        Me.uiZedGraphControl.IsEnableHPan = False
        Me.uiZedGraphControl.IsEnableVPan = False
        Me.uiZedGraphControl.IsShowContextMenu = False
        Me.uiZedGraphControl.IsShowPointValues = True
        resources.ApplyResources(Me.uiZedGraphControl, "uiZedGraphControl")
        Me.uiZedGraphControl.Name = "uiZedGraphControl"
        Me.uiZedGraphControl.PanButtons = System.Windows.Forms.MouseButtons.None
        Me.uiZedGraphControl.PanButtons2 = System.Windows.Forms.MouseButtons.None
        Me.uiZedGraphControl.ScrollGrace = 0
        Me.uiZedGraphControl.ScrollMaxX = 0
        Me.uiZedGraphControl.ScrollMaxY = 0
        Me.uiZedGraphControl.ScrollMaxY2 = 0
        Me.uiZedGraphControl.ScrollMinX = 0
        Me.uiZedGraphControl.ScrollMinY = 0
        Me.uiZedGraphControl.ScrollMinY2 = 0
        Me.uiZedGraphControl.TabStop = False
        '
        'uiCoolingCompGroupBox
        '
        Me.uiCoolingCompGroupBox.Controls.Add(Me.uiSignalDirection)
        Me.uiCoolingCompGroupBox.Controls.Add(Me.uiSignalThreshold)
        Me.uiCoolingCompGroupBox.Controls.Add(Me.uiCompEnabledCheck)
        Me.uiCoolingCompGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiCoolingCompGroupBox, "uiCoolingCompGroupBox")
        Me.uiCoolingCompGroupBox.Name = "uiCoolingCompGroupBox"
        Me.uiCoolingCompGroupBox.TabStop = False
        '
        'uiSignalDirection
        '
        Me.uiSignalDirection.ComboBoxSize = New System.Drawing.Size(160, 21)
        resources.ApplyResources(Me.uiSignalDirection, "uiSignalDirection")
        Me.uiSignalDirection.Name = "uiSignalDirection"
        Me.uiSignalDirection.OldState = CType(0, Basler.IXSATRO.CustomControls.ValueSelectionState)
        Me.uiSignalDirection.SelectedIndex = -1
        Me.uiSignalDirection.SelectedItem = Nothing
        '
        'uiSignalThreshold
        '
        resources.ApplyResources(Me.uiSignalThreshold, "uiSignalThreshold")
        Me.uiSignalThreshold.DeviceData = Nothing
        Me.uiSignalThreshold.DeviceFormat = Nothing
        Me.uiSignalThreshold.DeviceNumIncrement = Nothing
        Me.uiSignalThreshold.DeviceNumMax = Nothing
        Me.uiSignalThreshold.DeviceNumMin = Nothing
        Me.uiSignalThreshold.DeviceNumZeroAllowed = False
        Me.uiSignalThreshold.DisplayUnitCollection = Nothing
        Me.uiSignalThreshold.IsValidObject = False
        Me.uiSignalThreshold.Name = "uiSignalThreshold"
        Me.uiSignalThreshold.RangeAttributeCollection = Nothing
        Me.uiSignalThreshold.SelectedDisplayUnitIndex = 0
        Me.uiSignalThreshold.SelectedRangeAttributesIndex = 0
        Me.uiSignalThreshold.TextBoxReadOnly = False
        Me.uiSignalThreshold.TextBoxSize = New System.Drawing.Size(160, 20)
        Me.uiSignalThreshold.Unit = Nothing
        Me.uiSignalThreshold.UseSideLabel = False
        '
        'uiCompEnabledCheck
        '
        resources.ApplyResources(Me.uiCompEnabledCheck, "uiCompEnabledCheck")
        Me.uiCompEnabledCheck.Name = "uiCompEnabledCheck"
        Me.uiCompEnabledCheck.OldState = False
        '
        'uiWarningMessage
        '
        resources.ApplyResources(Me.uiWarningMessage, "uiWarningMessage")
        Me.uiWarningMessage.BackColor = System.Drawing.Color.Red
        Me.uiWarningMessage.ForeColor = System.Drawing.Color.White
        Me.uiWarningMessage.Name = "uiWarningMessage"
        '
        'uiVoltageDependencyGroupbox
        '
        Me.uiVoltageDependencyGroupbox.Controls.Add(Me.uiRealPowerExponent)
        Me.uiVoltageDependencyGroupbox.Controls.Add(Me.uiRealPowerFilter)
        Me.uiVoltageDependencyGroupbox.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiVoltageDependencyGroupbox, "uiVoltageDependencyGroupbox")
        Me.uiVoltageDependencyGroupbox.Name = "uiVoltageDependencyGroupbox"
        Me.uiVoltageDependencyGroupbox.TabStop = False
        '
        'uiRealPowerExponent
        '
        Me.uiRealPowerExponent.ComboBoxSize = New System.Drawing.Size(160, 21)
        resources.ApplyResources(Me.uiRealPowerExponent, "uiRealPowerExponent")
        Me.uiRealPowerExponent.Name = "uiRealPowerExponent"
        Me.uiRealPowerExponent.OldState = CType(0, Basler.IXSATRO.CustomControls.ValueSelectionState)
        Me.uiRealPowerExponent.SelectedIndex = -1
        Me.uiRealPowerExponent.SelectedItem = Nothing
        '
        'uiRealPowerFilter
        '
        resources.ApplyResources(Me.uiRealPowerFilter, "uiRealPowerFilter")
        Me.uiRealPowerFilter.DeviceData = Nothing
        Me.uiRealPowerFilter.DeviceFormat = Nothing
        Me.uiRealPowerFilter.DeviceNumIncrement = Nothing
        Me.uiRealPowerFilter.DeviceNumMax = Nothing
        Me.uiRealPowerFilter.DeviceNumMin = Nothing
        Me.uiRealPowerFilter.DeviceNumZeroAllowed = False
        Me.uiRealPowerFilter.DisplayUnitCollection = Nothing
        Me.uiRealPowerFilter.IsValidObject = False
        Me.uiRealPowerFilter.Name = "uiRealPowerFilter"
        Me.uiRealPowerFilter.RangeAttributeCollection = Nothing
        Me.uiRealPowerFilter.SelectedDisplayUnitIndex = 0
        Me.uiRealPowerFilter.SelectedRangeAttributesIndex = 0
        Me.uiRealPowerFilter.TextBoxReadOnly = False
        Me.uiRealPowerFilter.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiRealPowerFilter.Unit = Nothing
        Me.uiRealPowerFilter.UseSideLabel = False
        '
        'uiPrintCurve
        '
        resources.ApplyResources(Me.uiPrintCurve, "uiPrintCurve")
        Me.uiPrintCurve.Name = "uiPrintCurve"
        Me.uiPrintCurve.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiPrintCurve.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiPrintCurve.PromptOnClick = False
        Me.uiPrintCurve.ShowFailureMessage = False
        '
        'uiSaveCurve
        '
        resources.ApplyResources(Me.uiSaveCurve, "uiSaveCurve")
        Me.uiSaveCurve.Name = "uiSaveCurve"
        Me.uiSaveCurve.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSaveCurve.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSaveCurve.PromptOnClick = False
        Me.uiSaveCurve.ShowFailureMessage = False
        '
        'LimiterView
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiPrintCurve)
        Me.Controls.Add(Me.uiSaveCurve)
        Me.Controls.Add(Me.uiVoltageDependencyGroupbox)
        Me.Controls.Add(Me.uiWarningMessage)
        Me.Controls.Add(Me.uiZedGraphControl)
        Me.Controls.Add(Me.uiCoolingCompGroupBox)
        Me.Controls.Add(Me.uiDisplayGroupBox)
        Me.Controls.Add(Me.uiPointPairsGroupBox)
        Me.Name = "LimiterView"
        Me.uiPointPairsGroupBox.ResumeLayout(False)
        Me.uiPointPairsGroupBox.PerformLayout()
        Me.uiDisplayGroupBox.ResumeLayout(False)
        Me.uiDisplayGroupBox.PerformLayout()
        Me.uiCoolingCompGroupBox.ResumeLayout(False)
        Me.uiVoltageDependencyGroupbox.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
