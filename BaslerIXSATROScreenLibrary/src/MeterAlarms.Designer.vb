<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MeterAlarms
    Inherits MainLibrary.BaseMeterView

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

    Friend WithEvents uiMajorAlarmGroupBox As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiResetMajorAlarms As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiMajorAlarmsList As Basler.IXSATRO.CustomControls.BaslerMeterListBox
    Friend WithEvents uiMinorAlarmGroupBox As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiResetMinorAlarms As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiRelayAlarmsGroupBox As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiResetRelayAlarms As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiRelayAlarmsList As Basler.IXSATRO.CustomControls.BaslerMeterListBox
    Friend WithEvents uiMinorAlarmsList As Basler.IXSATRO.CustomControls.BaslerMeterListBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeterAlarms))
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiMajorAlarmGroupBox = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiResetMajorAlarms = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiMajorAlarmsList = New Basler.IXSATRO.CustomControls.BaslerMeterListBox()
        Me.uiMinorAlarmGroupBox = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiResetMinorAlarms = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiMinorAlarmsList = New Basler.IXSATRO.CustomControls.BaslerMeterListBox()
        Me.uiLogicAlarmsGroupBox = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiResetLogicAlarms = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiLogicAlarmsList = New Basler.IXSATRO.CustomControls.BaslerMeterListBox()
        Me.uiRelayAlarmsGroupBox = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiResetRelayAlarms = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiRelayAlarmsList = New Basler.IXSATRO.CustomControls.BaslerMeterListBox()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.uiMajorAlarmGroupBox.SuspendLayout()
        Me.uiMinorAlarmGroupBox.SuspendLayout()
        Me.uiLogicAlarmsGroupBox.SuspendLayout()
        Me.uiRelayAlarmsGroupBox.SuspendLayout()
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
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.uiMajorAlarmGroupBox)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiMinorAlarmGroupBox)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiLogicAlarmsGroupBox)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiRelayAlarmsGroupBox)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'uiMajorAlarmGroupBox
        '
        Me.uiMajorAlarmGroupBox.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.HorizontalTable
        Me.uiMajorAlarmGroupBox.Controls.Add(Me.uiResetMajorAlarms)
        Me.uiMajorAlarmGroupBox.Controls.Add(Me.uiMajorAlarmsList)
        Me.uiMajorAlarmGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiMajorAlarmGroupBox, "uiMajorAlarmGroupBox")
        Me.uiMajorAlarmGroupBox.Name = "uiMajorAlarmGroupBox"
        Me.uiMajorAlarmGroupBox.TabStop = False
        '
        'uiResetMajorAlarms
        '
        resources.ApplyResources(Me.uiResetMajorAlarms, "uiResetMajorAlarms")
        Me.uiResetMajorAlarms.HandlesSizing = False
        Me.uiResetMajorAlarms.Initialized = False
        Me.uiResetMajorAlarms.Name = "uiResetMajorAlarms"
        Me.uiResetMajorAlarms.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiResetMajorAlarms.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiResetMajorAlarms.PromptOnClick = False
        Me.uiResetMajorAlarms.ShowFailureMessage = False
        Me.uiResetMajorAlarms.UseVisualStyleBackColor = True
        '
        'uiMajorAlarmsList
        '
        Me.uiMajorAlarmsList.BackColor = System.Drawing.Color.Black
        Me.uiMajorAlarmsList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.uiMajorAlarmsList, "uiMajorAlarmsList")
        Me.uiMajorAlarmsList.ForeColor = System.Drawing.Color.Red
        Me.uiMajorAlarmsList.IsAutoSized = True
        Me.uiMajorAlarmsList.IsBitMapped = False
        Me.uiMajorAlarmsList.MaxItemsToShow = 20
        Me.uiMajorAlarmsList.MinItemsToShow = 5
        Me.uiMajorAlarmsList.Name = "uiMajorAlarmsList"
        Me.uiMajorAlarmsList.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.uiMajorAlarmsList.TabStop = False
        Me.uiMajorAlarmsList.TimeUntilNextUpdate = 0
        Me.uiMajorAlarmsList.UpdateRateMs = 5000
        '
        'uiMinorAlarmGroupBox
        '
        Me.uiMinorAlarmGroupBox.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.HorizontalTable
        Me.uiMinorAlarmGroupBox.Controls.Add(Me.uiResetMinorAlarms)
        Me.uiMinorAlarmGroupBox.Controls.Add(Me.uiMinorAlarmsList)
        Me.uiMinorAlarmGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiMinorAlarmGroupBox, "uiMinorAlarmGroupBox")
        Me.uiMinorAlarmGroupBox.Name = "uiMinorAlarmGroupBox"
        Me.uiMinorAlarmGroupBox.TabStop = False
        '
        'uiResetMinorAlarms
        '
        resources.ApplyResources(Me.uiResetMinorAlarms, "uiResetMinorAlarms")
        Me.uiResetMinorAlarms.HandlesSizing = False
        Me.uiResetMinorAlarms.Initialized = False
        Me.uiResetMinorAlarms.Name = "uiResetMinorAlarms"
        Me.uiResetMinorAlarms.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiResetMinorAlarms.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiResetMinorAlarms.PromptOnClick = False
        Me.uiResetMinorAlarms.ShowFailureMessage = False
        Me.uiResetMinorAlarms.UseVisualStyleBackColor = True
        '
        'uiMinorAlarmsList
        '
        Me.uiMinorAlarmsList.BackColor = System.Drawing.Color.Black
        Me.uiMinorAlarmsList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.uiMinorAlarmsList, "uiMinorAlarmsList")
        Me.uiMinorAlarmsList.ForeColor = System.Drawing.Color.Red
        Me.uiMinorAlarmsList.IsAutoSized = True
        Me.uiMinorAlarmsList.IsBitMapped = False
        Me.uiMinorAlarmsList.MaxItemsToShow = 20
        Me.uiMinorAlarmsList.MinItemsToShow = 5
        Me.uiMinorAlarmsList.Name = "uiMinorAlarmsList"
        Me.uiMinorAlarmsList.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.uiMinorAlarmsList.TabStop = False
        Me.uiMinorAlarmsList.TimeUntilNextUpdate = 0
        Me.uiMinorAlarmsList.UpdateRateMs = 5000
        '
        'uiLogicAlarmsGroupBox
        '
        Me.uiLogicAlarmsGroupBox.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.HorizontalTable
        Me.uiLogicAlarmsGroupBox.Controls.Add(Me.uiResetLogicAlarms)
        Me.uiLogicAlarmsGroupBox.Controls.Add(Me.uiLogicAlarmsList)
        Me.uiLogicAlarmsGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiLogicAlarmsGroupBox, "uiLogicAlarmsGroupBox")
        Me.uiLogicAlarmsGroupBox.Name = "uiLogicAlarmsGroupBox"
        Me.uiLogicAlarmsGroupBox.TabStop = False
        '
        'uiResetLogicAlarms
        '
        resources.ApplyResources(Me.uiResetLogicAlarms, "uiResetLogicAlarms")
        Me.uiResetLogicAlarms.HandlesSizing = False
        Me.uiResetLogicAlarms.Initialized = False
        Me.uiResetLogicAlarms.Name = "uiResetLogicAlarms"
        Me.uiResetLogicAlarms.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiResetLogicAlarms.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiResetLogicAlarms.PromptOnClick = False
        Me.uiResetLogicAlarms.ShowFailureMessage = False
        Me.uiResetLogicAlarms.UseVisualStyleBackColor = True
        '
        'uiLogicAlarmsList
        '
        Me.uiLogicAlarmsList.BackColor = System.Drawing.Color.Black
        Me.uiLogicAlarmsList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.uiLogicAlarmsList, "uiLogicAlarmsList")
        Me.uiLogicAlarmsList.ForeColor = System.Drawing.Color.Red
        Me.uiLogicAlarmsList.IsAutoSized = True
        Me.uiLogicAlarmsList.IsBitMapped = False
        Me.uiLogicAlarmsList.MaxItemsToShow = 20
        Me.uiLogicAlarmsList.MinItemsToShow = 5
        Me.uiLogicAlarmsList.Name = "uiLogicAlarmsList"
        Me.uiLogicAlarmsList.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.uiLogicAlarmsList.TabStop = False
        Me.uiLogicAlarmsList.TimeUntilNextUpdate = 0
        Me.uiLogicAlarmsList.UpdateRateMs = 5000
        '
        'uiRelayAlarmsGroupBox
        '
        Me.uiRelayAlarmsGroupBox.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.HorizontalTable
        Me.uiRelayAlarmsGroupBox.Controls.Add(Me.uiResetRelayAlarms)
        Me.uiRelayAlarmsGroupBox.Controls.Add(Me.uiRelayAlarmsList)
        Me.uiRelayAlarmsGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiRelayAlarmsGroupBox, "uiRelayAlarmsGroupBox")
        Me.uiRelayAlarmsGroupBox.Name = "uiRelayAlarmsGroupBox"
        Me.uiRelayAlarmsGroupBox.TabStop = False
        '
        'uiResetRelayAlarms
        '
        resources.ApplyResources(Me.uiResetRelayAlarms, "uiResetRelayAlarms")
        Me.uiResetRelayAlarms.HandlesSizing = False
        Me.uiResetRelayAlarms.Initialized = False
        Me.uiResetRelayAlarms.Name = "uiResetRelayAlarms"
        Me.uiResetRelayAlarms.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiResetRelayAlarms.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiResetRelayAlarms.PromptOnClick = False
        Me.uiResetRelayAlarms.ShowFailureMessage = False
        Me.uiResetRelayAlarms.UseVisualStyleBackColor = True
        '
        'uiRelayAlarmsList
        '
        Me.uiRelayAlarmsList.BackColor = System.Drawing.Color.Black
        Me.uiRelayAlarmsList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.uiRelayAlarmsList, "uiRelayAlarmsList")
        Me.uiRelayAlarmsList.ForeColor = System.Drawing.Color.Red
        Me.uiRelayAlarmsList.IsAutoSized = True
        Me.uiRelayAlarmsList.IsBitMapped = False
        Me.uiRelayAlarmsList.MaxItemsToShow = 20
        Me.uiRelayAlarmsList.MinItemsToShow = 5
        Me.uiRelayAlarmsList.Name = "uiRelayAlarmsList"
        Me.uiRelayAlarmsList.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.uiRelayAlarmsList.TabStop = False
        Me.uiRelayAlarmsList.TimeUntilNextUpdate = 0
        Me.uiRelayAlarmsList.UpdateRateMs = 5000
        '
        'MeterAlarms
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Name = "MeterAlarms"
        Me.TabText = ""
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.uiMajorAlarmGroupBox.ResumeLayout(False)
        Me.uiMinorAlarmGroupBox.ResumeLayout(False)
        Me.uiLogicAlarmsGroupBox.ResumeLayout(False)
        Me.uiRelayAlarmsGroupBox.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents uiLogicAlarmsGroupBox As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiResetLogicAlarms As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiLogicAlarmsList As Basler.IXSATRO.CustomControls.BaslerMeterListBox
End Class
