<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MeterRunStatistics
    Inherits Basler.IXSATRO.MainLibrary.BaseMeterView

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeterRunStatistics))
        Me.BaslerEnhancedPanel1 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiCumulativeGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiResetMaintInt = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiCumKwHrs = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiNumStarts = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiTimeToMaint = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiCumulativePanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.BaslerSpacer2 = New Basler.IXSATRO.CustomControls.BaslerSpacer()
        Me.uiCumUnloadedRunLbl = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiCumLoadedRunLbl = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiCumEngRunLbl = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiCumEngRunMin = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiCumEngRunHrs = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiCumUnloadedRunMin = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiCumLoadedRunMin = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiCumUnloadedRunHrs = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiCumLoadedRunHrs = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.BaslerResizingLabel4 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.BaslerResizingLabel3 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiEditRunStats = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSessionGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiSessionPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.BaslerSpacer1 = New Basler.IXSATRO.CustomControls.BaslerSpacer()
        Me.uiSessionUnloadedRunLbl = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiSessionLoadedRunLbl = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiSessionEngRunLbl = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiSessionUnloadedRunMin = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiSessionUnloadedRunHrs = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiSessionLoadedRunMin = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiSessionLoadedRunHrs = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiSessionEngRunMin = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiSessionEngRunHrs = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.BaslerResizingLabel2 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.BaslerResizingLabel1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiSessionKwHrs = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiSessionStartDate = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiCommissionDateGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiEditComDate = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiComDate = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.BaslerEnhancedPanel1.SuspendLayout()
        Me.uiCumulativeGroup.SuspendLayout()
        Me.uiCumulativePanel.SuspendLayout()
        Me.uiSessionGroup.SuspendLayout()
        Me.uiSessionPanel.SuspendLayout()
        Me.uiCommissionDateGroup.SuspendLayout()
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
        Me.BaslerEnhancedPanel1.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.ShrinkWhenNotVisible
        Me.BaslerEnhancedPanel1.ContainerNumberofColumns = 2
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiCumulativeGroup)
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiSessionGroup)
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiCommissionDateGroup)
        resources.ApplyResources(Me.BaslerEnhancedPanel1, "BaslerEnhancedPanel1")
        Me.BaslerEnhancedPanel1.Name = "BaslerEnhancedPanel1"
        '
        'uiCumulativeGroup
        '
        Me.uiCumulativeGroup.ColumnAlignment = Basler.IXSATRO.CustomControls.ColumnControlAlignment.Top
        Me.uiCumulativeGroup.Controls.Add(Me.uiResetMaintInt)
        Me.uiCumulativeGroup.Controls.Add(Me.uiCumKwHrs)
        Me.uiCumulativeGroup.Controls.Add(Me.uiNumStarts)
        Me.uiCumulativeGroup.Controls.Add(Me.uiTimeToMaint)
        Me.uiCumulativeGroup.Controls.Add(Me.uiCumulativePanel)
        Me.uiCumulativeGroup.Controls.Add(Me.uiEditRunStats)
        Me.uiCumulativeGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiCumulativeGroup, "uiCumulativeGroup")
        Me.uiCumulativeGroup.Name = "uiCumulativeGroup"
        Me.uiCumulativeGroup.TabStop = False
        '
        'uiResetMaintInt
        '
        Me.uiResetMaintInt.ColumnAlignment = Basler.IXSATRO.CustomControls.ColumnControlAlignment.Bottom
        resources.ApplyResources(Me.uiResetMaintInt, "uiResetMaintInt")
        Me.uiResetMaintInt.Initialized = False
        Me.uiResetMaintInt.MinimumSize = New System.Drawing.Size(63, 23)
        Me.uiResetMaintInt.Name = "uiResetMaintInt"
        Me.uiResetMaintInt.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiResetMaintInt.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiResetMaintInt.PromptOnClick = True
        Me.uiResetMaintInt.ShowFailureMessage = False
        '
        'uiCumKwHrs
        '
        resources.ApplyResources(Me.uiCumKwHrs, "uiCumKwHrs")
        Me.uiCumKwHrs.Name = "uiCumKwHrs"
        Me.uiCumKwHrs.Strings = Nothing
        Me.uiCumKwHrs.TabStop = False
        Me.uiCumKwHrs.Tag = ""
        Me.uiCumKwHrs.Units = ""
        Me.uiCumKwHrs.Value = ""
        Me.uiCumKwHrs.ValueLength = 150
        '
        'uiNumStarts
        '
        resources.ApplyResources(Me.uiNumStarts, "uiNumStarts")
        Me.uiNumStarts.Name = "uiNumStarts"
        Me.uiNumStarts.Strings = Nothing
        Me.uiNumStarts.TabStop = False
        Me.uiNumStarts.Tag = ""
        Me.uiNumStarts.Units = ""
        Me.uiNumStarts.Value = ""
        Me.uiNumStarts.ValueLength = 150
        '
        'uiTimeToMaint
        '
        resources.ApplyResources(Me.uiTimeToMaint, "uiTimeToMaint")
        Me.uiTimeToMaint.Name = "uiTimeToMaint"
        Me.uiTimeToMaint.Strings = Nothing
        Me.uiTimeToMaint.TabStop = False
        Me.uiTimeToMaint.Tag = ""
        Me.uiTimeToMaint.Units = ""
        Me.uiTimeToMaint.Value = ""
        Me.uiTimeToMaint.ValueLength = 150
        '
        'uiCumulativePanel
        '
        Me.uiCumulativePanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.ShrinkWhenNotVisible
        Me.uiCumulativePanel.ContainerNumberofColumns = 3
        Me.uiCumulativePanel.Controls.Add(Me.BaslerSpacer2)
        Me.uiCumulativePanel.Controls.Add(Me.uiCumUnloadedRunLbl)
        Me.uiCumulativePanel.Controls.Add(Me.uiCumLoadedRunLbl)
        Me.uiCumulativePanel.Controls.Add(Me.uiCumEngRunLbl)
        Me.uiCumulativePanel.Controls.Add(Me.uiCumEngRunMin)
        Me.uiCumulativePanel.Controls.Add(Me.uiCumEngRunHrs)
        Me.uiCumulativePanel.Controls.Add(Me.uiCumUnloadedRunMin)
        Me.uiCumulativePanel.Controls.Add(Me.uiCumLoadedRunMin)
        Me.uiCumulativePanel.Controls.Add(Me.uiCumUnloadedRunHrs)
        Me.uiCumulativePanel.Controls.Add(Me.uiCumLoadedRunHrs)
        Me.uiCumulativePanel.Controls.Add(Me.BaslerResizingLabel4)
        Me.uiCumulativePanel.Controls.Add(Me.BaslerResizingLabel3)
        resources.ApplyResources(Me.uiCumulativePanel, "uiCumulativePanel")
        Me.uiCumulativePanel.Name = "uiCumulativePanel"
        '
        'BaslerSpacer2
        '
        resources.ApplyResources(Me.BaslerSpacer2, "BaslerSpacer2")
        Me.BaslerSpacer2.ColumnNumber = 3
        Me.BaslerSpacer2.DependencyControlName = "uiCumEngRunLbl"
        Me.BaslerSpacer2.Name = "BaslerSpacer2"
        '
        'uiCumUnloadedRunLbl
        '
        resources.ApplyResources(Me.uiCumUnloadedRunLbl, "uiCumUnloadedRunLbl")
        Me.uiCumUnloadedRunLbl.ColumnNumber = 3
        Me.uiCumUnloadedRunLbl.Name = "uiCumUnloadedRunLbl"
        '
        'uiCumLoadedRunLbl
        '
        resources.ApplyResources(Me.uiCumLoadedRunLbl, "uiCumLoadedRunLbl")
        Me.uiCumLoadedRunLbl.ColumnNumber = 3
        Me.uiCumLoadedRunLbl.Name = "uiCumLoadedRunLbl"
        '
        'uiCumEngRunLbl
        '
        resources.ApplyResources(Me.uiCumEngRunLbl, "uiCumEngRunLbl")
        Me.uiCumEngRunLbl.ColumnNumber = 3
        Me.uiCumEngRunLbl.Name = "uiCumEngRunLbl"
        '
        'uiCumEngRunMin
        '
        Me.uiCumEngRunMin.ColumnNumber = 2
        resources.ApplyResources(Me.uiCumEngRunMin, "uiCumEngRunMin")
        Me.uiCumEngRunMin.Name = "uiCumEngRunMin"
        Me.uiCumEngRunMin.Strings = Nothing
        Me.uiCumEngRunMin.TabStop = False
        Me.uiCumEngRunMin.Tag = ""
        Me.uiCumEngRunMin.Units = ""
        Me.uiCumEngRunMin.UseDescription = False
        Me.uiCumEngRunMin.Value = ""
        Me.uiCumEngRunMin.ValueLength = 90
        '
        'uiCumEngRunHrs
        '
        resources.ApplyResources(Me.uiCumEngRunHrs, "uiCumEngRunHrs")
        Me.uiCumEngRunHrs.Name = "uiCumEngRunHrs"
        Me.uiCumEngRunHrs.Strings = Nothing
        Me.uiCumEngRunHrs.TabStop = False
        Me.uiCumEngRunHrs.Tag = ""
        Me.uiCumEngRunHrs.Units = ""
        Me.uiCumEngRunHrs.UseDescription = False
        Me.uiCumEngRunHrs.Value = ""
        Me.uiCumEngRunHrs.ValueLength = 90
        '
        'uiCumUnloadedRunMin
        '
        Me.uiCumUnloadedRunMin.ColumnNumber = 2
        resources.ApplyResources(Me.uiCumUnloadedRunMin, "uiCumUnloadedRunMin")
        Me.uiCumUnloadedRunMin.Name = "uiCumUnloadedRunMin"
        Me.uiCumUnloadedRunMin.Strings = Nothing
        Me.uiCumUnloadedRunMin.TabStop = False
        Me.uiCumUnloadedRunMin.Tag = ""
        Me.uiCumUnloadedRunMin.Units = ""
        Me.uiCumUnloadedRunMin.UseDescription = False
        Me.uiCumUnloadedRunMin.Value = ""
        Me.uiCumUnloadedRunMin.ValueLength = 90
        '
        'uiCumLoadedRunMin
        '
        Me.uiCumLoadedRunMin.ColumnNumber = 2
        resources.ApplyResources(Me.uiCumLoadedRunMin, "uiCumLoadedRunMin")
        Me.uiCumLoadedRunMin.Name = "uiCumLoadedRunMin"
        Me.uiCumLoadedRunMin.Strings = Nothing
        Me.uiCumLoadedRunMin.TabStop = False
        Me.uiCumLoadedRunMin.Tag = ""
        Me.uiCumLoadedRunMin.Units = ""
        Me.uiCumLoadedRunMin.UseDescription = False
        Me.uiCumLoadedRunMin.Value = ""
        Me.uiCumLoadedRunMin.ValueLength = 90
        '
        'uiCumUnloadedRunHrs
        '
        resources.ApplyResources(Me.uiCumUnloadedRunHrs, "uiCumUnloadedRunHrs")
        Me.uiCumUnloadedRunHrs.Name = "uiCumUnloadedRunHrs"
        Me.uiCumUnloadedRunHrs.Strings = Nothing
        Me.uiCumUnloadedRunHrs.TabStop = False
        Me.uiCumUnloadedRunHrs.Tag = ""
        Me.uiCumUnloadedRunHrs.Units = ""
        Me.uiCumUnloadedRunHrs.UseDescription = False
        Me.uiCumUnloadedRunHrs.Value = ""
        Me.uiCumUnloadedRunHrs.ValueLength = 90
        '
        'uiCumLoadedRunHrs
        '
        resources.ApplyResources(Me.uiCumLoadedRunHrs, "uiCumLoadedRunHrs")
        Me.uiCumLoadedRunHrs.Name = "uiCumLoadedRunHrs"
        Me.uiCumLoadedRunHrs.Strings = Nothing
        Me.uiCumLoadedRunHrs.TabStop = False
        Me.uiCumLoadedRunHrs.Tag = ""
        Me.uiCumLoadedRunHrs.Units = ""
        Me.uiCumLoadedRunHrs.UseDescription = False
        Me.uiCumLoadedRunHrs.Value = ""
        Me.uiCumLoadedRunHrs.ValueLength = 90
        '
        'BaslerResizingLabel4
        '
        resources.ApplyResources(Me.BaslerResizingLabel4, "BaslerResizingLabel4")
        Me.BaslerResizingLabel4.ColumnNumber = 2
        Me.BaslerResizingLabel4.Name = "BaslerResizingLabel4"
        '
        'BaslerResizingLabel3
        '
        resources.ApplyResources(Me.BaslerResizingLabel3, "BaslerResizingLabel3")
        Me.BaslerResizingLabel3.Name = "BaslerResizingLabel3"
        '
        'uiEditRunStats
        '
        Me.uiEditRunStats.ColumnAlignment = Basler.IXSATRO.CustomControls.ColumnControlAlignment.Bottom
        resources.ApplyResources(Me.uiEditRunStats, "uiEditRunStats")
        Me.uiEditRunStats.Initialized = False
        Me.uiEditRunStats.MinimumSize = New System.Drawing.Size(63, 23)
        Me.uiEditRunStats.Name = "uiEditRunStats"
        Me.uiEditRunStats.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiEditRunStats.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiEditRunStats.PromptOnClick = False
        Me.uiEditRunStats.ShowFailureMessage = False
        '
        'uiSessionGroup
        '
        Me.uiSessionGroup.ColumnNumber = 2
        Me.uiSessionGroup.Controls.Add(Me.uiSessionPanel)
        Me.uiSessionGroup.Controls.Add(Me.uiSessionKwHrs)
        Me.uiSessionGroup.Controls.Add(Me.uiSessionStartDate)
        Me.uiSessionGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiSessionGroup, "uiSessionGroup")
        Me.uiSessionGroup.Name = "uiSessionGroup"
        Me.uiSessionGroup.TabStop = False
        '
        'uiSessionPanel
        '
        Me.uiSessionPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.ShrinkWhenNotVisible
        Me.uiSessionPanel.ContainerNumberofColumns = 3
        Me.uiSessionPanel.Controls.Add(Me.BaslerSpacer1)
        Me.uiSessionPanel.Controls.Add(Me.uiSessionUnloadedRunLbl)
        Me.uiSessionPanel.Controls.Add(Me.uiSessionLoadedRunLbl)
        Me.uiSessionPanel.Controls.Add(Me.uiSessionEngRunLbl)
        Me.uiSessionPanel.Controls.Add(Me.uiSessionUnloadedRunMin)
        Me.uiSessionPanel.Controls.Add(Me.uiSessionUnloadedRunHrs)
        Me.uiSessionPanel.Controls.Add(Me.uiSessionLoadedRunMin)
        Me.uiSessionPanel.Controls.Add(Me.uiSessionLoadedRunHrs)
        Me.uiSessionPanel.Controls.Add(Me.uiSessionEngRunMin)
        Me.uiSessionPanel.Controls.Add(Me.uiSessionEngRunHrs)
        Me.uiSessionPanel.Controls.Add(Me.BaslerResizingLabel2)
        Me.uiSessionPanel.Controls.Add(Me.BaslerResizingLabel1)
        resources.ApplyResources(Me.uiSessionPanel, "uiSessionPanel")
        Me.uiSessionPanel.Name = "uiSessionPanel"
        '
        'BaslerSpacer1
        '
        resources.ApplyResources(Me.BaslerSpacer1, "BaslerSpacer1")
        Me.BaslerSpacer1.ColumnNumber = 3
        Me.BaslerSpacer1.DependencyControlName = "uiSessionEngRunLbl"
        Me.BaslerSpacer1.Name = "BaslerSpacer1"
        '
        'uiSessionUnloadedRunLbl
        '
        resources.ApplyResources(Me.uiSessionUnloadedRunLbl, "uiSessionUnloadedRunLbl")
        Me.uiSessionUnloadedRunLbl.ColumnNumber = 3
        Me.uiSessionUnloadedRunLbl.Name = "uiSessionUnloadedRunLbl"
        '
        'uiSessionLoadedRunLbl
        '
        resources.ApplyResources(Me.uiSessionLoadedRunLbl, "uiSessionLoadedRunLbl")
        Me.uiSessionLoadedRunLbl.ColumnNumber = 3
        Me.uiSessionLoadedRunLbl.Name = "uiSessionLoadedRunLbl"
        '
        'uiSessionEngRunLbl
        '
        resources.ApplyResources(Me.uiSessionEngRunLbl, "uiSessionEngRunLbl")
        Me.uiSessionEngRunLbl.ColumnNumber = 3
        Me.uiSessionEngRunLbl.Name = "uiSessionEngRunLbl"
        '
        'uiSessionUnloadedRunMin
        '
        Me.uiSessionUnloadedRunMin.ColumnNumber = 2
        resources.ApplyResources(Me.uiSessionUnloadedRunMin, "uiSessionUnloadedRunMin")
        Me.uiSessionUnloadedRunMin.Name = "uiSessionUnloadedRunMin"
        Me.uiSessionUnloadedRunMin.Strings = Nothing
        Me.uiSessionUnloadedRunMin.TabStop = False
        Me.uiSessionUnloadedRunMin.Tag = ""
        Me.uiSessionUnloadedRunMin.Units = ""
        Me.uiSessionUnloadedRunMin.UseDescription = False
        Me.uiSessionUnloadedRunMin.Value = ""
        Me.uiSessionUnloadedRunMin.ValueLength = 90
        '
        'uiSessionUnloadedRunHrs
        '
        resources.ApplyResources(Me.uiSessionUnloadedRunHrs, "uiSessionUnloadedRunHrs")
        Me.uiSessionUnloadedRunHrs.Name = "uiSessionUnloadedRunHrs"
        Me.uiSessionUnloadedRunHrs.Strings = Nothing
        Me.uiSessionUnloadedRunHrs.TabStop = False
        Me.uiSessionUnloadedRunHrs.Tag = ""
        Me.uiSessionUnloadedRunHrs.Units = ""
        Me.uiSessionUnloadedRunHrs.UseDescription = False
        Me.uiSessionUnloadedRunHrs.Value = ""
        Me.uiSessionUnloadedRunHrs.ValueLength = 90
        '
        'uiSessionLoadedRunMin
        '
        Me.uiSessionLoadedRunMin.ColumnNumber = 2
        resources.ApplyResources(Me.uiSessionLoadedRunMin, "uiSessionLoadedRunMin")
        Me.uiSessionLoadedRunMin.Name = "uiSessionLoadedRunMin"
        Me.uiSessionLoadedRunMin.Strings = Nothing
        Me.uiSessionLoadedRunMin.TabStop = False
        Me.uiSessionLoadedRunMin.Tag = ""
        Me.uiSessionLoadedRunMin.Units = ""
        Me.uiSessionLoadedRunMin.UseDescription = False
        Me.uiSessionLoadedRunMin.Value = ""
        Me.uiSessionLoadedRunMin.ValueLength = 90
        '
        'uiSessionLoadedRunHrs
        '
        resources.ApplyResources(Me.uiSessionLoadedRunHrs, "uiSessionLoadedRunHrs")
        Me.uiSessionLoadedRunHrs.Name = "uiSessionLoadedRunHrs"
        Me.uiSessionLoadedRunHrs.Strings = Nothing
        Me.uiSessionLoadedRunHrs.TabStop = False
        Me.uiSessionLoadedRunHrs.Tag = ""
        Me.uiSessionLoadedRunHrs.Units = ""
        Me.uiSessionLoadedRunHrs.UseDescription = False
        Me.uiSessionLoadedRunHrs.Value = ""
        Me.uiSessionLoadedRunHrs.ValueLength = 90
        '
        'uiSessionEngRunMin
        '
        Me.uiSessionEngRunMin.ColumnNumber = 2
        resources.ApplyResources(Me.uiSessionEngRunMin, "uiSessionEngRunMin")
        Me.uiSessionEngRunMin.Name = "uiSessionEngRunMin"
        Me.uiSessionEngRunMin.Strings = Nothing
        Me.uiSessionEngRunMin.TabStop = False
        Me.uiSessionEngRunMin.Tag = ""
        Me.uiSessionEngRunMin.Units = ""
        Me.uiSessionEngRunMin.UseDescription = False
        Me.uiSessionEngRunMin.Value = ""
        Me.uiSessionEngRunMin.ValueLength = 90
        '
        'uiSessionEngRunHrs
        '
        resources.ApplyResources(Me.uiSessionEngRunHrs, "uiSessionEngRunHrs")
        Me.uiSessionEngRunHrs.Name = "uiSessionEngRunHrs"
        Me.uiSessionEngRunHrs.Strings = Nothing
        Me.uiSessionEngRunHrs.TabStop = False
        Me.uiSessionEngRunHrs.Tag = ""
        Me.uiSessionEngRunHrs.Units = ""
        Me.uiSessionEngRunHrs.UseDescription = False
        Me.uiSessionEngRunHrs.Value = ""
        Me.uiSessionEngRunHrs.ValueLength = 90
        '
        'BaslerResizingLabel2
        '
        resources.ApplyResources(Me.BaslerResizingLabel2, "BaslerResizingLabel2")
        Me.BaslerResizingLabel2.ColumnNumber = 2
        Me.BaslerResizingLabel2.Name = "BaslerResizingLabel2"
        '
        'BaslerResizingLabel1
        '
        resources.ApplyResources(Me.BaslerResizingLabel1, "BaslerResizingLabel1")
        Me.BaslerResizingLabel1.Name = "BaslerResizingLabel1"
        '
        'uiSessionKwHrs
        '
        resources.ApplyResources(Me.uiSessionKwHrs, "uiSessionKwHrs")
        Me.uiSessionKwHrs.Name = "uiSessionKwHrs"
        Me.uiSessionKwHrs.Strings = Nothing
        Me.uiSessionKwHrs.TabStop = False
        Me.uiSessionKwHrs.Tag = ""
        Me.uiSessionKwHrs.Units = ""
        Me.uiSessionKwHrs.Value = ""
        Me.uiSessionKwHrs.ValueLength = 150
        '
        'uiSessionStartDate
        '
        resources.ApplyResources(Me.uiSessionStartDate, "uiSessionStartDate")
        Me.uiSessionStartDate.Name = "uiSessionStartDate"
        Me.uiSessionStartDate.Strings = Nothing
        Me.uiSessionStartDate.TabStop = False
        Me.uiSessionStartDate.Tag = ""
        Me.uiSessionStartDate.Units = ""
        Me.uiSessionStartDate.Value = ""
        Me.uiSessionStartDate.ValueLength = 150
        '
        'uiCommissionDateGroup
        '
        Me.uiCommissionDateGroup.ColumnNumber = 2
        Me.uiCommissionDateGroup.Controls.Add(Me.uiEditComDate)
        Me.uiCommissionDateGroup.Controls.Add(Me.uiComDate)
        Me.uiCommissionDateGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiCommissionDateGroup, "uiCommissionDateGroup")
        Me.uiCommissionDateGroup.Name = "uiCommissionDateGroup"
        Me.uiCommissionDateGroup.TabStop = False
        '
        'uiEditComDate
        '
        Me.uiEditComDate.ColumnAlignment = Basler.IXSATRO.CustomControls.ColumnControlAlignment.Left
        resources.ApplyResources(Me.uiEditComDate, "uiEditComDate")
        Me.uiEditComDate.Initialized = False
        Me.uiEditComDate.MinimumSize = New System.Drawing.Size(63, 23)
        Me.uiEditComDate.Name = "uiEditComDate"
        Me.uiEditComDate.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiEditComDate.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiEditComDate.PromptOnClick = False
        Me.uiEditComDate.ShowFailureMessage = False
        '
        'uiComDate
        '
        Me.uiComDate.ColumnAlignment = Basler.IXSATRO.CustomControls.ColumnControlAlignment.Left
        resources.ApplyResources(Me.uiComDate, "uiComDate")
        Me.uiComDate.Name = "uiComDate"
        Me.uiComDate.Strings = Nothing
        Me.uiComDate.TabStop = False
        Me.uiComDate.Tag = ""
        Me.uiComDate.Units = ""
        Me.uiComDate.Value = ""
        '
        'MeterRunStatistics
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.BaslerEnhancedPanel1)
        Me.Name = "MeterRunStatistics"
        Me.TabText = "<Run Statistics>"
        Me.BaslerEnhancedPanel1.ResumeLayout(False)
        Me.uiCumulativeGroup.ResumeLayout(False)
        Me.uiCumulativePanel.ResumeLayout(False)
        Me.uiCumulativePanel.PerformLayout()
        Me.uiSessionGroup.ResumeLayout(False)
        Me.uiSessionPanel.ResumeLayout(False)
        Me.uiSessionPanel.PerformLayout()
        Me.uiCommissionDateGroup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BaslerEnhancedPanel1 As CustomControls.BaslerPanel
    Friend WithEvents uiCumulativeGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiResetMaintInt As CustomControls.BaslerButton
    Friend WithEvents uiCumKwHrs As CustomControls.BaslerMeterValue
    Friend WithEvents uiNumStarts As CustomControls.BaslerMeterValue
    Friend WithEvents uiTimeToMaint As CustomControls.BaslerMeterValue
    Friend WithEvents uiCumulativePanel As CustomControls.BaslerPanel
    Friend WithEvents BaslerSpacer2 As CustomControls.BaslerSpacer
    Friend WithEvents uiCumUnloadedRunLbl As CustomControls.BaslerResizingLabel
    Friend WithEvents uiCumLoadedRunLbl As CustomControls.BaslerResizingLabel
    Friend WithEvents uiCumEngRunLbl As CustomControls.BaslerResizingLabel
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
    Friend WithEvents uiSessionPanel As CustomControls.BaslerPanel
    Friend WithEvents BaslerSpacer1 As CustomControls.BaslerSpacer
    Friend WithEvents uiSessionUnloadedRunLbl As CustomControls.BaslerResizingLabel
    Friend WithEvents uiSessionLoadedRunLbl As CustomControls.BaslerResizingLabel
    Friend WithEvents uiSessionEngRunLbl As CustomControls.BaslerResizingLabel
    Friend WithEvents uiSessionUnloadedRunMin As CustomControls.BaslerMeterValue
    Friend WithEvents uiSessionUnloadedRunHrs As CustomControls.BaslerMeterValue
    Friend WithEvents uiSessionLoadedRunMin As CustomControls.BaslerMeterValue
    Friend WithEvents uiSessionLoadedRunHrs As CustomControls.BaslerMeterValue
    Friend WithEvents uiSessionEngRunMin As CustomControls.BaslerMeterValue
    Friend WithEvents uiSessionEngRunHrs As CustomControls.BaslerMeterValue
    Friend WithEvents BaslerResizingLabel2 As CustomControls.BaslerResizingLabel
    Friend WithEvents BaslerResizingLabel1 As CustomControls.BaslerResizingLabel
    Friend WithEvents uiSessionKwHrs As CustomControls.BaslerMeterValue
    Friend WithEvents uiSessionStartDate As CustomControls.BaslerMeterValue
    Friend WithEvents uiCommissionDateGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiEditComDate As CustomControls.BaslerButton
    Friend WithEvents uiComDate As Basler.IXSATRO.CustomControls.BaslerMeterValue
End Class
