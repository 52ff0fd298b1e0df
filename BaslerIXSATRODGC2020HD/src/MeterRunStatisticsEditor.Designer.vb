<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MeterRunStatisticsEditor
    Inherits AppView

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
    Private WithEvents BaslerLabel2 As Basler.IXSATRO.CustomControls.BaslerLabel
    Private WithEvents BaslerLabel1 As Basler.IXSATRO.CustomControls.BaslerLabel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeterRunStatisticsEditor))
        Me.BaslerLabel5 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel4 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel3 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiUnloadedTimeMin = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiUnloadedTimeHr = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiLoadedTimeMin = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiLoadedTimeHr = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.BaslerLabel2 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel1 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiTotalTimeMin = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiTotalTimeHr = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiHrsTilMntnce = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiNumberOfStarts = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiTotalKwh = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.BaslerLabel0 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiComDate = New System.Windows.Forms.DateTimePicker()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiUploadData = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiClose = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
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
        Me.uiToolTipController.Rounded = True
        Me.uiToolTipController.RoundRadius = 4
        '
        'BaslerLabel5
        '
        resources.ApplyResources(Me.BaslerLabel5, "BaslerLabel5")
        Me.BaslerLabel5.Name = "BaslerLabel5"
        '
        'BaslerLabel4
        '
        resources.ApplyResources(Me.BaslerLabel4, "BaslerLabel4")
        Me.BaslerLabel4.Name = "BaslerLabel4"
        '
        'BaslerLabel3
        '
        resources.ApplyResources(Me.BaslerLabel3, "BaslerLabel3")
        Me.BaslerLabel3.Name = "BaslerLabel3"
        '
        'uiUnloadedTimeMin
        '
        Me.uiUnloadedTimeMin.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiUnloadedTimeMin, "uiUnloadedTimeMin")
        Me.uiUnloadedTimeMin.Description = ""
        Me.uiUnloadedTimeMin.DeviceData = Nothing
        Me.uiUnloadedTimeMin.DeviceFormat = Nothing
        Me.uiUnloadedTimeMin.DeviceNumIncrement = Nothing
        Me.uiUnloadedTimeMin.DeviceNumMax = Nothing
        Me.uiUnloadedTimeMin.DeviceNumMin = Nothing
        Me.uiUnloadedTimeMin.DeviceNumZeroAllowed = False
        Me.uiUnloadedTimeMin.HideUnit = False
        Me.uiUnloadedTimeMin.IgnoreDeviceAndSettingsRead = False
        Me.uiUnloadedTimeMin.IsValidObject = False
        Me.uiUnloadedTimeMin.Name = "uiUnloadedTimeMin"
        Me.uiUnloadedTimeMin.SpecialAltDisplayUnit = Nothing
        Me.uiUnloadedTimeMin.SpecialDisplayUnit = Nothing
        Me.uiUnloadedTimeMin.Unit = Nothing
        Me.uiUnloadedTimeMin.UnitFormat = Nothing
        Me.uiUnloadedTimeMin.UseSpecialDisplayUnit = False
        '
        'uiUnloadedTimeHr
        '
        Me.uiUnloadedTimeHr.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiUnloadedTimeHr, "uiUnloadedTimeHr")
        Me.uiUnloadedTimeHr.Description = ""
        Me.uiUnloadedTimeHr.DeviceData = Nothing
        Me.uiUnloadedTimeHr.DeviceFormat = Nothing
        Me.uiUnloadedTimeHr.DeviceNumIncrement = Nothing
        Me.uiUnloadedTimeHr.DeviceNumMax = Nothing
        Me.uiUnloadedTimeHr.DeviceNumMin = Nothing
        Me.uiUnloadedTimeHr.DeviceNumZeroAllowed = False
        Me.uiUnloadedTimeHr.HideUnit = False
        Me.uiUnloadedTimeHr.IgnoreDeviceAndSettingsRead = False
        Me.uiUnloadedTimeHr.IsValidObject = False
        Me.uiUnloadedTimeHr.Name = "uiUnloadedTimeHr"
        Me.uiUnloadedTimeHr.SpecialAltDisplayUnit = Nothing
        Me.uiUnloadedTimeHr.SpecialDisplayUnit = Nothing
        Me.uiUnloadedTimeHr.Unit = Nothing
        Me.uiUnloadedTimeHr.UnitFormat = Nothing
        Me.uiUnloadedTimeHr.UseSpecialDisplayUnit = False
        '
        'uiLoadedTimeMin
        '
        Me.uiLoadedTimeMin.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiLoadedTimeMin, "uiLoadedTimeMin")
        Me.uiLoadedTimeMin.Description = ""
        Me.uiLoadedTimeMin.DeviceData = Nothing
        Me.uiLoadedTimeMin.DeviceFormat = Nothing
        Me.uiLoadedTimeMin.DeviceNumIncrement = Nothing
        Me.uiLoadedTimeMin.DeviceNumMax = Nothing
        Me.uiLoadedTimeMin.DeviceNumMin = Nothing
        Me.uiLoadedTimeMin.DeviceNumZeroAllowed = False
        Me.uiLoadedTimeMin.HideUnit = False
        Me.uiLoadedTimeMin.IgnoreDeviceAndSettingsRead = False
        Me.uiLoadedTimeMin.IsValidObject = False
        Me.uiLoadedTimeMin.Name = "uiLoadedTimeMin"
        Me.uiLoadedTimeMin.SpecialAltDisplayUnit = Nothing
        Me.uiLoadedTimeMin.SpecialDisplayUnit = Nothing
        Me.uiLoadedTimeMin.Unit = Nothing
        Me.uiLoadedTimeMin.UnitFormat = Nothing
        Me.uiLoadedTimeMin.UseSpecialDisplayUnit = False
        '
        'uiLoadedTimeHr
        '
        Me.uiLoadedTimeHr.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiLoadedTimeHr, "uiLoadedTimeHr")
        Me.uiLoadedTimeHr.Description = ""
        Me.uiLoadedTimeHr.DeviceData = Nothing
        Me.uiLoadedTimeHr.DeviceFormat = Nothing
        Me.uiLoadedTimeHr.DeviceNumIncrement = Nothing
        Me.uiLoadedTimeHr.DeviceNumMax = Nothing
        Me.uiLoadedTimeHr.DeviceNumMin = Nothing
        Me.uiLoadedTimeHr.DeviceNumZeroAllowed = False
        Me.uiLoadedTimeHr.HideUnit = False
        Me.uiLoadedTimeHr.IgnoreDeviceAndSettingsRead = False
        Me.uiLoadedTimeHr.IsValidObject = False
        Me.uiLoadedTimeHr.Name = "uiLoadedTimeHr"
        Me.uiLoadedTimeHr.SpecialAltDisplayUnit = Nothing
        Me.uiLoadedTimeHr.SpecialDisplayUnit = Nothing
        Me.uiLoadedTimeHr.Unit = Nothing
        Me.uiLoadedTimeHr.UnitFormat = Nothing
        Me.uiLoadedTimeHr.UseSpecialDisplayUnit = False
        '
        'BaslerLabel2
        '
        resources.ApplyResources(Me.BaslerLabel2, "BaslerLabel2")
        Me.BaslerLabel2.Name = "BaslerLabel2"
        '
        'BaslerLabel1
        '
        resources.ApplyResources(Me.BaslerLabel1, "BaslerLabel1")
        Me.BaslerLabel1.Name = "BaslerLabel1"
        '
        'uiTotalTimeMin
        '
        Me.uiTotalTimeMin.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiTotalTimeMin, "uiTotalTimeMin")
        Me.uiTotalTimeMin.Description = ""
        Me.uiTotalTimeMin.DeviceData = Nothing
        Me.uiTotalTimeMin.DeviceFormat = Nothing
        Me.uiTotalTimeMin.DeviceNumIncrement = Nothing
        Me.uiTotalTimeMin.DeviceNumMax = Nothing
        Me.uiTotalTimeMin.DeviceNumMin = Nothing
        Me.uiTotalTimeMin.DeviceNumZeroAllowed = False
        Me.uiTotalTimeMin.HideUnit = False
        Me.uiTotalTimeMin.IgnoreDeviceAndSettingsRead = False
        Me.uiTotalTimeMin.IsValidObject = False
        Me.uiTotalTimeMin.Name = "uiTotalTimeMin"
        Me.uiTotalTimeMin.SpecialAltDisplayUnit = Nothing
        Me.uiTotalTimeMin.SpecialDisplayUnit = Nothing
        Me.uiTotalTimeMin.Unit = Nothing
        Me.uiTotalTimeMin.UnitFormat = Nothing
        Me.uiTotalTimeMin.UseSpecialDisplayUnit = False
        '
        'uiTotalTimeHr
        '
        Me.uiTotalTimeHr.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiTotalTimeHr, "uiTotalTimeHr")
        Me.uiTotalTimeHr.Description = ""
        Me.uiTotalTimeHr.DeviceData = Nothing
        Me.uiTotalTimeHr.DeviceFormat = Nothing
        Me.uiTotalTimeHr.DeviceNumIncrement = Nothing
        Me.uiTotalTimeHr.DeviceNumMax = Nothing
        Me.uiTotalTimeHr.DeviceNumMin = Nothing
        Me.uiTotalTimeHr.DeviceNumZeroAllowed = False
        Me.uiTotalTimeHr.HideUnit = False
        Me.uiTotalTimeHr.IgnoreDeviceAndSettingsRead = False
        Me.uiTotalTimeHr.IsValidObject = False
        Me.uiTotalTimeHr.Name = "uiTotalTimeHr"
        Me.uiTotalTimeHr.SpecialAltDisplayUnit = Nothing
        Me.uiTotalTimeHr.SpecialDisplayUnit = Nothing
        Me.uiTotalTimeHr.Unit = Nothing
        Me.uiTotalTimeHr.UnitFormat = Nothing
        Me.uiTotalTimeHr.UseSpecialDisplayUnit = False
        '
        'uiHrsTilMntnce
        '
        Me.uiHrsTilMntnce.AllowUpDownArrows = True
        Me.uiHrsTilMntnce.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiHrsTilMntnce, "uiHrsTilMntnce")
        Me.uiHrsTilMntnce.DeviceData = Nothing
        Me.uiHrsTilMntnce.DeviceFormat = Nothing
        Me.uiHrsTilMntnce.DeviceNumIncrement = Nothing
        Me.uiHrsTilMntnce.DeviceNumMax = Nothing
        Me.uiHrsTilMntnce.DeviceNumMin = Nothing
        Me.uiHrsTilMntnce.DeviceNumZeroAllowed = False
        Me.uiHrsTilMntnce.HideUnit = False
        Me.uiHrsTilMntnce.IgnoreDeviceAndSettingsRead = False
        Me.uiHrsTilMntnce.IsValidObject = False
        Me.uiHrsTilMntnce.Name = "uiHrsTilMntnce"
        Me.uiHrsTilMntnce.SpecialAltDisplayUnit = Nothing
        Me.uiHrsTilMntnce.SpecialDisplayUnit = Nothing
        Me.uiHrsTilMntnce.TextBoxReadOnly = False
        Me.uiHrsTilMntnce.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiHrsTilMntnce.TextBoxSize = New System.Drawing.Size(132, 20)
        Me.uiHrsTilMntnce.Unit = Nothing
        Me.uiHrsTilMntnce.UnitFormat = Nothing
        Me.uiHrsTilMntnce.UseSpecialDisplayUnit = False
        '
        'uiNumberOfStarts
        '
        Me.uiNumberOfStarts.AllowUpDownArrows = True
        Me.uiNumberOfStarts.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiNumberOfStarts, "uiNumberOfStarts")
        Me.uiNumberOfStarts.DeviceData = Nothing
        Me.uiNumberOfStarts.DeviceFormat = Nothing
        Me.uiNumberOfStarts.DeviceNumIncrement = Nothing
        Me.uiNumberOfStarts.DeviceNumMax = Nothing
        Me.uiNumberOfStarts.DeviceNumMin = Nothing
        Me.uiNumberOfStarts.DeviceNumZeroAllowed = False
        Me.uiNumberOfStarts.HideUnit = False
        Me.uiNumberOfStarts.IgnoreDeviceAndSettingsRead = False
        Me.uiNumberOfStarts.IsValidObject = False
        Me.uiNumberOfStarts.Name = "uiNumberOfStarts"
        Me.uiNumberOfStarts.SpecialAltDisplayUnit = Nothing
        Me.uiNumberOfStarts.SpecialDisplayUnit = Nothing
        Me.uiNumberOfStarts.TextBoxReadOnly = False
        Me.uiNumberOfStarts.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiNumberOfStarts.TextBoxSize = New System.Drawing.Size(132, 20)
        Me.uiNumberOfStarts.Unit = Nothing
        Me.uiNumberOfStarts.UnitFormat = Nothing
        Me.uiNumberOfStarts.UseSpecialDisplayUnit = False
        '
        'uiTotalKwh
        '
        Me.uiTotalKwh.AllowUpDownArrows = True
        Me.uiTotalKwh.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiTotalKwh, "uiTotalKwh")
        Me.uiTotalKwh.DeviceData = Nothing
        Me.uiTotalKwh.DeviceFormat = Nothing
        Me.uiTotalKwh.DeviceNumIncrement = Nothing
        Me.uiTotalKwh.DeviceNumMax = Nothing
        Me.uiTotalKwh.DeviceNumMin = Nothing
        Me.uiTotalKwh.DeviceNumZeroAllowed = False
        Me.uiTotalKwh.HideUnit = False
        Me.uiTotalKwh.IgnoreDeviceAndSettingsRead = False
        Me.uiTotalKwh.IsValidObject = False
        Me.uiTotalKwh.Name = "uiTotalKwh"
        Me.uiTotalKwh.SpecialAltDisplayUnit = Nothing
        Me.uiTotalKwh.SpecialDisplayUnit = Nothing
        Me.uiTotalKwh.TextBoxReadOnly = False
        Me.uiTotalKwh.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiTotalKwh.TextBoxSize = New System.Drawing.Size(132, 20)
        Me.uiTotalKwh.Unit = Nothing
        Me.uiTotalKwh.UnitFormat = Nothing
        Me.uiTotalKwh.UseSpecialDisplayUnit = False
        '
        'BaslerLabel0
        '
        resources.ApplyResources(Me.BaslerLabel0, "BaslerLabel0")
        Me.BaslerLabel0.Name = "BaslerLabel0"
        '
        'uiComDate
        '
        resources.ApplyResources(Me.uiComDate, "uiComDate")
        Me.uiComDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.uiComDate.MaxDate = New Date(2099, 12, 31, 0, 0, 0, 0)
        Me.uiComDate.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.uiComDate.Name = "uiComDate"
        Me.uiComDate.ShowUpDown = True
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.BaslerLabel0)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiComDate)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiNumberOfStarts)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiHrsTilMntnce)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiTotalKwh)
        Me.FlowLayoutPanel1.Controls.Add(Me.TableLayoutPanel1)
        Me.FlowLayoutPanel1.Controls.Add(Me.FlowLayoutPanel2)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.BaslerLabel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiTotalTimeMin, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.BaslerLabel1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.BaslerLabel5, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.uiTotalTimeHr, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiUnloadedTimeMin, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.BaslerLabel4, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiUnloadedTimeHr, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.BaslerLabel3, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiLoadedTimeHr, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiLoadedTimeMin, 1, 2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'FlowLayoutPanel2
        '
        resources.ApplyResources(Me.FlowLayoutPanel2, "FlowLayoutPanel2")
        Me.FlowLayoutPanel2.Controls.Add(Me.uiUploadData)
        Me.FlowLayoutPanel2.Controls.Add(Me.uiClose)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        '
        'uiUploadData
        '
        resources.ApplyResources(Me.uiUploadData, "uiUploadData")
        Me.uiUploadData.Initialized = False
        Me.uiUploadData.Name = "uiUploadData"
        Me.uiUploadData.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiUploadData.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiUploadData.PromptOnClick = False
        Me.uiUploadData.ShowFailureMessage = False
        Me.uiUploadData.UseVisualStyleBackColor = True
        '
        'uiClose
        '
        resources.ApplyResources(Me.uiClose, "uiClose")
        Me.uiClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uiClose.Initialized = False
        Me.uiClose.Name = "uiClose"
        Me.uiClose.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiClose.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiClose.PromptOnClick = False
        Me.uiClose.ShowFailureMessage = False
        Me.uiClose.UseVisualStyleBackColor = True
        '
        'MeterRunStatisticsEditor
        '
        Me.AcceptButton = Me.uiClose
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.uiClose
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MeterRunStatisticsEditor"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.TabText = "Cumulative Run Statistics"
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents BaslerLabel0 As Basler.IXSATRO.CustomControls.BaslerLabel
    Private WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents BaslerLabel5 As Basler.IXSATRO.CustomControls.BaslerLabel
    Private WithEvents BaslerLabel4 As Basler.IXSATRO.CustomControls.BaslerLabel
    Private WithEvents BaslerLabel3 As Basler.IXSATRO.CustomControls.BaslerLabel
    Private WithEvents uiUploadData As Basler.IXSATRO.CustomControls.BaslerButton
    Private WithEvents uiClose As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiUnloadedTimeMin As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiUnloadedTimeHr As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiLoadedTimeMin As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiLoadedTimeHr As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiTotalTimeMin As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiTotalTimeHr As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiHrsTilMntnce As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiNumberOfStarts As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiTotalKwh As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiComDate As System.Windows.Forms.DateTimePicker
End Class
