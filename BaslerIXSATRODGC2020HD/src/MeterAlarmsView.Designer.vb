<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MeterAlarmsView
    Inherits Basler.IXSATRO.MainLibrary.BaseMeterView

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents uiAlarmLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Private WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents uiPreAlarmLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiPreAlarmsList As Basler.IXSATRO.CustomControls.BaslerMeterListBox
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents uiAlarmsList As Basler.IXSATRO.CustomControls.BaslerMeterListBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeterAlarmsView))
        Me.uiAlarmsList = New Basler.IXSATRO.CustomControls.BaslerMeterListBox()
        Me.uiAlarmLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiPreAlarmLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiPreAlarmsList = New Basler.IXSATRO.CustomControls.BaslerMeterListBox()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiSoftAlarmReason = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.BaslerLabel1 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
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
        'uiAlarmsList
        '
        Me.uiAlarmsList.BackColor = System.Drawing.Color.Black
        Me.uiAlarmsList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.uiAlarmsList, "uiAlarmsList")
        Me.uiAlarmsList.ForeColor = System.Drawing.Color.Red
        Me.uiAlarmsList.IsAutoSized = True
        Me.uiAlarmsList.IsBitMapped = False
        Me.uiAlarmsList.MaxItemsToShow = 20
        Me.uiAlarmsList.MinItemsToShow = 5
        Me.uiAlarmsList.Name = "uiAlarmsList"
        Me.uiAlarmsList.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.uiAlarmsList.TabStop = False
        Me.uiAlarmsList.TimeUntilNextUpdate = 0
        Me.uiAlarmsList.UpdateRateMs = 5000
        '
        'uiAlarmLabel
        '
        resources.ApplyResources(Me.uiAlarmLabel, "uiAlarmLabel")
        Me.uiAlarmLabel.Name = "uiAlarmLabel"
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.FlowLayoutPanel2)
        Me.FlowLayoutPanel1.Controls.Add(Me.FlowLayoutPanel3)
        Me.FlowLayoutPanel1.Controls.Add(Me.BaslerLabel1)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiSoftAlarmReason)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'FlowLayoutPanel2
        '
        resources.ApplyResources(Me.FlowLayoutPanel2, "FlowLayoutPanel2")
        Me.FlowLayoutPanel2.Controls.Add(Me.uiPreAlarmLabel)
        Me.FlowLayoutPanel2.Controls.Add(Me.uiPreAlarmsList)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        '
        'uiPreAlarmLabel
        '
        resources.ApplyResources(Me.uiPreAlarmLabel, "uiPreAlarmLabel")
        Me.uiPreAlarmLabel.Name = "uiPreAlarmLabel"
        '
        'uiPreAlarmsList
        '
        Me.uiPreAlarmsList.BackColor = System.Drawing.Color.Black
        Me.uiPreAlarmsList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.uiPreAlarmsList, "uiPreAlarmsList")
        Me.uiPreAlarmsList.ForeColor = System.Drawing.Color.Red
        Me.uiPreAlarmsList.IsAutoSized = True
        Me.uiPreAlarmsList.IsBitMapped = False
        Me.uiPreAlarmsList.MaxItemsToShow = 20
        Me.uiPreAlarmsList.MinItemsToShow = 5
        Me.uiPreAlarmsList.Name = "uiPreAlarmsList"
        Me.uiPreAlarmsList.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.uiPreAlarmsList.TabStop = False
        Me.uiPreAlarmsList.TimeUntilNextUpdate = 0
        Me.uiPreAlarmsList.UpdateRateMs = 5000
        '
        'FlowLayoutPanel3
        '
        resources.ApplyResources(Me.FlowLayoutPanel3, "FlowLayoutPanel3")
        Me.FlowLayoutPanel3.Controls.Add(Me.uiAlarmLabel)
        Me.FlowLayoutPanel3.Controls.Add(Me.uiAlarmsList)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        '
        'uiSoftAlarmReason
        '
        resources.ApplyResources(Me.uiSoftAlarmReason, "uiSoftAlarmReason")
        Me.uiSoftAlarmReason.MeterGridColumnName = Nothing
        Me.uiSoftAlarmReason.Name = "uiSoftAlarmReason"
        Me.uiSoftAlarmReason.Strings = Nothing
        Me.uiSoftAlarmReason.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.uiSoftAlarmReason.Units = ""
        Me.uiSoftAlarmReason.UseDescription = False
        Me.uiSoftAlarmReason.UseDisplayRangeUnits = False
        Me.uiSoftAlarmReason.Value = ""
        Me.uiSoftAlarmReason.ValueLength = 611
        '
        'BaslerLabel1
        '
        resources.ApplyResources(Me.BaslerLabel1, "BaslerLabel1")
        Me.BaslerLabel1.Name = "BaslerLabel1"
        '
        'MeterAlarmsView
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.DisableAutoFont = True
        Me.Name = "MeterAlarmsView"
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents uiSoftAlarmReason As CustomControls.BaslerMeterValue
    Friend WithEvents BaslerLabel1 As CustomControls.BaslerLabel

End Class
