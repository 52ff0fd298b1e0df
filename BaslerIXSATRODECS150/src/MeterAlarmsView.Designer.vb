<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MeterAlarmsView
    Inherits Basler.IXSATRO.MainLibrary.BaseMeterView

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeterAlarmsView))
        Me.BaslerEnhancedPanel1 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiResetAlarms = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiAlarmLabel = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.uiAlarmsList = New Basler.IXSATRO.CustomControls.BaslerMeterListBox()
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
        'BaslerEnhancedPanel1
        '
        Me.BaslerEnhancedPanel1.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.Height_And_Width
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiResetAlarms)
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiAlarmLabel)
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiAlarmsList)
        resources.ApplyResources(Me.BaslerEnhancedPanel1, "BaslerEnhancedPanel1")
        Me.BaslerEnhancedPanel1.Name = "BaslerEnhancedPanel1"
        '
        'uiResetAlarms
        '
        resources.ApplyResources(Me.uiResetAlarms, "uiResetAlarms")
        Me.uiResetAlarms.Initialized = False
        Me.uiResetAlarms.Name = "uiResetAlarms"
        Me.uiResetAlarms.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiResetAlarms.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiResetAlarms.PromptOnClick = False
        Me.uiResetAlarms.ShowFailureMessage = False
        Me.uiResetAlarms.UseVisualStyleBackColor = True
        '
        'uiAlarmLabel
        '
        resources.ApplyResources(Me.uiAlarmLabel, "uiAlarmLabel")
        Me.uiAlarmLabel.Name = "uiAlarmLabel"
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
        'MeterAlarmsView
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.BaslerEnhancedPanel1)
        Me.Name = "MeterAlarmsView"
        Me.TabText = ""
        Me.BaslerEnhancedPanel1.ResumeLayout(False)
        Me.BaslerEnhancedPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BaslerEnhancedPanel1 As CustomControls.BaslerPanel
    Friend WithEvents uiResetAlarms As CustomControls.BaslerButton
    Friend WithEvents uiAlarmLabel As IXSATRO.CustomControls.BaslerTitle
    Friend WithEvents uiAlarmsList As CustomControls.BaslerMeterListBox

End Class
