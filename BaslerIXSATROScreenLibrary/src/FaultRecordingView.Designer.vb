<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FaultRecordingView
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

  Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
  Friend WithEvents ListView1 As System.Windows.Forms.ListView
  Friend WithEvents BaslerButton4 As Basler.IXSATRO.CustomControls.BaslerButton
  Friend WithEvents BaslerButton5 As Basler.IXSATRO.CustomControls.BaslerButton
  Friend WithEvents BaslerButton6 As Basler.IXSATRO.CustomControls.BaslerButton
  Friend WithEvents uiDownload As Basler.IXSATRO.CustomControls.BaslerButton
  Friend WithEvents uiTitleLine As Basler.IXSATRO.CustomControls.BaslerLabel
  Friend WithEvents FaultNumber As System.Windows.Forms.ColumnHeader
  Friend WithEvents FaultDate As System.Windows.Forms.ColumnHeader
  Friend WithEvents Time As System.Windows.Forms.ColumnHeader
  Friend WithEvents EventType As System.Windows.Forms.ColumnHeader
  Friend WithEvents OscReports As System.Windows.Forms.ColumnHeader
  Friend WithEvents uiViewFaultGroup As System.Windows.Forms.GroupBox
  Friend WithEvents uiExit As Basler.IXSATRO.CustomControls.BaslerButton
  Friend WithEvents uiTrigger As Basler.IXSATRO.CustomControls.BaslerButton
  Friend WithEvents uiRefresh As Basler.IXSATRO.CustomControls.BaslerButton
  Friend WithEvents uiViewAll As Basler.IXSATRO.CustomControls.BaslerRadioControl
  Friend WithEvents uiViewNew As Basler.IXSATRO.CustomControls.BaslerRadioControl
  Friend WithEvents uiReset As Basler.IXSATRO.CustomControls.BaslerButton
  Friend WithEvents uiFaultReport As System.Windows.Forms.RichTextBox
  Friend WithEvents uiFaultRecords As Basler.IXSATRO.CustomControls.BaslerListView
  Friend WithEvents uiReportTypeGroup As System.Windows.Forms.GroupBox
  Friend WithEvents uiViewFault As Basler.IXSATRO.CustomControls.BaslerRadioControl
  Friend WithEvents uiSerListView As Basler.IXSATRO.CustomControls.BaslerListView
  Friend WithEvents uiViewSER As Basler.IXSATRO.CustomControls.BaslerRadioControl

  ''' <summary>
  ''' Required by the Windows Form Designer
  ''' </summary>
  ''' <remarks></remarks>
  Private components As System.ComponentModel.IContainer

  ''' <summary>
  ''' Required method for Designer support - do not modify
  ''' the contents of this method with the code editor.
  ''' </summary>
  ''' <remarks></remarks>
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FaultRecordingView))
    Me.uiFaultReport = New System.Windows.Forms.RichTextBox()
    Me.uiViewFaultGroup = New System.Windows.Forms.GroupBox()
    Me.uiViewAll = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
    Me.uiViewNew = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
    Me.uiReportTypeGroup = New System.Windows.Forms.GroupBox()
    Me.uiViewFault = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
    Me.uiViewSER = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
    Me.uiReset = New Basler.IXSATRO.CustomControls.BaslerButton()
    Me.uiDownload = New Basler.IXSATRO.CustomControls.BaslerButton()
    Me.uiRefresh = New Basler.IXSATRO.CustomControls.BaslerButton()
    Me.uiTrigger = New Basler.IXSATRO.CustomControls.BaslerButton()
    Me.uiExit = New Basler.IXSATRO.CustomControls.BaslerButton()
    Me.uiFaultRecords = New Basler.IXSATRO.CustomControls.BaslerListView(Me.components)
    Me.FaultNumber = New System.Windows.Forms.ColumnHeader()
    Me.FaultDate = New System.Windows.Forms.ColumnHeader()
    Me.Time = New System.Windows.Forms.ColumnHeader()
    Me.EventType = New System.Windows.Forms.ColumnHeader()
    Me.OscReports = New System.Windows.Forms.ColumnHeader()
    Me.uiTitleLine = New Basler.IXSATRO.CustomControls.BaslerLabel()
    Me.uiSerListView = New Basler.IXSATRO.CustomControls.BaslerListView(Me.components)
    Me.uiViewFaultGroup.SuspendLayout()
    Me.uiReportTypeGroup.SuspendLayout()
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
    'uiFaultReport
    '
    resources.ApplyResources(Me.uiFaultReport, "uiFaultReport")
    Me.uiFaultReport.Name = "uiFaultReport"
    Me.uiFaultReport.ReadOnly = True
    Me.uiFaultReport.TabStop = False
    '
    'uiViewFaultGroup
    '
    Me.uiViewFaultGroup.Controls.Add(Me.uiViewAll)
    Me.uiViewFaultGroup.Controls.Add(Me.uiViewNew)
    Me.uiViewFaultGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
    resources.ApplyResources(Me.uiViewFaultGroup, "uiViewFaultGroup")
    Me.uiViewFaultGroup.Name = "uiViewFaultGroup"
    Me.uiViewFaultGroup.TabStop = False
    '
    'uiViewAll
    '
    resources.ApplyResources(Me.uiViewAll, "uiViewAll")
    Me.uiViewAll.Description = Nothing
    Me.uiViewAll.Name = "uiViewAll"
    Me.uiViewAll.TabStop = True
    '
    'uiViewNew
    '
    resources.ApplyResources(Me.uiViewNew, "uiViewNew")
    Me.uiViewNew.Description = Nothing
    Me.uiViewNew.Name = "uiViewNew"
    Me.uiViewNew.TabStop = True
    '
    'uiReportTypeGroup
    '
    Me.uiReportTypeGroup.Controls.Add(Me.uiViewFault)
    Me.uiReportTypeGroup.Controls.Add(Me.uiViewSER)
    Me.uiReportTypeGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
    resources.ApplyResources(Me.uiReportTypeGroup, "uiReportTypeGroup")
    Me.uiReportTypeGroup.Name = "uiReportTypeGroup"
    Me.uiReportTypeGroup.TabStop = False
    '
    'uiViewFault
    '
    resources.ApplyResources(Me.uiViewFault, "uiViewFault")
    Me.uiViewFault.Description = Nothing
    Me.uiViewFault.Name = "uiViewFault"
    Me.uiViewFault.TabStop = True
    '
    'uiViewSER
    '
    resources.ApplyResources(Me.uiViewSER, "uiViewSER")
    Me.uiViewSER.Description = Nothing
    Me.uiViewSER.Name = "uiViewSER"
    Me.uiViewSER.TabStop = True
    '
    'uiReset
    '
    resources.ApplyResources(Me.uiReset, "uiReset")
    Me.uiReset.Initialized = False
    Me.uiReset.Name = "uiReset"
    Me.uiReset.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
    Me.uiReset.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
    Me.uiReset.PromptOnClick = False
    Me.uiReset.ShowFailureMessage = False
    '
    'uiDownload
    '
    resources.ApplyResources(Me.uiDownload, "uiDownload")
    Me.uiDownload.Initialized = False
    Me.uiDownload.Name = "uiDownload"
    Me.uiDownload.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
    Me.uiDownload.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
    Me.uiDownload.PromptOnClick = False
    Me.uiDownload.ShowFailureMessage = False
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
    'uiTrigger
    '
    resources.ApplyResources(Me.uiTrigger, "uiTrigger")
    Me.uiTrigger.Initialized = False
    Me.uiTrigger.Name = "uiTrigger"
    Me.uiTrigger.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
    Me.uiTrigger.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
    Me.uiTrigger.PromptOnClick = False
    Me.uiTrigger.ShowFailureMessage = False
    '
    'uiExit
    '
    resources.ApplyResources(Me.uiExit, "uiExit")
    Me.uiExit.Initialized = False
    Me.uiExit.Name = "uiExit"
    Me.uiExit.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
    Me.uiExit.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
    Me.uiExit.PromptOnClick = False
    Me.uiExit.ShowFailureMessage = False
    '
    'uiFaultRecords
    '
    Me.uiFaultRecords.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.FaultNumber, Me.FaultDate, Me.Time, Me.EventType, Me.OscReports})
    resources.ApplyResources(Me.uiFaultRecords, "uiFaultRecords")
    Me.uiFaultRecords.FullRowSelect = True
    Me.uiFaultRecords.GridLines = True
    Me.uiFaultRecords.HideSelection = False
    Me.uiFaultRecords.MultiSelect = False
    Me.uiFaultRecords.Name = "uiFaultRecords"
    Me.uiFaultRecords.UseCompatibleStateImageBehavior = False
    Me.uiFaultRecords.View = System.Windows.Forms.View.Details
    '
    'FaultNumber
    '
    resources.ApplyResources(Me.FaultNumber, "FaultNumber")
    '
    'FaultDate
    '
    resources.ApplyResources(Me.FaultDate, "FaultDate")
    '
    'Time
    '
    resources.ApplyResources(Me.Time, "Time")
    '
    'EventType
    '
    resources.ApplyResources(Me.EventType, "EventType")
    '
    'OscReports
    '
    resources.ApplyResources(Me.OscReports, "OscReports")
    '
    'uiTitleLine
    '
    resources.ApplyResources(Me.uiTitleLine, "uiTitleLine")
    Me.uiTitleLine.Name = "uiTitleLine"
    '
    'uiSerListView
    '
    resources.ApplyResources(Me.uiSerListView, "uiSerListView")
    Me.uiSerListView.FullRowSelect = True
    Me.uiSerListView.GridLines = True
    Me.uiSerListView.HideSelection = False
    Me.uiSerListView.MultiSelect = False
    Me.uiSerListView.Name = "uiSerListView"
    Me.uiSerListView.UseCompatibleStateImageBehavior = False
    Me.uiSerListView.View = System.Windows.Forms.View.Details
    '
    'FaultRecordingView
    '
    resources.ApplyResources(Me, "$this")
    Me.Controls.Add(Me.uiReset)
    Me.Controls.Add(Me.uiDownload)
    Me.Controls.Add(Me.uiRefresh)
    Me.Controls.Add(Me.uiTrigger)
    Me.Controls.Add(Me.uiExit)
    Me.Controls.Add(Me.uiFaultRecords)
    Me.Controls.Add(Me.uiFaultReport)
    Me.Controls.Add(Me.uiTitleLine)
    Me.Controls.Add(Me.uiViewFaultGroup)
    Me.Controls.Add(Me.uiReportTypeGroup)
    Me.Controls.Add(Me.uiSerListView)
    Me.Name = "FaultRecordingView"
    Me.ShowInTaskbar = False
    Me.TabText = "View/Download Fault Files"
    Me.uiViewFaultGroup.ResumeLayout(False)
    Me.uiViewFaultGroup.PerformLayout()
    Me.uiReportTypeGroup.ResumeLayout(False)
    Me.uiReportTypeGroup.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
End Class
