<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MeterRunStatisticsEditor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeterRunStatisticsEditor))
        Me.FlowLayoutPanelMain = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiNumberOfStarts = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiHrsTilMntnce = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiTotalKwh = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.BaslerLabel2 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiTotalTimeMin = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.BaslerLabel1 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel5 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiTotalTimeHr = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiUnloadedTimeMin = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.BaslerLabel4 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiUnloadedTimeHr = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.BaslerLabel3 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiLoadedTimeHr = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiLoadedTimeMin = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiUploadData = New System.Windows.Forms.Button()
        Me.uiClose = New System.Windows.Forms.Button()
        Me.FlowLayoutPanelMain.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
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
        'FlowLayoutPanelMain
        '
        resources.ApplyResources(Me.FlowLayoutPanelMain, "FlowLayoutPanelMain")
        Me.FlowLayoutPanelMain.Controls.Add(Me.uiNumberOfStarts)
        Me.FlowLayoutPanelMain.Controls.Add(Me.uiHrsTilMntnce)
        Me.FlowLayoutPanelMain.Controls.Add(Me.uiTotalKwh)
        Me.FlowLayoutPanelMain.Controls.Add(Me.TableLayoutPanel1)
        Me.FlowLayoutPanelMain.Controls.Add(Me.FlowLayoutPanel1)
        Me.FlowLayoutPanelMain.Name = "FlowLayoutPanelMain"
        '
        'uiNumberOfStarts
        '
        Me.uiNumberOfStarts.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiNumberOfStarts, "uiNumberOfStarts")
        Me.uiNumberOfStarts.DeviceData = Nothing
        Me.uiNumberOfStarts.DeviceFormat = Nothing
        Me.uiNumberOfStarts.DeviceNumIncrement = Nothing
        Me.uiNumberOfStarts.DeviceNumMax = Nothing
        Me.uiNumberOfStarts.DeviceNumMin = Nothing
        Me.uiNumberOfStarts.DeviceNumZeroAllowed = False
        Me.uiNumberOfStarts.IgnoreDeviceAndSettingsRead = False
        Me.uiNumberOfStarts.IsValidObject = False
        Me.uiNumberOfStarts.Name = "uiNumberOfStarts"
        Me.uiNumberOfStarts.TextBoxReadOnly = False
        Me.uiNumberOfStarts.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiNumberOfStarts.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiNumberOfStarts.Unit = Nothing
        '
        'uiHrsTilMntnce
        '
        Me.uiHrsTilMntnce.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiHrsTilMntnce, "uiHrsTilMntnce")
        Me.uiHrsTilMntnce.DeviceData = Nothing
        Me.uiHrsTilMntnce.DeviceFormat = Nothing
        Me.uiHrsTilMntnce.DeviceNumIncrement = Nothing
        Me.uiHrsTilMntnce.DeviceNumMax = Nothing
        Me.uiHrsTilMntnce.DeviceNumMin = Nothing
        Me.uiHrsTilMntnce.DeviceNumZeroAllowed = False
        Me.uiHrsTilMntnce.IgnoreDeviceAndSettingsRead = False
        Me.uiHrsTilMntnce.IsValidObject = False
        Me.uiHrsTilMntnce.Name = "uiHrsTilMntnce"
        Me.uiHrsTilMntnce.TextBoxReadOnly = False
        Me.uiHrsTilMntnce.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiHrsTilMntnce.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiHrsTilMntnce.Unit = Nothing
        '
        'uiTotalKwh
        '
        Me.uiTotalKwh.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiTotalKwh, "uiTotalKwh")
        Me.uiTotalKwh.DeviceData = Nothing
        Me.uiTotalKwh.DeviceFormat = Nothing
        Me.uiTotalKwh.DeviceNumIncrement = Nothing
        Me.uiTotalKwh.DeviceNumMax = Nothing
        Me.uiTotalKwh.DeviceNumMin = Nothing
        Me.uiTotalKwh.DeviceNumZeroAllowed = False
        Me.uiTotalKwh.IgnoreDeviceAndSettingsRead = False
        Me.uiTotalKwh.IsValidObject = False
        Me.uiTotalKwh.Name = "uiTotalKwh"
        Me.uiTotalKwh.TextBoxReadOnly = False
        Me.uiTotalKwh.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiTotalKwh.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiTotalKwh.Unit = Nothing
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
        'BaslerLabel2
        '
        resources.ApplyResources(Me.BaslerLabel2, "BaslerLabel2")
        Me.BaslerLabel2.Name = "BaslerLabel2"
        '
        'uiTotalTimeMin
        '
        Me.uiTotalTimeMin.AllowUpDownArrows = True
        Me.uiTotalTimeMin.Description = ""
        Me.uiTotalTimeMin.DeviceData = Nothing
        Me.uiTotalTimeMin.DeviceFormat = Nothing
        Me.uiTotalTimeMin.DeviceNumIncrement = Nothing
        Me.uiTotalTimeMin.DeviceNumMax = Nothing
        Me.uiTotalTimeMin.DeviceNumMin = Nothing
        Me.uiTotalTimeMin.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiTotalTimeMin, "uiTotalTimeMin")
        Me.uiTotalTimeMin.IgnoreDeviceAndSettingsRead = False
        Me.uiTotalTimeMin.IsValidObject = False
        Me.uiTotalTimeMin.Name = "uiTotalTimeMin"
        Me.uiTotalTimeMin.Unit = Nothing
        '
        'BaslerLabel1
        '
        resources.ApplyResources(Me.BaslerLabel1, "BaslerLabel1")
        Me.BaslerLabel1.Name = "BaslerLabel1"
        '
        'BaslerLabel5
        '
        resources.ApplyResources(Me.BaslerLabel5, "BaslerLabel5")
        Me.BaslerLabel5.Name = "BaslerLabel5"
        '
        'uiTotalTimeHr
        '
        Me.uiTotalTimeHr.AllowUpDownArrows = True
        Me.uiTotalTimeHr.Description = ""
        Me.uiTotalTimeHr.DeviceData = Nothing
        Me.uiTotalTimeHr.DeviceFormat = Nothing
        Me.uiTotalTimeHr.DeviceNumIncrement = Nothing
        Me.uiTotalTimeHr.DeviceNumMax = Nothing
        Me.uiTotalTimeHr.DeviceNumMin = Nothing
        Me.uiTotalTimeHr.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiTotalTimeHr, "uiTotalTimeHr")
        Me.uiTotalTimeHr.IgnoreDeviceAndSettingsRead = False
        Me.uiTotalTimeHr.IsValidObject = False
        Me.uiTotalTimeHr.Name = "uiTotalTimeHr"
        Me.uiTotalTimeHr.Unit = Nothing
        '
        'uiUnloadedTimeMin
        '
        Me.uiUnloadedTimeMin.AllowUpDownArrows = True
        Me.uiUnloadedTimeMin.Description = ""
        Me.uiUnloadedTimeMin.DeviceData = Nothing
        Me.uiUnloadedTimeMin.DeviceFormat = Nothing
        Me.uiUnloadedTimeMin.DeviceNumIncrement = Nothing
        Me.uiUnloadedTimeMin.DeviceNumMax = Nothing
        Me.uiUnloadedTimeMin.DeviceNumMin = Nothing
        Me.uiUnloadedTimeMin.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiUnloadedTimeMin, "uiUnloadedTimeMin")
        Me.uiUnloadedTimeMin.IgnoreDeviceAndSettingsRead = False
        Me.uiUnloadedTimeMin.IsValidObject = False
        Me.uiUnloadedTimeMin.Name = "uiUnloadedTimeMin"
        Me.uiUnloadedTimeMin.Unit = Nothing
        '
        'BaslerLabel4
        '
        resources.ApplyResources(Me.BaslerLabel4, "BaslerLabel4")
        Me.BaslerLabel4.Name = "BaslerLabel4"
        '
        'uiUnloadedTimeHr
        '
        Me.uiUnloadedTimeHr.AllowUpDownArrows = True
        Me.uiUnloadedTimeHr.Description = ""
        Me.uiUnloadedTimeHr.DeviceData = Nothing
        Me.uiUnloadedTimeHr.DeviceFormat = Nothing
        Me.uiUnloadedTimeHr.DeviceNumIncrement = Nothing
        Me.uiUnloadedTimeHr.DeviceNumMax = Nothing
        Me.uiUnloadedTimeHr.DeviceNumMin = Nothing
        Me.uiUnloadedTimeHr.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiUnloadedTimeHr, "uiUnloadedTimeHr")
        Me.uiUnloadedTimeHr.IgnoreDeviceAndSettingsRead = False
        Me.uiUnloadedTimeHr.IsValidObject = False
        Me.uiUnloadedTimeHr.Name = "uiUnloadedTimeHr"
        Me.uiUnloadedTimeHr.Unit = Nothing
        '
        'BaslerLabel3
        '
        resources.ApplyResources(Me.BaslerLabel3, "BaslerLabel3")
        Me.BaslerLabel3.Name = "BaslerLabel3"
        '
        'uiLoadedTimeHr
        '
        Me.uiLoadedTimeHr.AllowUpDownArrows = True
        Me.uiLoadedTimeHr.Description = ""
        Me.uiLoadedTimeHr.DeviceData = Nothing
        Me.uiLoadedTimeHr.DeviceFormat = Nothing
        Me.uiLoadedTimeHr.DeviceNumIncrement = Nothing
        Me.uiLoadedTimeHr.DeviceNumMax = Nothing
        Me.uiLoadedTimeHr.DeviceNumMin = Nothing
        Me.uiLoadedTimeHr.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiLoadedTimeHr, "uiLoadedTimeHr")
        Me.uiLoadedTimeHr.IgnoreDeviceAndSettingsRead = False
        Me.uiLoadedTimeHr.IsValidObject = False
        Me.uiLoadedTimeHr.Name = "uiLoadedTimeHr"
        Me.uiLoadedTimeHr.Unit = Nothing
        '
        'uiLoadedTimeMin
        '
        Me.uiLoadedTimeMin.AllowUpDownArrows = True
        Me.uiLoadedTimeMin.Description = ""
        Me.uiLoadedTimeMin.DeviceData = Nothing
        Me.uiLoadedTimeMin.DeviceFormat = Nothing
        Me.uiLoadedTimeMin.DeviceNumIncrement = Nothing
        Me.uiLoadedTimeMin.DeviceNumMax = Nothing
        Me.uiLoadedTimeMin.DeviceNumMin = Nothing
        Me.uiLoadedTimeMin.DeviceNumZeroAllowed = False
        resources.ApplyResources(Me.uiLoadedTimeMin, "uiLoadedTimeMin")
        Me.uiLoadedTimeMin.IgnoreDeviceAndSettingsRead = False
        Me.uiLoadedTimeMin.IsValidObject = False
        Me.uiLoadedTimeMin.Name = "uiLoadedTimeMin"
        Me.uiLoadedTimeMin.Unit = Nothing
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.uiUploadData)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiClose)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'uiUploadData
        '
        resources.ApplyResources(Me.uiUploadData, "uiUploadData")
        Me.uiUploadData.Name = "uiUploadData"
        '
        'uiClose
        '
        resources.ApplyResources(Me.uiClose, "uiClose")
        Me.uiClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uiClose.Name = "uiClose"
        '
        'MeterRunStatisticsEditor
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.FlowLayoutPanelMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MeterRunStatisticsEditor"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.FlowLayoutPanelMain.ResumeLayout(False)
        Me.FlowLayoutPanelMain.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FlowLayoutPanelMain As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents uiNumberOfStarts As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiHrsTilMntnce As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiTotalKwh As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BaslerLabel2 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiTotalTimeMin As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents BaslerLabel1 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel5 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiTotalTimeHr As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiUnloadedTimeMin As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents BaslerLabel4 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiUnloadedTimeHr As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents BaslerLabel3 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiLoadedTimeHr As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiLoadedTimeMin As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents uiUploadData As System.Windows.Forms.Button
    Friend WithEvents uiClose As System.Windows.Forms.Button
End Class
