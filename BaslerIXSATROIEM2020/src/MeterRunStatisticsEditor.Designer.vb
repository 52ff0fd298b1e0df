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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeterRunStatisticsEditor))
        Me.FlowLayoutPanelMain = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiNumberOfStarts = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiHrsTilMntnce = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiTotalTimeHr = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiTotalTimeMin = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiUploadData = New System.Windows.Forms.Button()
        Me.uiClose = New System.Windows.Forms.Button()
        Me.FlowLayoutPanelMain.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'FlowLayoutPanelMain
        '
        resources.ApplyResources(Me.FlowLayoutPanelMain, "FlowLayoutPanelMain")
        Me.FlowLayoutPanelMain.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanelMain.Controls.Add(Me.uiNumberOfStarts)
        Me.FlowLayoutPanelMain.Controls.Add(Me.uiHrsTilMntnce)
        Me.FlowLayoutPanelMain.Controls.Add(Me.uiTotalTimeHr)
        Me.FlowLayoutPanelMain.Controls.Add(Me.uiTotalTimeMin)
        Me.FlowLayoutPanelMain.Controls.Add(Me.FlowLayoutPanel1)
        Me.FlowLayoutPanelMain.Name = "FlowLayoutPanelMain"
        '
        'uiNumberOfStarts
        '
        Me.uiNumberOfStarts.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiNumberOfStarts, "uiNumberOfStarts")
        Me.uiNumberOfStarts.Name = "uiNumberOfStarts"
        '
        'uiHrsTilMntnce
        '
        Me.uiHrsTilMntnce.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiHrsTilMntnce, "uiHrsTilMntnce")
        Me.uiHrsTilMntnce.Name = "uiHrsTilMntnce"
        '
        'uiTotalTimeHr
        '
        Me.uiTotalTimeHr.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiTotalTimeHr, "uiTotalTimeHr")
        Me.uiTotalTimeHr.Name = "uiTotalTimeHr"
        '
        'uiTotalTimeMin
        '
        Me.uiTotalTimeMin.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiTotalTimeMin, "uiTotalTimeMin")
        Me.uiTotalTimeMin.Name = "uiTotalTimeMin"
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
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FlowLayoutPanelMain As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents uiNumberOfStarts As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiHrsTilMntnce As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiTotalTimeHr As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiTotalTimeMin As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents uiUploadData As System.Windows.Forms.Button
    Friend WithEvents uiClose As System.Windows.Forms.Button
End Class
