<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MeterRunStatistics
    Inherits Global.Basler.IXSATRO.MainLibrary.BaseMeterView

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeterRunStatistics))
        Me.uiCumulativeGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.FlowLayoutPanel4 = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiEditRunStats = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiResetMaintInt = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiComDate = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiNumStarts = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiTimeToMaint = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiCumKwHrs = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.BaslerResizingLabel3 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiCumUnloadedRunLbl = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.BaslerResizingLabel4 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiCumLoadedRunLbl = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiCumEngRunHrs = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiCumEngRunLbl = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiCumLoadedRunHrs = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiCumUnloadedRunMin = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiCumEngRunMin = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiCumLoadedRunMin = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiCumUnloadedRunHrs = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiSessionGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.FlowLayoutPanel5 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiSessionButtonPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiSelectLastSession = New System.Windows.Forms.Button()
        Me.uiSelectNextSession = New System.Windows.Forms.Button()
        Me.uiSessionNavigationLabel = New System.Windows.Forms.Label()
        Me.uiSelectPreviousSession = New System.Windows.Forms.Button()
        Me.uiSelectFirstSession = New System.Windows.Forms.Button()
        Me.uiSessionStartReason = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiSessionStartDate = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiSessionNumberStarts = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiSessionPeakKw = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiSessionKwHrs = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.BaslerResizingLabel1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiSessionEngRunLbl = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiSessionLoadedRunLbl = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiSessionUnloadedRunLbl = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.BaslerResizingLabel2 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiSessionEngRunHrs = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiSessionEngRunMin = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiSessionUnloadedRunMin = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiSessionLoadedRunHrs = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiSessionLoadedRunMin = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiSessionUnloadedRunHrs = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiMainPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiCumulativeGroup.SuspendLayout()
        Me.FlowLayoutPanel4.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.uiSessionGroup.SuspendLayout()
        Me.FlowLayoutPanel5.SuspendLayout()
        Me.uiSessionButtonPanel.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.uiMainPanel.SuspendLayout()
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
        Me.uiToolTipController.Appearance.Image = CType(resources.GetObject("uiToolTipController.Appearance.Image"), System.Drawing.Image)
        Me.uiToolTipController.Appearance.Options.UseBackColor = True
        Me.uiToolTipController.Appearance.Options.UseBorderColor = True
        Me.uiToolTipController.Appearance.Options.UseFont = True
        Me.uiToolTipController.Appearance.Options.UseForeColor = True
        Me.uiToolTipController.AppearanceTitle.Font = CType(resources.GetObject("uiToolTipController.AppearanceTitle.Font"), System.Drawing.Font)
        Me.uiToolTipController.AppearanceTitle.ForeColor = CType(resources.GetObject("uiToolTipController.AppearanceTitle.ForeColor"), System.Drawing.Color)
        Me.uiToolTipController.AppearanceTitle.GradientMode = CType(resources.GetObject("uiToolTipController.AppearanceTitle.GradientMode"), System.Drawing.Drawing2D.LinearGradientMode)
        Me.uiToolTipController.AppearanceTitle.Image = CType(resources.GetObject("uiToolTipController.AppearanceTitle.Image"), System.Drawing.Image)
        Me.uiToolTipController.AppearanceTitle.Options.UseFont = True
        Me.uiToolTipController.AppearanceTitle.Options.UseForeColor = True
        '
        'uiCumulativeGroup
        '
        resources.ApplyResources(Me.uiCumulativeGroup, "uiCumulativeGroup")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiCumulativeGroup, CType(resources.GetObject("uiCumulativeGroup.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiCumulativeGroup.Controls.Add(Me.FlowLayoutPanel4)
        Me.uiCumulativeGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiCumulativeGroup.Name = "uiCumulativeGroup"
        Me.uiCumulativeGroup.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiCumulativeGroup, resources.GetString("uiCumulativeGroup.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiCumulativeGroup, resources.GetString("uiCumulativeGroup.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiCumulativeGroup, CType(resources.GetObject("uiCumulativeGroup.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'FlowLayoutPanel4
        '
        resources.ApplyResources(Me.FlowLayoutPanel4, "FlowLayoutPanel4")
        Me.uiToolTipController.SetAllowHtmlText(Me.FlowLayoutPanel4, CType(resources.GetObject("FlowLayoutPanel4.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.FlowLayoutPanel4.Controls.Add(Me.FlowLayoutPanel2)
        Me.FlowLayoutPanel4.Controls.Add(Me.uiComDate)
        Me.FlowLayoutPanel4.Controls.Add(Me.uiNumStarts)
        Me.FlowLayoutPanel4.Controls.Add(Me.uiTimeToMaint)
        Me.FlowLayoutPanel4.Controls.Add(Me.uiCumKwHrs)
        Me.FlowLayoutPanel4.Controls.Add(Me.TableLayoutPanel1)
        Me.FlowLayoutPanel4.Name = "FlowLayoutPanel4"
        Me.uiToolTipController.SetTitle(Me.FlowLayoutPanel4, resources.GetString("FlowLayoutPanel4.Title"))
        Me.uiToolTipController.SetToolTip(Me.FlowLayoutPanel4, resources.GetString("FlowLayoutPanel4.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.FlowLayoutPanel4, CType(resources.GetObject("FlowLayoutPanel4.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'FlowLayoutPanel2
        '
        resources.ApplyResources(Me.FlowLayoutPanel2, "FlowLayoutPanel2")
        Me.uiToolTipController.SetAllowHtmlText(Me.FlowLayoutPanel2, CType(resources.GetObject("FlowLayoutPanel2.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.FlowLayoutPanel2.Controls.Add(Me.uiEditRunStats)
        Me.FlowLayoutPanel2.Controls.Add(Me.uiResetMaintInt)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.uiToolTipController.SetTitle(Me.FlowLayoutPanel2, resources.GetString("FlowLayoutPanel2.Title"))
        Me.uiToolTipController.SetToolTip(Me.FlowLayoutPanel2, resources.GetString("FlowLayoutPanel2.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.FlowLayoutPanel2, CType(resources.GetObject("FlowLayoutPanel2.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiEditRunStats
        '
        resources.ApplyResources(Me.uiEditRunStats, "uiEditRunStats")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiEditRunStats, CType(resources.GetObject("uiEditRunStats.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiEditRunStats.Initialized = False
        Me.uiEditRunStats.Name = "uiEditRunStats"
        Me.uiEditRunStats.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiEditRunStats.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiEditRunStats.PromptOnClick = False
        Me.uiEditRunStats.ShowFailureMessage = False
        Me.uiToolTipController.SetTitle(Me.uiEditRunStats, resources.GetString("uiEditRunStats.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiEditRunStats, resources.GetString("uiEditRunStats.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiEditRunStats, CType(resources.GetObject("uiEditRunStats.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiResetMaintInt
        '
        resources.ApplyResources(Me.uiResetMaintInt, "uiResetMaintInt")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiResetMaintInt, CType(resources.GetObject("uiResetMaintInt.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiResetMaintInt.ColumnNumber = 2
        Me.uiResetMaintInt.Initialized = False
        Me.uiResetMaintInt.Name = "uiResetMaintInt"
        Me.uiResetMaintInt.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiResetMaintInt.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiResetMaintInt.PromptOnClick = True
        Me.uiResetMaintInt.ShowFailureMessage = False
        Me.uiToolTipController.SetTitle(Me.uiResetMaintInt, resources.GetString("uiResetMaintInt.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiResetMaintInt, resources.GetString("uiResetMaintInt.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiResetMaintInt, CType(resources.GetObject("uiResetMaintInt.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiComDate
        '
        resources.ApplyResources(Me.uiComDate, "uiComDate")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiComDate, CType(resources.GetObject("uiComDate.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiComDate.MeterGridColumnName = Nothing
        Me.uiComDate.Name = "uiComDate"
        Me.uiComDate.Strings = Nothing
        Me.uiComDate.TabStop = False
        Me.uiComDate.Tag = ""
        Me.uiToolTipController.SetTitle(Me.uiComDate, resources.GetString("uiComDate.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiComDate, resources.GetString("uiComDate.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiComDate, CType(resources.GetObject("uiComDate.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiComDate.Units = ""
        Me.uiComDate.Value = ""
        Me.uiComDate.ValueLength = 150
        '
        'uiNumStarts
        '
        resources.ApplyResources(Me.uiNumStarts, "uiNumStarts")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiNumStarts, CType(resources.GetObject("uiNumStarts.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiNumStarts.MeterGridColumnName = Nothing
        Me.uiNumStarts.Name = "uiNumStarts"
        Me.uiNumStarts.Strings = Nothing
        Me.uiNumStarts.TabStop = False
        Me.uiNumStarts.Tag = ""
        Me.uiToolTipController.SetTitle(Me.uiNumStarts, resources.GetString("uiNumStarts.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiNumStarts, resources.GetString("uiNumStarts.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiNumStarts, CType(resources.GetObject("uiNumStarts.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiNumStarts.Units = ""
        Me.uiNumStarts.Value = ""
        Me.uiNumStarts.ValueLength = 150
        '
        'uiTimeToMaint
        '
        resources.ApplyResources(Me.uiTimeToMaint, "uiTimeToMaint")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiTimeToMaint, CType(resources.GetObject("uiTimeToMaint.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiTimeToMaint.MeterGridColumnName = Nothing
        Me.uiTimeToMaint.Name = "uiTimeToMaint"
        Me.uiTimeToMaint.Strings = Nothing
        Me.uiTimeToMaint.TabStop = False
        Me.uiTimeToMaint.Tag = ""
        Me.uiToolTipController.SetTitle(Me.uiTimeToMaint, resources.GetString("uiTimeToMaint.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiTimeToMaint, resources.GetString("uiTimeToMaint.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiTimeToMaint, CType(resources.GetObject("uiTimeToMaint.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiTimeToMaint.Units = ""
        Me.uiTimeToMaint.Value = ""
        Me.uiTimeToMaint.ValueLength = 150
        '
        'uiCumKwHrs
        '
        resources.ApplyResources(Me.uiCumKwHrs, "uiCumKwHrs")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiCumKwHrs, CType(resources.GetObject("uiCumKwHrs.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiCumKwHrs.MeterGridColumnName = Nothing
        Me.uiCumKwHrs.Name = "uiCumKwHrs"
        Me.uiCumKwHrs.Strings = Nothing
        Me.uiCumKwHrs.TabStop = False
        Me.uiCumKwHrs.Tag = ""
        Me.uiToolTipController.SetTitle(Me.uiCumKwHrs, resources.GetString("uiCumKwHrs.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiCumKwHrs, resources.GetString("uiCumKwHrs.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiCumKwHrs, CType(resources.GetObject("uiCumKwHrs.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiCumKwHrs.Units = ""
        Me.uiCumKwHrs.Value = ""
        Me.uiCumKwHrs.ValueLength = 150
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.uiToolTipController.SetAllowHtmlText(Me.TableLayoutPanel1, CType(resources.GetObject("TableLayoutPanel1.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.TableLayoutPanel1.Controls.Add(Me.BaslerResizingLabel3, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiCumUnloadedRunLbl, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.BaslerResizingLabel4, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiCumLoadedRunLbl, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiCumEngRunHrs, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiCumEngRunLbl, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiCumLoadedRunHrs, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiCumUnloadedRunMin, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.uiCumEngRunMin, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiCumLoadedRunMin, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiCumUnloadedRunHrs, 0, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.uiToolTipController.SetTitle(Me.TableLayoutPanel1, resources.GetString("TableLayoutPanel1.Title"))
        Me.uiToolTipController.SetToolTip(Me.TableLayoutPanel1, resources.GetString("TableLayoutPanel1.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.TableLayoutPanel1, CType(resources.GetObject("TableLayoutPanel1.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'BaslerResizingLabel3
        '
        resources.ApplyResources(Me.BaslerResizingLabel3, "BaslerResizingLabel3")
        Me.uiToolTipController.SetAllowHtmlText(Me.BaslerResizingLabel3, CType(resources.GetObject("BaslerResizingLabel3.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.BaslerResizingLabel3.Name = "BaslerResizingLabel3"
        Me.uiToolTipController.SetTitle(Me.BaslerResizingLabel3, resources.GetString("BaslerResizingLabel3.Title"))
        Me.uiToolTipController.SetToolTip(Me.BaslerResizingLabel3, resources.GetString("BaslerResizingLabel3.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.BaslerResizingLabel3, CType(resources.GetObject("BaslerResizingLabel3.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiCumUnloadedRunLbl
        '
        resources.ApplyResources(Me.uiCumUnloadedRunLbl, "uiCumUnloadedRunLbl")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiCumUnloadedRunLbl, CType(resources.GetObject("uiCumUnloadedRunLbl.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiCumUnloadedRunLbl.ColumnNumber = 3
        Me.uiCumUnloadedRunLbl.Name = "uiCumUnloadedRunLbl"
        Me.uiToolTipController.SetTitle(Me.uiCumUnloadedRunLbl, resources.GetString("uiCumUnloadedRunLbl.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiCumUnloadedRunLbl, resources.GetString("uiCumUnloadedRunLbl.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiCumUnloadedRunLbl, CType(resources.GetObject("uiCumUnloadedRunLbl.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'BaslerResizingLabel4
        '
        resources.ApplyResources(Me.BaslerResizingLabel4, "BaslerResizingLabel4")
        Me.uiToolTipController.SetAllowHtmlText(Me.BaslerResizingLabel4, CType(resources.GetObject("BaslerResizingLabel4.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.BaslerResizingLabel4.ColumnNumber = 2
        Me.BaslerResizingLabel4.Name = "BaslerResizingLabel4"
        Me.uiToolTipController.SetTitle(Me.BaslerResizingLabel4, resources.GetString("BaslerResizingLabel4.Title"))
        Me.uiToolTipController.SetToolTip(Me.BaslerResizingLabel4, resources.GetString("BaslerResizingLabel4.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.BaslerResizingLabel4, CType(resources.GetObject("BaslerResizingLabel4.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiCumLoadedRunLbl
        '
        resources.ApplyResources(Me.uiCumLoadedRunLbl, "uiCumLoadedRunLbl")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiCumLoadedRunLbl, CType(resources.GetObject("uiCumLoadedRunLbl.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiCumLoadedRunLbl.ColumnNumber = 3
        Me.uiCumLoadedRunLbl.Name = "uiCumLoadedRunLbl"
        Me.uiToolTipController.SetTitle(Me.uiCumLoadedRunLbl, resources.GetString("uiCumLoadedRunLbl.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiCumLoadedRunLbl, resources.GetString("uiCumLoadedRunLbl.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiCumLoadedRunLbl, CType(resources.GetObject("uiCumLoadedRunLbl.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiCumEngRunHrs
        '
        resources.ApplyResources(Me.uiCumEngRunHrs, "uiCumEngRunHrs")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiCumEngRunHrs, CType(resources.GetObject("uiCumEngRunHrs.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiCumEngRunHrs.GrowOnlyHeight = True
        Me.uiCumEngRunHrs.MeterGridColumnName = Nothing
        Me.uiCumEngRunHrs.MinHeight = 20
        Me.uiCumEngRunHrs.Name = "uiCumEngRunHrs"
        Me.uiCumEngRunHrs.Strings = Nothing
        Me.uiCumEngRunHrs.TabStop = False
        Me.uiCumEngRunHrs.Tag = ""
        Me.uiToolTipController.SetTitle(Me.uiCumEngRunHrs, resources.GetString("uiCumEngRunHrs.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiCumEngRunHrs, resources.GetString("uiCumEngRunHrs.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiCumEngRunHrs, CType(resources.GetObject("uiCumEngRunHrs.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiCumEngRunHrs.Units = ""
        Me.uiCumEngRunHrs.UseDescription = False
        Me.uiCumEngRunHrs.Value = ""
        Me.uiCumEngRunHrs.ValueLength = 90
        '
        'uiCumEngRunLbl
        '
        resources.ApplyResources(Me.uiCumEngRunLbl, "uiCumEngRunLbl")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiCumEngRunLbl, CType(resources.GetObject("uiCumEngRunLbl.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiCumEngRunLbl.ColumnNumber = 3
        Me.uiCumEngRunLbl.Name = "uiCumEngRunLbl"
        Me.uiToolTipController.SetTitle(Me.uiCumEngRunLbl, resources.GetString("uiCumEngRunLbl.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiCumEngRunLbl, resources.GetString("uiCumEngRunLbl.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiCumEngRunLbl, CType(resources.GetObject("uiCumEngRunLbl.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiCumLoadedRunHrs
        '
        resources.ApplyResources(Me.uiCumLoadedRunHrs, "uiCumLoadedRunHrs")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiCumLoadedRunHrs, CType(resources.GetObject("uiCumLoadedRunHrs.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiCumLoadedRunHrs.GrowOnlyHeight = True
        Me.uiCumLoadedRunHrs.MeterGridColumnName = Nothing
        Me.uiCumLoadedRunHrs.MinHeight = 20
        Me.uiCumLoadedRunHrs.Name = "uiCumLoadedRunHrs"
        Me.uiCumLoadedRunHrs.Strings = Nothing
        Me.uiCumLoadedRunHrs.TabStop = False
        Me.uiCumLoadedRunHrs.Tag = ""
        Me.uiToolTipController.SetTitle(Me.uiCumLoadedRunHrs, resources.GetString("uiCumLoadedRunHrs.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiCumLoadedRunHrs, resources.GetString("uiCumLoadedRunHrs.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiCumLoadedRunHrs, CType(resources.GetObject("uiCumLoadedRunHrs.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiCumLoadedRunHrs.Units = ""
        Me.uiCumLoadedRunHrs.UseDescription = False
        Me.uiCumLoadedRunHrs.Value = ""
        Me.uiCumLoadedRunHrs.ValueLength = 90
        '
        'uiCumUnloadedRunMin
        '
        resources.ApplyResources(Me.uiCumUnloadedRunMin, "uiCumUnloadedRunMin")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiCumUnloadedRunMin, CType(resources.GetObject("uiCumUnloadedRunMin.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiCumUnloadedRunMin.ColumnNumber = 2
        Me.uiCumUnloadedRunMin.GrowOnlyHeight = True
        Me.uiCumUnloadedRunMin.MeterGridColumnName = Nothing
        Me.uiCumUnloadedRunMin.MinHeight = 20
        Me.uiCumUnloadedRunMin.Name = "uiCumUnloadedRunMin"
        Me.uiCumUnloadedRunMin.Strings = Nothing
        Me.uiCumUnloadedRunMin.TabStop = False
        Me.uiCumUnloadedRunMin.Tag = ""
        Me.uiToolTipController.SetTitle(Me.uiCumUnloadedRunMin, resources.GetString("uiCumUnloadedRunMin.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiCumUnloadedRunMin, resources.GetString("uiCumUnloadedRunMin.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiCumUnloadedRunMin, CType(resources.GetObject("uiCumUnloadedRunMin.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiCumUnloadedRunMin.Units = ""
        Me.uiCumUnloadedRunMin.UseDescription = False
        Me.uiCumUnloadedRunMin.Value = ""
        Me.uiCumUnloadedRunMin.ValueLength = 90
        '
        'uiCumEngRunMin
        '
        resources.ApplyResources(Me.uiCumEngRunMin, "uiCumEngRunMin")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiCumEngRunMin, CType(resources.GetObject("uiCumEngRunMin.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiCumEngRunMin.ColumnNumber = 2
        Me.uiCumEngRunMin.GrowOnlyHeight = True
        Me.uiCumEngRunMin.MeterGridColumnName = Nothing
        Me.uiCumEngRunMin.MinHeight = 20
        Me.uiCumEngRunMin.Name = "uiCumEngRunMin"
        Me.uiCumEngRunMin.Strings = Nothing
        Me.uiCumEngRunMin.TabStop = False
        Me.uiCumEngRunMin.Tag = ""
        Me.uiToolTipController.SetTitle(Me.uiCumEngRunMin, resources.GetString("uiCumEngRunMin.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiCumEngRunMin, resources.GetString("uiCumEngRunMin.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiCumEngRunMin, CType(resources.GetObject("uiCumEngRunMin.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiCumEngRunMin.Units = ""
        Me.uiCumEngRunMin.UseDescription = False
        Me.uiCumEngRunMin.Value = ""
        Me.uiCumEngRunMin.ValueLength = 90
        '
        'uiCumLoadedRunMin
        '
        resources.ApplyResources(Me.uiCumLoadedRunMin, "uiCumLoadedRunMin")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiCumLoadedRunMin, CType(resources.GetObject("uiCumLoadedRunMin.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiCumLoadedRunMin.ColumnNumber = 2
        Me.uiCumLoadedRunMin.GrowOnlyHeight = True
        Me.uiCumLoadedRunMin.MeterGridColumnName = Nothing
        Me.uiCumLoadedRunMin.MinHeight = 20
        Me.uiCumLoadedRunMin.Name = "uiCumLoadedRunMin"
        Me.uiCumLoadedRunMin.Strings = Nothing
        Me.uiCumLoadedRunMin.TabStop = False
        Me.uiCumLoadedRunMin.Tag = ""
        Me.uiToolTipController.SetTitle(Me.uiCumLoadedRunMin, resources.GetString("uiCumLoadedRunMin.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiCumLoadedRunMin, resources.GetString("uiCumLoadedRunMin.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiCumLoadedRunMin, CType(resources.GetObject("uiCumLoadedRunMin.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiCumLoadedRunMin.Units = ""
        Me.uiCumLoadedRunMin.UseDescription = False
        Me.uiCumLoadedRunMin.Value = ""
        Me.uiCumLoadedRunMin.ValueLength = 90
        '
        'uiCumUnloadedRunHrs
        '
        resources.ApplyResources(Me.uiCumUnloadedRunHrs, "uiCumUnloadedRunHrs")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiCumUnloadedRunHrs, CType(resources.GetObject("uiCumUnloadedRunHrs.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiCumUnloadedRunHrs.GrowOnlyHeight = True
        Me.uiCumUnloadedRunHrs.MeterGridColumnName = Nothing
        Me.uiCumUnloadedRunHrs.MinHeight = 20
        Me.uiCumUnloadedRunHrs.Name = "uiCumUnloadedRunHrs"
        Me.uiCumUnloadedRunHrs.Strings = Nothing
        Me.uiCumUnloadedRunHrs.TabStop = False
        Me.uiCumUnloadedRunHrs.Tag = ""
        Me.uiToolTipController.SetTitle(Me.uiCumUnloadedRunHrs, resources.GetString("uiCumUnloadedRunHrs.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiCumUnloadedRunHrs, resources.GetString("uiCumUnloadedRunHrs.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiCumUnloadedRunHrs, CType(resources.GetObject("uiCumUnloadedRunHrs.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiCumUnloadedRunHrs.Units = ""
        Me.uiCumUnloadedRunHrs.UseDescription = False
        Me.uiCumUnloadedRunHrs.Value = ""
        Me.uiCumUnloadedRunHrs.ValueLength = 90
        '
        'uiSessionGroup
        '
        resources.ApplyResources(Me.uiSessionGroup, "uiSessionGroup")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiSessionGroup, CType(resources.GetObject("uiSessionGroup.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiSessionGroup.Controls.Add(Me.FlowLayoutPanel5)
        Me.uiSessionGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiSessionGroup.Name = "uiSessionGroup"
        Me.uiSessionGroup.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiSessionGroup, resources.GetString("uiSessionGroup.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiSessionGroup, resources.GetString("uiSessionGroup.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiSessionGroup, CType(resources.GetObject("uiSessionGroup.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'FlowLayoutPanel5
        '
        resources.ApplyResources(Me.FlowLayoutPanel5, "FlowLayoutPanel5")
        Me.uiToolTipController.SetAllowHtmlText(Me.FlowLayoutPanel5, CType(resources.GetObject("FlowLayoutPanel5.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.FlowLayoutPanel5.Controls.Add(Me.uiSessionButtonPanel)
        Me.FlowLayoutPanel5.Controls.Add(Me.uiSessionStartReason)
        Me.FlowLayoutPanel5.Controls.Add(Me.uiSessionStartDate)
        Me.FlowLayoutPanel5.Controls.Add(Me.uiSessionNumberStarts)
        Me.FlowLayoutPanel5.Controls.Add(Me.uiSessionPeakKw)
        Me.FlowLayoutPanel5.Controls.Add(Me.uiSessionKwHrs)
        Me.FlowLayoutPanel5.Controls.Add(Me.TableLayoutPanel2)
        Me.FlowLayoutPanel5.Name = "FlowLayoutPanel5"
        Me.uiToolTipController.SetTitle(Me.FlowLayoutPanel5, resources.GetString("FlowLayoutPanel5.Title"))
        Me.uiToolTipController.SetToolTip(Me.FlowLayoutPanel5, resources.GetString("FlowLayoutPanel5.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.FlowLayoutPanel5, CType(resources.GetObject("FlowLayoutPanel5.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiSessionButtonPanel
        '
        resources.ApplyResources(Me.uiSessionButtonPanel, "uiSessionButtonPanel")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiSessionButtonPanel, CType(resources.GetObject("uiSessionButtonPanel.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiSessionButtonPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.Horizontal
        Me.uiSessionButtonPanel.Controls.Add(Me.FlowLayoutPanel1)
        Me.uiSessionButtonPanel.Name = "uiSessionButtonPanel"
        Me.uiToolTipController.SetTitle(Me.uiSessionButtonPanel, resources.GetString("uiSessionButtonPanel.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiSessionButtonPanel, resources.GetString("uiSessionButtonPanel.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiSessionButtonPanel, CType(resources.GetObject("uiSessionButtonPanel.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.uiToolTipController.SetAllowHtmlText(Me.FlowLayoutPanel1, CType(resources.GetObject("FlowLayoutPanel1.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.FlowLayoutPanel1.Controls.Add(Me.uiSelectLastSession)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiSelectNextSession)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiSessionNavigationLabel)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiSelectPreviousSession)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiSelectFirstSession)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.uiToolTipController.SetTitle(Me.FlowLayoutPanel1, resources.GetString("FlowLayoutPanel1.Title"))
        Me.uiToolTipController.SetToolTip(Me.FlowLayoutPanel1, resources.GetString("FlowLayoutPanel1.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.FlowLayoutPanel1, CType(resources.GetObject("FlowLayoutPanel1.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiSelectLastSession
        '
        resources.ApplyResources(Me.uiSelectLastSession, "uiSelectLastSession")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiSelectLastSession, CType(resources.GetObject("uiSelectLastSession.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiSelectLastSession.FlatAppearance.BorderSize = 0
        Me.uiSelectLastSession.Name = "uiSelectLastSession"
        Me.uiToolTipController.SetTitle(Me.uiSelectLastSession, resources.GetString("uiSelectLastSession.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiSelectLastSession, resources.GetString("uiSelectLastSession.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiSelectLastSession, CType(resources.GetObject("uiSelectLastSession.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiSelectLastSession.UseVisualStyleBackColor = False
        '
        'uiSelectNextSession
        '
        resources.ApplyResources(Me.uiSelectNextSession, "uiSelectNextSession")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiSelectNextSession, CType(resources.GetObject("uiSelectNextSession.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiSelectNextSession.FlatAppearance.BorderSize = 0
        Me.uiSelectNextSession.Name = "uiSelectNextSession"
        Me.uiToolTipController.SetTitle(Me.uiSelectNextSession, resources.GetString("uiSelectNextSession.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiSelectNextSession, resources.GetString("uiSelectNextSession.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiSelectNextSession, CType(resources.GetObject("uiSelectNextSession.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiSelectNextSession.UseVisualStyleBackColor = False
        '
        'uiSessionNavigationLabel
        '
        resources.ApplyResources(Me.uiSessionNavigationLabel, "uiSessionNavigationLabel")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiSessionNavigationLabel, CType(resources.GetObject("uiSessionNavigationLabel.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiSessionNavigationLabel.Name = "uiSessionNavigationLabel"
        Me.uiToolTipController.SetTitle(Me.uiSessionNavigationLabel, resources.GetString("uiSessionNavigationLabel.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiSessionNavigationLabel, resources.GetString("uiSessionNavigationLabel.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiSessionNavigationLabel, CType(resources.GetObject("uiSessionNavigationLabel.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiSelectPreviousSession
        '
        resources.ApplyResources(Me.uiSelectPreviousSession, "uiSelectPreviousSession")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiSelectPreviousSession, CType(resources.GetObject("uiSelectPreviousSession.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiSelectPreviousSession.FlatAppearance.BorderSize = 0
        Me.uiSelectPreviousSession.Name = "uiSelectPreviousSession"
        Me.uiToolTipController.SetTitle(Me.uiSelectPreviousSession, resources.GetString("uiSelectPreviousSession.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiSelectPreviousSession, resources.GetString("uiSelectPreviousSession.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiSelectPreviousSession, CType(resources.GetObject("uiSelectPreviousSession.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiSelectPreviousSession.UseVisualStyleBackColor = False
        '
        'uiSelectFirstSession
        '
        resources.ApplyResources(Me.uiSelectFirstSession, "uiSelectFirstSession")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiSelectFirstSession, CType(resources.GetObject("uiSelectFirstSession.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiSelectFirstSession.FlatAppearance.BorderSize = 0
        Me.uiSelectFirstSession.Name = "uiSelectFirstSession"
        Me.uiToolTipController.SetTitle(Me.uiSelectFirstSession, resources.GetString("uiSelectFirstSession.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiSelectFirstSession, resources.GetString("uiSelectFirstSession.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiSelectFirstSession, CType(resources.GetObject("uiSelectFirstSession.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiSelectFirstSession.UseVisualStyleBackColor = False
        '
        'uiSessionStartReason
        '
        resources.ApplyResources(Me.uiSessionStartReason, "uiSessionStartReason")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiSessionStartReason, CType(resources.GetObject("uiSessionStartReason.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiSessionStartReason.MeterGridColumnName = Nothing
        Me.uiSessionStartReason.Name = "uiSessionStartReason"
        Me.uiSessionStartReason.Strings = Nothing
        Me.uiSessionStartReason.TabStop = False
        Me.uiSessionStartReason.Tag = ""
        Me.uiToolTipController.SetTitle(Me.uiSessionStartReason, resources.GetString("uiSessionStartReason.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiSessionStartReason, resources.GetString("uiSessionStartReason.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiSessionStartReason, CType(resources.GetObject("uiSessionStartReason.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiSessionStartReason.Units = ""
        Me.uiSessionStartReason.Value = ""
        Me.uiSessionStartReason.ValueLength = 300
        '
        'uiSessionStartDate
        '
        resources.ApplyResources(Me.uiSessionStartDate, "uiSessionStartDate")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiSessionStartDate, CType(resources.GetObject("uiSessionStartDate.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiSessionStartDate.MeterGridColumnName = Nothing
        Me.uiSessionStartDate.Name = "uiSessionStartDate"
        Me.uiSessionStartDate.Strings = Nothing
        Me.uiSessionStartDate.TabStop = False
        Me.uiSessionStartDate.Tag = ""
        Me.uiToolTipController.SetTitle(Me.uiSessionStartDate, resources.GetString("uiSessionStartDate.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiSessionStartDate, resources.GetString("uiSessionStartDate.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiSessionStartDate, CType(resources.GetObject("uiSessionStartDate.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiSessionStartDate.Units = ""
        Me.uiSessionStartDate.Value = ""
        Me.uiSessionStartDate.ValueLength = 300
        '
        'uiSessionNumberStarts
        '
        resources.ApplyResources(Me.uiSessionNumberStarts, "uiSessionNumberStarts")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiSessionNumberStarts, CType(resources.GetObject("uiSessionNumberStarts.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiSessionNumberStarts.MeterGridColumnName = Nothing
        Me.uiSessionNumberStarts.Name = "uiSessionNumberStarts"
        Me.uiSessionNumberStarts.Strings = Nothing
        Me.uiSessionNumberStarts.TabStop = False
        Me.uiSessionNumberStarts.Tag = ""
        Me.uiToolTipController.SetTitle(Me.uiSessionNumberStarts, resources.GetString("uiSessionNumberStarts.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiSessionNumberStarts, resources.GetString("uiSessionNumberStarts.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiSessionNumberStarts, CType(resources.GetObject("uiSessionNumberStarts.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiSessionNumberStarts.Units = ""
        Me.uiSessionNumberStarts.Value = ""
        Me.uiSessionNumberStarts.ValueLength = 300
        '
        'uiSessionPeakKw
        '
        resources.ApplyResources(Me.uiSessionPeakKw, "uiSessionPeakKw")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiSessionPeakKw, CType(resources.GetObject("uiSessionPeakKw.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiSessionPeakKw.MeterGridColumnName = Nothing
        Me.uiSessionPeakKw.Name = "uiSessionPeakKw"
        Me.uiSessionPeakKw.Strings = Nothing
        Me.uiSessionPeakKw.TabStop = False
        Me.uiSessionPeakKw.Tag = ""
        Me.uiToolTipController.SetTitle(Me.uiSessionPeakKw, resources.GetString("uiSessionPeakKw.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiSessionPeakKw, resources.GetString("uiSessionPeakKw.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiSessionPeakKw, CType(resources.GetObject("uiSessionPeakKw.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiSessionPeakKw.Units = ""
        Me.uiSessionPeakKw.Value = ""
        Me.uiSessionPeakKw.ValueLength = 300
        '
        'uiSessionKwHrs
        '
        resources.ApplyResources(Me.uiSessionKwHrs, "uiSessionKwHrs")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiSessionKwHrs, CType(resources.GetObject("uiSessionKwHrs.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiSessionKwHrs.MeterGridColumnName = Nothing
        Me.uiSessionKwHrs.Name = "uiSessionKwHrs"
        Me.uiSessionKwHrs.Strings = Nothing
        Me.uiSessionKwHrs.TabStop = False
        Me.uiSessionKwHrs.Tag = ""
        Me.uiToolTipController.SetTitle(Me.uiSessionKwHrs, resources.GetString("uiSessionKwHrs.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiSessionKwHrs, resources.GetString("uiSessionKwHrs.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiSessionKwHrs, CType(resources.GetObject("uiSessionKwHrs.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiSessionKwHrs.Units = ""
        Me.uiSessionKwHrs.Value = ""
        Me.uiSessionKwHrs.ValueLength = 300
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.uiToolTipController.SetAllowHtmlText(Me.TableLayoutPanel2, CType(resources.GetObject("TableLayoutPanel2.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.TableLayoutPanel2.Controls.Add(Me.BaslerResizingLabel1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.uiSessionEngRunLbl, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.uiSessionLoadedRunLbl, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.uiSessionUnloadedRunLbl, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.BaslerResizingLabel2, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.uiSessionEngRunHrs, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.uiSessionEngRunMin, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.uiSessionUnloadedRunMin, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.uiSessionLoadedRunHrs, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.uiSessionLoadedRunMin, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.uiSessionUnloadedRunHrs, 0, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.uiToolTipController.SetTitle(Me.TableLayoutPanel2, resources.GetString("TableLayoutPanel2.Title"))
        Me.uiToolTipController.SetToolTip(Me.TableLayoutPanel2, resources.GetString("TableLayoutPanel2.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.TableLayoutPanel2, CType(resources.GetObject("TableLayoutPanel2.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'BaslerResizingLabel1
        '
        resources.ApplyResources(Me.BaslerResizingLabel1, "BaslerResizingLabel1")
        Me.uiToolTipController.SetAllowHtmlText(Me.BaslerResizingLabel1, CType(resources.GetObject("BaslerResizingLabel1.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.BaslerResizingLabel1.Name = "BaslerResizingLabel1"
        Me.uiToolTipController.SetTitle(Me.BaslerResizingLabel1, resources.GetString("BaslerResizingLabel1.Title"))
        Me.uiToolTipController.SetToolTip(Me.BaslerResizingLabel1, resources.GetString("BaslerResizingLabel1.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.BaslerResizingLabel1, CType(resources.GetObject("BaslerResizingLabel1.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiSessionEngRunLbl
        '
        resources.ApplyResources(Me.uiSessionEngRunLbl, "uiSessionEngRunLbl")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiSessionEngRunLbl, CType(resources.GetObject("uiSessionEngRunLbl.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiSessionEngRunLbl.ColumnNumber = 3
        Me.uiSessionEngRunLbl.Name = "uiSessionEngRunLbl"
        Me.uiToolTipController.SetTitle(Me.uiSessionEngRunLbl, resources.GetString("uiSessionEngRunLbl.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiSessionEngRunLbl, resources.GetString("uiSessionEngRunLbl.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiSessionEngRunLbl, CType(resources.GetObject("uiSessionEngRunLbl.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiSessionLoadedRunLbl
        '
        resources.ApplyResources(Me.uiSessionLoadedRunLbl, "uiSessionLoadedRunLbl")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiSessionLoadedRunLbl, CType(resources.GetObject("uiSessionLoadedRunLbl.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiSessionLoadedRunLbl.ColumnNumber = 3
        Me.uiSessionLoadedRunLbl.Name = "uiSessionLoadedRunLbl"
        Me.uiToolTipController.SetTitle(Me.uiSessionLoadedRunLbl, resources.GetString("uiSessionLoadedRunLbl.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiSessionLoadedRunLbl, resources.GetString("uiSessionLoadedRunLbl.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiSessionLoadedRunLbl, CType(resources.GetObject("uiSessionLoadedRunLbl.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiSessionUnloadedRunLbl
        '
        resources.ApplyResources(Me.uiSessionUnloadedRunLbl, "uiSessionUnloadedRunLbl")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiSessionUnloadedRunLbl, CType(resources.GetObject("uiSessionUnloadedRunLbl.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiSessionUnloadedRunLbl.ColumnNumber = 3
        Me.uiSessionUnloadedRunLbl.Name = "uiSessionUnloadedRunLbl"
        Me.uiToolTipController.SetTitle(Me.uiSessionUnloadedRunLbl, resources.GetString("uiSessionUnloadedRunLbl.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiSessionUnloadedRunLbl, resources.GetString("uiSessionUnloadedRunLbl.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiSessionUnloadedRunLbl, CType(resources.GetObject("uiSessionUnloadedRunLbl.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'BaslerResizingLabel2
        '
        resources.ApplyResources(Me.BaslerResizingLabel2, "BaslerResizingLabel2")
        Me.uiToolTipController.SetAllowHtmlText(Me.BaslerResizingLabel2, CType(resources.GetObject("BaslerResizingLabel2.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.BaslerResizingLabel2.ColumnNumber = 2
        Me.BaslerResizingLabel2.Name = "BaslerResizingLabel2"
        Me.uiToolTipController.SetTitle(Me.BaslerResizingLabel2, resources.GetString("BaslerResizingLabel2.Title"))
        Me.uiToolTipController.SetToolTip(Me.BaslerResizingLabel2, resources.GetString("BaslerResizingLabel2.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.BaslerResizingLabel2, CType(resources.GetObject("BaslerResizingLabel2.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiSessionEngRunHrs
        '
        resources.ApplyResources(Me.uiSessionEngRunHrs, "uiSessionEngRunHrs")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiSessionEngRunHrs, CType(resources.GetObject("uiSessionEngRunHrs.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiSessionEngRunHrs.GrowOnlyHeight = True
        Me.uiSessionEngRunHrs.MeterGridColumnName = Nothing
        Me.uiSessionEngRunHrs.MinHeight = 20
        Me.uiSessionEngRunHrs.Name = "uiSessionEngRunHrs"
        Me.uiSessionEngRunHrs.Strings = Nothing
        Me.uiSessionEngRunHrs.TabStop = False
        Me.uiSessionEngRunHrs.Tag = ""
        Me.uiToolTipController.SetTitle(Me.uiSessionEngRunHrs, resources.GetString("uiSessionEngRunHrs.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiSessionEngRunHrs, resources.GetString("uiSessionEngRunHrs.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiSessionEngRunHrs, CType(resources.GetObject("uiSessionEngRunHrs.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiSessionEngRunHrs.Units = ""
        Me.uiSessionEngRunHrs.UseDescription = False
        Me.uiSessionEngRunHrs.Value = ""
        Me.uiSessionEngRunHrs.ValueLength = 90
        '
        'uiSessionEngRunMin
        '
        resources.ApplyResources(Me.uiSessionEngRunMin, "uiSessionEngRunMin")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiSessionEngRunMin, CType(resources.GetObject("uiSessionEngRunMin.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiSessionEngRunMin.ColumnNumber = 2
        Me.uiSessionEngRunMin.GrowOnlyHeight = True
        Me.uiSessionEngRunMin.MeterGridColumnName = Nothing
        Me.uiSessionEngRunMin.MinHeight = 20
        Me.uiSessionEngRunMin.Name = "uiSessionEngRunMin"
        Me.uiSessionEngRunMin.Strings = Nothing
        Me.uiSessionEngRunMin.TabStop = False
        Me.uiSessionEngRunMin.Tag = ""
        Me.uiToolTipController.SetTitle(Me.uiSessionEngRunMin, resources.GetString("uiSessionEngRunMin.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiSessionEngRunMin, resources.GetString("uiSessionEngRunMin.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiSessionEngRunMin, CType(resources.GetObject("uiSessionEngRunMin.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiSessionEngRunMin.Units = ""
        Me.uiSessionEngRunMin.UseDescription = False
        Me.uiSessionEngRunMin.Value = ""
        Me.uiSessionEngRunMin.ValueLength = 90
        '
        'uiSessionUnloadedRunMin
        '
        resources.ApplyResources(Me.uiSessionUnloadedRunMin, "uiSessionUnloadedRunMin")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiSessionUnloadedRunMin, CType(resources.GetObject("uiSessionUnloadedRunMin.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiSessionUnloadedRunMin.ColumnNumber = 2
        Me.uiSessionUnloadedRunMin.GrowOnlyHeight = True
        Me.uiSessionUnloadedRunMin.MeterGridColumnName = Nothing
        Me.uiSessionUnloadedRunMin.MinHeight = 20
        Me.uiSessionUnloadedRunMin.Name = "uiSessionUnloadedRunMin"
        Me.uiSessionUnloadedRunMin.Strings = Nothing
        Me.uiSessionUnloadedRunMin.TabStop = False
        Me.uiSessionUnloadedRunMin.Tag = ""
        Me.uiToolTipController.SetTitle(Me.uiSessionUnloadedRunMin, resources.GetString("uiSessionUnloadedRunMin.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiSessionUnloadedRunMin, resources.GetString("uiSessionUnloadedRunMin.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiSessionUnloadedRunMin, CType(resources.GetObject("uiSessionUnloadedRunMin.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiSessionUnloadedRunMin.Units = ""
        Me.uiSessionUnloadedRunMin.UseDescription = False
        Me.uiSessionUnloadedRunMin.Value = ""
        Me.uiSessionUnloadedRunMin.ValueLength = 90
        '
        'uiSessionLoadedRunHrs
        '
        resources.ApplyResources(Me.uiSessionLoadedRunHrs, "uiSessionLoadedRunHrs")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiSessionLoadedRunHrs, CType(resources.GetObject("uiSessionLoadedRunHrs.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiSessionLoadedRunHrs.GrowOnlyHeight = True
        Me.uiSessionLoadedRunHrs.MeterGridColumnName = Nothing
        Me.uiSessionLoadedRunHrs.MinHeight = 20
        Me.uiSessionLoadedRunHrs.Name = "uiSessionLoadedRunHrs"
        Me.uiSessionLoadedRunHrs.Strings = Nothing
        Me.uiSessionLoadedRunHrs.TabStop = False
        Me.uiSessionLoadedRunHrs.Tag = ""
        Me.uiToolTipController.SetTitle(Me.uiSessionLoadedRunHrs, resources.GetString("uiSessionLoadedRunHrs.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiSessionLoadedRunHrs, resources.GetString("uiSessionLoadedRunHrs.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiSessionLoadedRunHrs, CType(resources.GetObject("uiSessionLoadedRunHrs.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiSessionLoadedRunHrs.Units = ""
        Me.uiSessionLoadedRunHrs.UseDescription = False
        Me.uiSessionLoadedRunHrs.Value = ""
        Me.uiSessionLoadedRunHrs.ValueLength = 90
        '
        'uiSessionLoadedRunMin
        '
        resources.ApplyResources(Me.uiSessionLoadedRunMin, "uiSessionLoadedRunMin")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiSessionLoadedRunMin, CType(resources.GetObject("uiSessionLoadedRunMin.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiSessionLoadedRunMin.ColumnNumber = 2
        Me.uiSessionLoadedRunMin.GrowOnlyHeight = True
        Me.uiSessionLoadedRunMin.MeterGridColumnName = Nothing
        Me.uiSessionLoadedRunMin.MinHeight = 20
        Me.uiSessionLoadedRunMin.Name = "uiSessionLoadedRunMin"
        Me.uiSessionLoadedRunMin.Strings = Nothing
        Me.uiSessionLoadedRunMin.TabStop = False
        Me.uiSessionLoadedRunMin.Tag = ""
        Me.uiToolTipController.SetTitle(Me.uiSessionLoadedRunMin, resources.GetString("uiSessionLoadedRunMin.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiSessionLoadedRunMin, resources.GetString("uiSessionLoadedRunMin.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiSessionLoadedRunMin, CType(resources.GetObject("uiSessionLoadedRunMin.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiSessionLoadedRunMin.Units = ""
        Me.uiSessionLoadedRunMin.UseDescription = False
        Me.uiSessionLoadedRunMin.Value = ""
        Me.uiSessionLoadedRunMin.ValueLength = 90
        '
        'uiSessionUnloadedRunHrs
        '
        resources.ApplyResources(Me.uiSessionUnloadedRunHrs, "uiSessionUnloadedRunHrs")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiSessionUnloadedRunHrs, CType(resources.GetObject("uiSessionUnloadedRunHrs.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiSessionUnloadedRunHrs.GrowOnlyHeight = True
        Me.uiSessionUnloadedRunHrs.MeterGridColumnName = Nothing
        Me.uiSessionUnloadedRunHrs.MinHeight = 20
        Me.uiSessionUnloadedRunHrs.Name = "uiSessionUnloadedRunHrs"
        Me.uiSessionUnloadedRunHrs.Strings = Nothing
        Me.uiSessionUnloadedRunHrs.TabStop = False
        Me.uiSessionUnloadedRunHrs.Tag = ""
        Me.uiToolTipController.SetTitle(Me.uiSessionUnloadedRunHrs, resources.GetString("uiSessionUnloadedRunHrs.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiSessionUnloadedRunHrs, resources.GetString("uiSessionUnloadedRunHrs.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiSessionUnloadedRunHrs, CType(resources.GetObject("uiSessionUnloadedRunHrs.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiSessionUnloadedRunHrs.Units = ""
        Me.uiSessionUnloadedRunHrs.UseDescription = False
        Me.uiSessionUnloadedRunHrs.Value = ""
        Me.uiSessionUnloadedRunHrs.ValueLength = 90
        '
        'uiMainPanel
        '
        resources.ApplyResources(Me.uiMainPanel, "uiMainPanel")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiMainPanel, CType(resources.GetObject("uiMainPanel.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiMainPanel.Controls.Add(Me.uiCumulativeGroup)
        Me.uiMainPanel.Controls.Add(Me.uiSessionGroup)
        Me.uiMainPanel.Name = "uiMainPanel"
        Me.uiToolTipController.SetTitle(Me.uiMainPanel, resources.GetString("uiMainPanel.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiMainPanel, resources.GetString("uiMainPanel.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiMainPanel, CType(resources.GetObject("uiMainPanel.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'MeterRunStatistics
        '
        resources.ApplyResources(Me, "$this")
        Me.uiToolTipController.SetAllowHtmlText(Me, CType(resources.GetObject("$this.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.uiMainPanel)
        Me.Name = "MeterRunStatistics"
        Me.TabText = "<Run Statistics>"
        Me.uiToolTipController.SetTitle(Me, resources.GetString("$this.Title"))
        Me.uiToolTipController.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me, CType(resources.GetObject("$this.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiCumulativeGroup.ResumeLayout(False)
        Me.uiCumulativeGroup.PerformLayout()
        Me.FlowLayoutPanel4.ResumeLayout(False)
        Me.FlowLayoutPanel4.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.uiSessionGroup.ResumeLayout(False)
        Me.uiSessionGroup.PerformLayout()
        Me.FlowLayoutPanel5.ResumeLayout(False)
        Me.FlowLayoutPanel5.PerformLayout()
        Me.uiSessionButtonPanel.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.uiMainPanel.ResumeLayout(False)
        Me.uiMainPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiCumulativeGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiResetMaintInt As CustomControls.BaslerButton
    Friend WithEvents uiCumKwHrs As CustomControls.BaslerMeterValue
    Friend WithEvents uiNumStarts As CustomControls.BaslerMeterValue
    Friend WithEvents uiTimeToMaint As CustomControls.BaslerMeterValue
    Friend WithEvents uiCumEngRunMin As CustomControls.BaslerMeterValue
    Friend WithEvents uiCumEngRunHrs As CustomControls.BaslerMeterValue
    Friend WithEvents uiCumUnloadedRunMin As CustomControls.BaslerMeterValue
    Friend WithEvents uiCumLoadedRunMin As CustomControls.BaslerMeterValue
    Friend WithEvents uiCumUnloadedRunHrs As CustomControls.BaslerMeterValue
    Friend WithEvents uiCumLoadedRunHrs As CustomControls.BaslerMeterValue
    Friend WithEvents BaslerResizingLabel4 As CustomControls.BaslerResizingLabel
    Friend WithEvents BaslerResizingLabel3 As CustomControls.BaslerResizingLabel
    Friend WithEvents uiEditRunStats As CustomControls.BaslerButton
    Friend WithEvents uiSessionGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiSessionUnloadedRunMin As CustomControls.BaslerMeterValue
    Friend WithEvents uiSessionUnloadedRunHrs As CustomControls.BaslerMeterValue
    Friend WithEvents uiSessionLoadedRunMin As CustomControls.BaslerMeterValue
    Friend WithEvents uiSessionLoadedRunHrs As CustomControls.BaslerMeterValue
    Friend WithEvents uiSessionEngRunMin As CustomControls.BaslerMeterValue
    Friend WithEvents uiSessionEngRunHrs As CustomControls.BaslerMeterValue
    Friend WithEvents BaslerResizingLabel2 As CustomControls.BaslerResizingLabel
    Friend WithEvents BaslerResizingLabel1 As CustomControls.BaslerResizingLabel
    Friend WithEvents uiComDate As CustomControls.BaslerMeterValue
    Friend WithEvents uiSessionButtonPanel As CustomControls.BaslerPanel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents uiSelectLastSession As System.Windows.Forms.Button
    Friend WithEvents uiSelectNextSession As System.Windows.Forms.Button
    Friend WithEvents uiSessionNavigationLabel As System.Windows.Forms.Label
    Friend WithEvents uiSelectPreviousSession As System.Windows.Forms.Button
    Friend WithEvents uiSelectFirstSession As System.Windows.Forms.Button
    Friend WithEvents uiSessionStartReason As CustomControls.BaslerMeterValue
    Friend WithEvents uiSessionNumberStarts As CustomControls.BaslerMeterValue
    Friend WithEvents uiSessionPeakKw As CustomControls.BaslerMeterValue
    Friend WithEvents uiSessionKwHrs As CustomControls.BaslerMeterValue
    Friend WithEvents uiSessionStartDate As CustomControls.BaslerMeterValue
    Private WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents FlowLayoutPanel4 As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents FlowLayoutPanel5 As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents uiMainPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents uiCumUnloadedRunLbl As CustomControls.BaslerResizingLabel
    Friend WithEvents uiCumLoadedRunLbl As CustomControls.BaslerResizingLabel
    Friend WithEvents uiCumEngRunLbl As CustomControls.BaslerResizingLabel
    Friend WithEvents uiSessionUnloadedRunLbl As CustomControls.BaslerResizingLabel
    Friend WithEvents uiSessionLoadedRunLbl As CustomControls.BaslerResizingLabel
    Friend WithEvents uiSessionEngRunLbl As CustomControls.BaslerResizingLabel
End Class
