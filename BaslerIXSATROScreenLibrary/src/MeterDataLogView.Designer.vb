<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MeterDataLogView
    Inherits Basler.IXSATRO.MainLibrary.BaseMeterView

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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeterDataLogView))
        Me.uiRecords = New Basler.IXSATRO.CustomControls.BaslerListView(Me.components)
        Me.LogNumber = New System.Windows.Forms.ColumnHeader
        Me.Points = New System.Windows.Forms.ColumnHeader
        Me.RecordDate = New System.Windows.Forms.ColumnHeader
        Me.Time = New System.Windows.Forms.ColumnHeader
        Me.RecordType = New System.Windows.Forms.ColumnHeader
        Me.uiSummary = New System.Windows.Forms.RichTextBox
        Me.BaslerLabel1 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.BaslerLabel2 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiMainPanel = New Basler.IXSATRO.CustomControls.BaslerPanel
        Me.uiTopGroup = New Basler.IXSATRO.CustomControls.BaslerPanel
        Me.uiButtonGroup = New Basler.IXSATRO.CustomControls.BaslerPanel
        Me.uiPrintSummary = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiTriggerRecord = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiPrintRecord = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiResetNew = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiStopRecord = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiDownLoad = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiResetTotal = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiRefresh = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiRadioGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.uiBinaryComtrade = New Basler.IXSATRO.CustomControls.BaslerRadioControl
        Me.uiAsciiComtrade = New Basler.IXSATRO.CustomControls.BaslerRadioControl
        Me.uiAsciiLog = New Basler.IXSATRO.CustomControls.BaslerRadioControl
        Me.uiMainPanel.SuspendLayout()
        Me.uiTopGroup.SuspendLayout()
        Me.uiButtonGroup.SuspendLayout()
        Me.uiRadioGroup.SuspendLayout()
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
        'uiRecords
        '
        Me.uiRecords.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.LogNumber, Me.Points, Me.RecordDate, Me.Time, Me.RecordType})
        resources.ApplyResources(Me.uiRecords, "uiRecords")
        Me.uiRecords.FullRowSelect = True
        Me.uiRecords.GridLines = True
        Me.uiRecords.HideSelection = False
        Me.uiRecords.MultiSelect = False
        Me.uiRecords.Name = "uiRecords"
        Me.uiRecords.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.uiRecords.UseCompatibleStateImageBehavior = False
        Me.uiRecords.View = System.Windows.Forms.View.Details
        '
        'LogNumber
        '
        resources.ApplyResources(Me.LogNumber, "LogNumber")
        '
        'Points
        '
        resources.ApplyResources(Me.Points, "Points")
        '
        'RecordDate
        '
        resources.ApplyResources(Me.RecordDate, "RecordDate")
        '
        'Time
        '
        resources.ApplyResources(Me.Time, "Time")
        '
        'RecordType
        '
        resources.ApplyResources(Me.RecordType, "RecordType")
        '
        'uiSummary
        '
        resources.ApplyResources(Me.uiSummary, "uiSummary")
        Me.uiSummary.Name = "uiSummary"
        Me.uiSummary.ReadOnly = True
        '
        'BaslerLabel1
        '
        resources.ApplyResources(Me.BaslerLabel1, "BaslerLabel1")
        Me.BaslerLabel1.Name = "BaslerLabel1"
        '
        'BaslerLabel2
        '
        resources.ApplyResources(Me.BaslerLabel2, "BaslerLabel2")
        Me.BaslerLabel2.Name = "BaslerLabel2"
        '
        'uiMainPanel
        '
        resources.ApplyResources(Me.uiMainPanel, "uiMainPanel")
        Me.uiMainPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.IgnoreWidthProperty
        Me.uiMainPanel.Controls.Add(Me.uiTopGroup)
        Me.uiMainPanel.Controls.Add(Me.BaslerLabel1)
        Me.uiMainPanel.Controls.Add(Me.uiSummary)
        Me.uiMainPanel.Controls.Add(Me.BaslerLabel2)
        Me.uiMainPanel.Controls.Add(Me.uiRecords)
        Me.uiMainPanel.Name = "uiMainPanel"
        '
        'uiTopGroup
        '
        Me.uiTopGroup.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.IgnoreWidthProperty
        Me.uiTopGroup.ContainerNumberofColumns = 2
        Me.uiTopGroup.Controls.Add(Me.uiButtonGroup)
        Me.uiTopGroup.Controls.Add(Me.uiRadioGroup)
        resources.ApplyResources(Me.uiTopGroup, "uiTopGroup")
        Me.uiTopGroup.Name = "uiTopGroup"
        '
        'uiButtonGroup
        '
        resources.ApplyResources(Me.uiButtonGroup, "uiButtonGroup")
        Me.uiButtonGroup.ColumnNumber = 2
        Me.uiButtonGroup.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.IgnoreWidthProperty
        Me.uiButtonGroup.ContainerNumberofColumns = 4
        Me.uiButtonGroup.ContainerSpacingHorizontal = "14"
        Me.uiButtonGroup.Controls.Add(Me.uiPrintSummary)
        Me.uiButtonGroup.Controls.Add(Me.uiTriggerRecord)
        Me.uiButtonGroup.Controls.Add(Me.uiPrintRecord)
        Me.uiButtonGroup.Controls.Add(Me.uiResetNew)
        Me.uiButtonGroup.Controls.Add(Me.uiStopRecord)
        Me.uiButtonGroup.Controls.Add(Me.uiDownLoad)
        Me.uiButtonGroup.Controls.Add(Me.uiResetTotal)
        Me.uiButtonGroup.Controls.Add(Me.uiRefresh)
        Me.uiButtonGroup.Name = "uiButtonGroup"
        '
        'uiPrintSummary
        '
        Me.uiPrintSummary.ColumnNumber = 4
        resources.ApplyResources(Me.uiPrintSummary, "uiPrintSummary")
        Me.uiPrintSummary.Initialized = False
        Me.uiPrintSummary.Name = "uiPrintSummary"
        Me.uiPrintSummary.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiPrintSummary.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiPrintSummary.PromptOnClick = False
        Me.uiPrintSummary.ShowFailureMessage = False
        '
        'uiTriggerRecord
        '
        Me.uiTriggerRecord.ColumnNumber = 3
        resources.ApplyResources(Me.uiTriggerRecord, "uiTriggerRecord")
        Me.uiTriggerRecord.Initialized = False
        Me.uiTriggerRecord.Name = "uiTriggerRecord"
        Me.uiTriggerRecord.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiTriggerRecord.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiTriggerRecord.PromptOnClick = False
        Me.uiTriggerRecord.ShowFailureMessage = False
        '
        'uiPrintRecord
        '
        Me.uiPrintRecord.ColumnNumber = 4
        resources.ApplyResources(Me.uiPrintRecord, "uiPrintRecord")
        Me.uiPrintRecord.Initialized = False
        Me.uiPrintRecord.Name = "uiPrintRecord"
        Me.uiPrintRecord.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiPrintRecord.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiPrintRecord.PromptOnClick = False
        Me.uiPrintRecord.ShowFailureMessage = False
        '
        'uiResetNew
        '
        Me.uiResetNew.ColumnNumber = 2
        resources.ApplyResources(Me.uiResetNew, "uiResetNew")
        Me.uiResetNew.Initialized = False
        Me.uiResetNew.Name = "uiResetNew"
        Me.uiResetNew.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiResetNew.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiResetNew.PromptOnClick = False
        Me.uiResetNew.ShowFailureMessage = False
        '
        'uiStopRecord
        '
        Me.uiStopRecord.ColumnNumber = 3
        resources.ApplyResources(Me.uiStopRecord, "uiStopRecord")
        Me.uiStopRecord.Initialized = False
        Me.uiStopRecord.Name = "uiStopRecord"
        Me.uiStopRecord.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiStopRecord.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiStopRecord.PromptOnClick = False
        Me.uiStopRecord.ShowFailureMessage = False
        '
        'uiDownLoad
        '
        resources.ApplyResources(Me.uiDownLoad, "uiDownLoad")
        Me.uiDownLoad.Initialized = False
        Me.uiDownLoad.Name = "uiDownLoad"
        Me.uiDownLoad.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiDownLoad.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiDownLoad.PromptOnClick = False
        Me.uiDownLoad.ShowFailureMessage = False
        '
        'uiResetTotal
        '
        Me.uiResetTotal.ColumnNumber = 2
        resources.ApplyResources(Me.uiResetTotal, "uiResetTotal")
        Me.uiResetTotal.Initialized = False
        Me.uiResetTotal.Name = "uiResetTotal"
        Me.uiResetTotal.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiResetTotal.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiResetTotal.PromptOnClick = False
        Me.uiResetTotal.ShowFailureMessage = False
        '
        'uiRefresh
        '
        resources.ApplyResources(Me.uiRefresh, "uiRefresh")
        Me.uiRefresh.Initialized = False
        Me.uiRefresh.Name = "uiRefresh"
        Me.uiRefresh.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiRefresh.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiRefresh.PromptOnClick = False
        Me.uiRefresh.ShowFailureMessage = False
        '
        'uiRadioGroup
        '
        Me.uiRadioGroup.Controls.Add(Me.uiBinaryComtrade)
        Me.uiRadioGroup.Controls.Add(Me.uiAsciiComtrade)
        Me.uiRadioGroup.Controls.Add(Me.uiAsciiLog)
        Me.uiRadioGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiRadioGroup, "uiRadioGroup")
        Me.uiRadioGroup.Name = "uiRadioGroup"
        Me.uiRadioGroup.TabStop = False
        '
        'uiBinaryComtrade
        '
        resources.ApplyResources(Me.uiBinaryComtrade, "uiBinaryComtrade")
        Me.uiBinaryComtrade.Description = "Binary COMTRADE"
        Me.uiBinaryComtrade.Name = "uiBinaryComtrade"
        Me.uiBinaryComtrade.TabStop = True
        '
        'uiAsciiComtrade
        '
        resources.ApplyResources(Me.uiAsciiComtrade, "uiAsciiComtrade")
        Me.uiAsciiComtrade.Description = "ASCII COMTRADE"
        Me.uiAsciiComtrade.Name = "uiAsciiComtrade"
        Me.uiAsciiComtrade.TabStop = True
        '
        'uiAsciiLog
        '
        resources.ApplyResources(Me.uiAsciiLog, "uiAsciiLog")
        Me.uiAsciiLog.Description = "ASCII Log"
        Me.uiAsciiLog.Name = "uiAsciiLog"
        Me.uiAsciiLog.TabStop = True
        '
        'MeterDataLogView
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiMainPanel)
        Me.Name = "MeterDataLogView"
        Me.ShowInTaskbar = False
        Me.TabText = "View/Download Data Log Files"
        Me.uiMainPanel.ResumeLayout(False)
        Me.uiMainPanel.PerformLayout()
        Me.uiTopGroup.ResumeLayout(False)
        Me.uiTopGroup.PerformLayout()
        Me.uiButtonGroup.ResumeLayout(False)
        Me.uiRadioGroup.ResumeLayout(False)
        Me.uiRadioGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents BaslerButton4 As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents BaslerButton5 As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents BaslerButton6 As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents LogNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents Points As System.Windows.Forms.ColumnHeader
    Friend WithEvents RecordDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents uiRecords As Basler.IXSATRO.CustomControls.BaslerListView
    Friend WithEvents uiSummary As System.Windows.Forms.RichTextBox
    Friend WithEvents BaslerLabel1 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel2 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents RecordType As System.Windows.Forms.ColumnHeader
    Private WithEvents uiMainPanel As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents uiTopGroup As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents uiButtonGroup As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents uiPrintSummary As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiTriggerRecord As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiPrintRecord As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiResetNew As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiStopRecord As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiDownLoad As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiResetTotal As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiRefresh As Basler.IXSATRO.CustomControls.BaslerButton
    Private WithEvents uiRadioGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiBinaryComtrade As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiAsciiComtrade As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiAsciiLog As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents Time As System.Windows.Forms.ColumnHeader
End Class
