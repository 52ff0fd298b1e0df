<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MeterRunStatistics
	Inherits Basler.IXSATRO.MainLibrary.BaseMeterView

	'Form overrides dispose to clean up the component list.
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Friend WithEvents uiSessionGroup As Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
    Friend WithEvents uiSessionKwHrs As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiSessionStartDate As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents BaslerResizingLabel1 As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents BaslerResizingLabel2 As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiSessionEngRunHrs As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiSessionEngRunMin As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiSessionPanel As Basler.IXSATRO.CustomControls.BaslerResizingPanel
    Friend WithEvents uiSessionUnloadedRunMin As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiSessionUnloadedRunHrs As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiSessionLoadedRunMin As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiSessionLoadedRunHrs As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEditRunStats As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiNumStarts As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiTimeToMaint As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiResetMaintInt As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiCumEngRunMin As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiCumEngRunHrs As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiCumUnloadedRunMin As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiCumLoadedRunMin As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiCumUnloadedRunHrs As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiCumLoadedRunHrs As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiCumulativePanel As Basler.IXSATRO.CustomControls.BaslerResizingPanel
    Friend WithEvents BaslerResizingLabel3 As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents BaslerResizingLabel4 As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiEditComDate As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiComDate As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiCommissionDateGroup As Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
    Friend WithEvents uiCumulativeGroup As Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
    Friend WithEvents uiBus1CumKwHrs As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiBus2CumKwHrs As Basler.IXSATRO.CustomControls.BaslerMeterValue

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MeterRunStatistics))
        Me.uiSessionGroup = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
        Me.uiSessionPanel = New Basler.IXSATRO.CustomControls.BaslerResizingPanel
        Me.uiSessionUnloadedRunMin = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiSessionUnloadedRunHrs = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiSessionLoadedRunMin = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiSessionLoadedRunHrs = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiSessionEngRunMin = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiSessionEngRunHrs = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.BaslerResizingLabel2 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.BaslerResizingLabel1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.uiSessionKwHrs = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiSessionStartDate = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiCumulativeGroup = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
        Me.uiResetMaintInt = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiBus1CumKwHrs = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiNumStarts = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiTimeToMaint = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiCumulativePanel = New Basler.IXSATRO.CustomControls.BaslerResizingPanel
        Me.uiCumEngRunMin = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiCumEngRunHrs = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiCumUnloadedRunMin = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiCumLoadedRunMin = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiCumUnloadedRunHrs = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiCumLoadedRunHrs = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.BaslerResizingLabel4 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.BaslerResizingLabel3 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.uiEditRunStats = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiCommissionDateGroup = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
        Me.uiEditComDate = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiComDate = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiBus2CumKwHrs = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiSessionGroup.SuspendLayout()
        Me.uiSessionPanel.SuspendLayout()
        Me.uiCumulativeGroup.SuspendLayout()
        Me.uiCumulativePanel.SuspendLayout()
        Me.uiCommissionDateGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiSessionGroup
        '
        Me.uiSessionGroup.AccessibleDescription = resources.GetString("uiSessionGroup.AccessibleDescription")
        Me.uiSessionGroup.AccessibleName = resources.GetString("uiSessionGroup.AccessibleName")
        Me.uiSessionGroup.Anchor = CType(resources.GetObject("uiSessionGroup.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSessionGroup.BackgroundImage = CType(resources.GetObject("uiSessionGroup.BackgroundImage"), System.Drawing.Image)
        Me.uiSessionGroup.Controls.Add(Me.uiSessionPanel)
        Me.uiSessionGroup.Controls.Add(Me.uiSessionKwHrs)
        Me.uiSessionGroup.Controls.Add(Me.uiSessionStartDate)
        Me.uiSessionGroup.Dock = CType(resources.GetObject("uiSessionGroup.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSessionGroup.Enabled = CType(resources.GetObject("uiSessionGroup.Enabled"), Boolean)
        Me.uiSessionGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiSessionGroup.Font = CType(resources.GetObject("uiSessionGroup.Font"), System.Drawing.Font)
        Me.uiSessionGroup.ImeMode = CType(resources.GetObject("uiSessionGroup.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSessionGroup.Location = CType(resources.GetObject("uiSessionGroup.Location"), System.Drawing.Point)
        Me.uiSessionGroup.Name = "uiSessionGroup"
        Me.uiSessionGroup.RightToLeft = CType(resources.GetObject("uiSessionGroup.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSessionGroup.Size = CType(resources.GetObject("uiSessionGroup.Size"), System.Drawing.Size)
        Me.uiSessionGroup.TabIndex = CType(resources.GetObject("uiSessionGroup.TabIndex"), Integer)
        Me.uiSessionGroup.TabStop = False
        Me.uiSessionGroup.Text = resources.GetString("uiSessionGroup.Text")
        Me.uiSessionGroup.Visible = CType(resources.GetObject("uiSessionGroup.Visible"), Boolean)
        '
        'uiSessionPanel
        '
        Me.uiSessionPanel.AccessibleDescription = resources.GetString("uiSessionPanel.AccessibleDescription")
        Me.uiSessionPanel.AccessibleName = resources.GetString("uiSessionPanel.AccessibleName")
        Me.uiSessionPanel.Anchor = CType(resources.GetObject("uiSessionPanel.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSessionPanel.AutoScroll = CType(resources.GetObject("uiSessionPanel.AutoScroll"), Boolean)
        Me.uiSessionPanel.AutoScrollMargin = CType(resources.GetObject("uiSessionPanel.AutoScrollMargin"), System.Drawing.Size)
        Me.uiSessionPanel.AutoScrollMinSize = CType(resources.GetObject("uiSessionPanel.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiSessionPanel.BackgroundImage = CType(resources.GetObject("uiSessionPanel.BackgroundImage"), System.Drawing.Image)
        Me.uiSessionPanel.Controls.Add(Me.uiSessionUnloadedRunMin)
        Me.uiSessionPanel.Controls.Add(Me.uiSessionUnloadedRunHrs)
        Me.uiSessionPanel.Controls.Add(Me.uiSessionLoadedRunMin)
        Me.uiSessionPanel.Controls.Add(Me.uiSessionLoadedRunHrs)
        Me.uiSessionPanel.Controls.Add(Me.uiSessionEngRunMin)
        Me.uiSessionPanel.Controls.Add(Me.uiSessionEngRunHrs)
        Me.uiSessionPanel.Controls.Add(Me.BaslerResizingLabel2)
        Me.uiSessionPanel.Controls.Add(Me.BaslerResizingLabel1)
        Me.uiSessionPanel.Dock = CType(resources.GetObject("uiSessionPanel.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSessionPanel.Enabled = CType(resources.GetObject("uiSessionPanel.Enabled"), Boolean)
        Me.uiSessionPanel.Font = CType(resources.GetObject("uiSessionPanel.Font"), System.Drawing.Font)
        Me.uiSessionPanel.ImeMode = CType(resources.GetObject("uiSessionPanel.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSessionPanel.LeftMarginSize = 0
        Me.uiSessionPanel.Location = CType(resources.GetObject("uiSessionPanel.Location"), System.Drawing.Point)
        Me.uiSessionPanel.Name = "uiSessionPanel"
        Me.uiSessionPanel.NumberofColumns = 2
        Me.uiSessionPanel.RightMarginSize = 0
        Me.uiSessionPanel.RightToLeft = CType(resources.GetObject("uiSessionPanel.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSessionPanel.Size = CType(resources.GetObject("uiSessionPanel.Size"), System.Drawing.Size)
        Me.uiSessionPanel.TabIndex = CType(resources.GetObject("uiSessionPanel.TabIndex"), Integer)
        Me.uiSessionPanel.Text = resources.GetString("uiSessionPanel.Text")
        Me.uiSessionPanel.Visible = CType(resources.GetObject("uiSessionPanel.Visible"), Boolean)
        '
        'uiSessionUnloadedRunMin
        '
        Me.uiSessionUnloadedRunMin.AccessibleDescription = resources.GetString("uiSessionUnloadedRunMin.AccessibleDescription")
        Me.uiSessionUnloadedRunMin.AccessibleName = resources.GetString("uiSessionUnloadedRunMin.AccessibleName")
        Me.uiSessionUnloadedRunMin.Anchor = CType(resources.GetObject("uiSessionUnloadedRunMin.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSessionUnloadedRunMin.AutoScroll = CType(resources.GetObject("uiSessionUnloadedRunMin.AutoScroll"), Boolean)
        Me.uiSessionUnloadedRunMin.AutoScrollMargin = CType(resources.GetObject("uiSessionUnloadedRunMin.AutoScrollMargin"), System.Drawing.Size)
        Me.uiSessionUnloadedRunMin.AutoScrollMinSize = CType(resources.GetObject("uiSessionUnloadedRunMin.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiSessionUnloadedRunMin.BackgroundImage = CType(resources.GetObject("uiSessionUnloadedRunMin.BackgroundImage"), System.Drawing.Image)
        Me.uiSessionUnloadedRunMin.ColumnNumber = 2
        Me.uiSessionUnloadedRunMin.Description = resources.GetString("uiSessionUnloadedRunMin.Description")
        Me.uiSessionUnloadedRunMin.DisplayRangesCollection = Nothing
        Me.uiSessionUnloadedRunMin.Dock = CType(resources.GetObject("uiSessionUnloadedRunMin.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSessionUnloadedRunMin.Enabled = CType(resources.GetObject("uiSessionUnloadedRunMin.Enabled"), Boolean)
        Me.uiSessionUnloadedRunMin.Font = CType(resources.GetObject("uiSessionUnloadedRunMin.Font"), System.Drawing.Font)
        Me.uiSessionUnloadedRunMin.ImeMode = CType(resources.GetObject("uiSessionUnloadedRunMin.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSessionUnloadedRunMin.Location = CType(resources.GetObject("uiSessionUnloadedRunMin.Location"), System.Drawing.Point)
        Me.uiSessionUnloadedRunMin.Name = "uiSessionUnloadedRunMin"
        Me.uiSessionUnloadedRunMin.RightToLeft = CType(resources.GetObject("uiSessionUnloadedRunMin.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSessionUnloadedRunMin.Size = CType(resources.GetObject("uiSessionUnloadedRunMin.Size"), System.Drawing.Size)
        Me.uiSessionUnloadedRunMin.Strings = Nothing
        Me.uiSessionUnloadedRunMin.TabIndex = CType(resources.GetObject("uiSessionUnloadedRunMin.TabIndex"), Integer)
        Me.uiSessionUnloadedRunMin.TabStop = False
        Me.uiSessionUnloadedRunMin.Units = ""
        Me.uiSessionUnloadedRunMin.UseDescription = True
        Me.uiSessionUnloadedRunMin.ValueLength = 70
        Me.uiSessionUnloadedRunMin.Visible = CType(resources.GetObject("uiSessionUnloadedRunMin.Visible"), Boolean)
        '
        'uiSessionUnloadedRunHrs
        '
        Me.uiSessionUnloadedRunHrs.AccessibleDescription = resources.GetString("uiSessionUnloadedRunHrs.AccessibleDescription")
        Me.uiSessionUnloadedRunHrs.AccessibleName = resources.GetString("uiSessionUnloadedRunHrs.AccessibleName")
        Me.uiSessionUnloadedRunHrs.Anchor = CType(resources.GetObject("uiSessionUnloadedRunHrs.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSessionUnloadedRunHrs.AutoScroll = CType(resources.GetObject("uiSessionUnloadedRunHrs.AutoScroll"), Boolean)
        Me.uiSessionUnloadedRunHrs.AutoScrollMargin = CType(resources.GetObject("uiSessionUnloadedRunHrs.AutoScrollMargin"), System.Drawing.Size)
        Me.uiSessionUnloadedRunHrs.AutoScrollMinSize = CType(resources.GetObject("uiSessionUnloadedRunHrs.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiSessionUnloadedRunHrs.BackgroundImage = CType(resources.GetObject("uiSessionUnloadedRunHrs.BackgroundImage"), System.Drawing.Image)
        Me.uiSessionUnloadedRunHrs.Description = resources.GetString("uiSessionUnloadedRunHrs.Description")
        Me.uiSessionUnloadedRunHrs.DisplayRangesCollection = Nothing
        Me.uiSessionUnloadedRunHrs.Dock = CType(resources.GetObject("uiSessionUnloadedRunHrs.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSessionUnloadedRunHrs.Enabled = CType(resources.GetObject("uiSessionUnloadedRunHrs.Enabled"), Boolean)
        Me.uiSessionUnloadedRunHrs.Font = CType(resources.GetObject("uiSessionUnloadedRunHrs.Font"), System.Drawing.Font)
        Me.uiSessionUnloadedRunHrs.ImeMode = CType(resources.GetObject("uiSessionUnloadedRunHrs.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSessionUnloadedRunHrs.Location = CType(resources.GetObject("uiSessionUnloadedRunHrs.Location"), System.Drawing.Point)
        Me.uiSessionUnloadedRunHrs.Name = "uiSessionUnloadedRunHrs"
        Me.uiSessionUnloadedRunHrs.RightToLeft = CType(resources.GetObject("uiSessionUnloadedRunHrs.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSessionUnloadedRunHrs.Size = CType(resources.GetObject("uiSessionUnloadedRunHrs.Size"), System.Drawing.Size)
        Me.uiSessionUnloadedRunHrs.Strings = Nothing
        Me.uiSessionUnloadedRunHrs.TabIndex = CType(resources.GetObject("uiSessionUnloadedRunHrs.TabIndex"), Integer)
        Me.uiSessionUnloadedRunHrs.TabStop = False
        Me.uiSessionUnloadedRunHrs.Units = ""
        Me.uiSessionUnloadedRunHrs.UseDescription = False
        Me.uiSessionUnloadedRunHrs.ValueLength = 70
        Me.uiSessionUnloadedRunHrs.Visible = CType(resources.GetObject("uiSessionUnloadedRunHrs.Visible"), Boolean)
        '
        'uiSessionLoadedRunMin
        '
        Me.uiSessionLoadedRunMin.AccessibleDescription = resources.GetString("uiSessionLoadedRunMin.AccessibleDescription")
        Me.uiSessionLoadedRunMin.AccessibleName = resources.GetString("uiSessionLoadedRunMin.AccessibleName")
        Me.uiSessionLoadedRunMin.Anchor = CType(resources.GetObject("uiSessionLoadedRunMin.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSessionLoadedRunMin.AutoScroll = CType(resources.GetObject("uiSessionLoadedRunMin.AutoScroll"), Boolean)
        Me.uiSessionLoadedRunMin.AutoScrollMargin = CType(resources.GetObject("uiSessionLoadedRunMin.AutoScrollMargin"), System.Drawing.Size)
        Me.uiSessionLoadedRunMin.AutoScrollMinSize = CType(resources.GetObject("uiSessionLoadedRunMin.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiSessionLoadedRunMin.BackgroundImage = CType(resources.GetObject("uiSessionLoadedRunMin.BackgroundImage"), System.Drawing.Image)
        Me.uiSessionLoadedRunMin.ColumnNumber = 2
        Me.uiSessionLoadedRunMin.Description = resources.GetString("uiSessionLoadedRunMin.Description")
        Me.uiSessionLoadedRunMin.DisplayRangesCollection = Nothing
        Me.uiSessionLoadedRunMin.Dock = CType(resources.GetObject("uiSessionLoadedRunMin.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSessionLoadedRunMin.Enabled = CType(resources.GetObject("uiSessionLoadedRunMin.Enabled"), Boolean)
        Me.uiSessionLoadedRunMin.Font = CType(resources.GetObject("uiSessionLoadedRunMin.Font"), System.Drawing.Font)
        Me.uiSessionLoadedRunMin.ImeMode = CType(resources.GetObject("uiSessionLoadedRunMin.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSessionLoadedRunMin.Location = CType(resources.GetObject("uiSessionLoadedRunMin.Location"), System.Drawing.Point)
        Me.uiSessionLoadedRunMin.Name = "uiSessionLoadedRunMin"
        Me.uiSessionLoadedRunMin.RightToLeft = CType(resources.GetObject("uiSessionLoadedRunMin.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSessionLoadedRunMin.Size = CType(resources.GetObject("uiSessionLoadedRunMin.Size"), System.Drawing.Size)
        Me.uiSessionLoadedRunMin.Strings = Nothing
        Me.uiSessionLoadedRunMin.TabIndex = CType(resources.GetObject("uiSessionLoadedRunMin.TabIndex"), Integer)
        Me.uiSessionLoadedRunMin.TabStop = False
        Me.uiSessionLoadedRunMin.Units = ""
        Me.uiSessionLoadedRunMin.UseDescription = True
        Me.uiSessionLoadedRunMin.ValueLength = 70
        Me.uiSessionLoadedRunMin.Visible = CType(resources.GetObject("uiSessionLoadedRunMin.Visible"), Boolean)
        '
        'uiSessionLoadedRunHrs
        '
        Me.uiSessionLoadedRunHrs.AccessibleDescription = resources.GetString("uiSessionLoadedRunHrs.AccessibleDescription")
        Me.uiSessionLoadedRunHrs.AccessibleName = resources.GetString("uiSessionLoadedRunHrs.AccessibleName")
        Me.uiSessionLoadedRunHrs.Anchor = CType(resources.GetObject("uiSessionLoadedRunHrs.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSessionLoadedRunHrs.AutoScroll = CType(resources.GetObject("uiSessionLoadedRunHrs.AutoScroll"), Boolean)
        Me.uiSessionLoadedRunHrs.AutoScrollMargin = CType(resources.GetObject("uiSessionLoadedRunHrs.AutoScrollMargin"), System.Drawing.Size)
        Me.uiSessionLoadedRunHrs.AutoScrollMinSize = CType(resources.GetObject("uiSessionLoadedRunHrs.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiSessionLoadedRunHrs.BackgroundImage = CType(resources.GetObject("uiSessionLoadedRunHrs.BackgroundImage"), System.Drawing.Image)
        Me.uiSessionLoadedRunHrs.Description = resources.GetString("uiSessionLoadedRunHrs.Description")
        Me.uiSessionLoadedRunHrs.DisplayRangesCollection = Nothing
        Me.uiSessionLoadedRunHrs.Dock = CType(resources.GetObject("uiSessionLoadedRunHrs.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSessionLoadedRunHrs.Enabled = CType(resources.GetObject("uiSessionLoadedRunHrs.Enabled"), Boolean)
        Me.uiSessionLoadedRunHrs.Font = CType(resources.GetObject("uiSessionLoadedRunHrs.Font"), System.Drawing.Font)
        Me.uiSessionLoadedRunHrs.ImeMode = CType(resources.GetObject("uiSessionLoadedRunHrs.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSessionLoadedRunHrs.Location = CType(resources.GetObject("uiSessionLoadedRunHrs.Location"), System.Drawing.Point)
        Me.uiSessionLoadedRunHrs.Name = "uiSessionLoadedRunHrs"
        Me.uiSessionLoadedRunHrs.RightToLeft = CType(resources.GetObject("uiSessionLoadedRunHrs.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSessionLoadedRunHrs.Size = CType(resources.GetObject("uiSessionLoadedRunHrs.Size"), System.Drawing.Size)
        Me.uiSessionLoadedRunHrs.Strings = Nothing
        Me.uiSessionLoadedRunHrs.TabIndex = CType(resources.GetObject("uiSessionLoadedRunHrs.TabIndex"), Integer)
        Me.uiSessionLoadedRunHrs.TabStop = False
        Me.uiSessionLoadedRunHrs.Units = ""
        Me.uiSessionLoadedRunHrs.UseDescription = False
        Me.uiSessionLoadedRunHrs.ValueLength = 70
        Me.uiSessionLoadedRunHrs.Visible = CType(resources.GetObject("uiSessionLoadedRunHrs.Visible"), Boolean)
        '
        'uiSessionEngRunMin
        '
        Me.uiSessionEngRunMin.AccessibleDescription = resources.GetString("uiSessionEngRunMin.AccessibleDescription")
        Me.uiSessionEngRunMin.AccessibleName = resources.GetString("uiSessionEngRunMin.AccessibleName")
        Me.uiSessionEngRunMin.Anchor = CType(resources.GetObject("uiSessionEngRunMin.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSessionEngRunMin.AutoScroll = CType(resources.GetObject("uiSessionEngRunMin.AutoScroll"), Boolean)
        Me.uiSessionEngRunMin.AutoScrollMargin = CType(resources.GetObject("uiSessionEngRunMin.AutoScrollMargin"), System.Drawing.Size)
        Me.uiSessionEngRunMin.AutoScrollMinSize = CType(resources.GetObject("uiSessionEngRunMin.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiSessionEngRunMin.BackgroundImage = CType(resources.GetObject("uiSessionEngRunMin.BackgroundImage"), System.Drawing.Image)
        Me.uiSessionEngRunMin.ColumnNumber = 2
        Me.uiSessionEngRunMin.Description = resources.GetString("uiSessionEngRunMin.Description")
        Me.uiSessionEngRunMin.DisplayRangesCollection = Nothing
        Me.uiSessionEngRunMin.Dock = CType(resources.GetObject("uiSessionEngRunMin.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSessionEngRunMin.Enabled = CType(resources.GetObject("uiSessionEngRunMin.Enabled"), Boolean)
        Me.uiSessionEngRunMin.Font = CType(resources.GetObject("uiSessionEngRunMin.Font"), System.Drawing.Font)
        Me.uiSessionEngRunMin.ImeMode = CType(resources.GetObject("uiSessionEngRunMin.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSessionEngRunMin.Location = CType(resources.GetObject("uiSessionEngRunMin.Location"), System.Drawing.Point)
        Me.uiSessionEngRunMin.Name = "uiSessionEngRunMin"
        Me.uiSessionEngRunMin.RightToLeft = CType(resources.GetObject("uiSessionEngRunMin.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSessionEngRunMin.Size = CType(resources.GetObject("uiSessionEngRunMin.Size"), System.Drawing.Size)
        Me.uiSessionEngRunMin.Strings = Nothing
        Me.uiSessionEngRunMin.TabIndex = CType(resources.GetObject("uiSessionEngRunMin.TabIndex"), Integer)
        Me.uiSessionEngRunMin.TabStop = False
        Me.uiSessionEngRunMin.Units = ""
        Me.uiSessionEngRunMin.UseDescription = True
        Me.uiSessionEngRunMin.ValueLength = 70
        Me.uiSessionEngRunMin.Visible = CType(resources.GetObject("uiSessionEngRunMin.Visible"), Boolean)
        '
        'uiSessionEngRunHrs
        '
        Me.uiSessionEngRunHrs.AccessibleDescription = resources.GetString("uiSessionEngRunHrs.AccessibleDescription")
        Me.uiSessionEngRunHrs.AccessibleName = resources.GetString("uiSessionEngRunHrs.AccessibleName")
        Me.uiSessionEngRunHrs.Anchor = CType(resources.GetObject("uiSessionEngRunHrs.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSessionEngRunHrs.AutoScroll = CType(resources.GetObject("uiSessionEngRunHrs.AutoScroll"), Boolean)
        Me.uiSessionEngRunHrs.AutoScrollMargin = CType(resources.GetObject("uiSessionEngRunHrs.AutoScrollMargin"), System.Drawing.Size)
        Me.uiSessionEngRunHrs.AutoScrollMinSize = CType(resources.GetObject("uiSessionEngRunHrs.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiSessionEngRunHrs.BackgroundImage = CType(resources.GetObject("uiSessionEngRunHrs.BackgroundImage"), System.Drawing.Image)
        Me.uiSessionEngRunHrs.Description = resources.GetString("uiSessionEngRunHrs.Description")
        Me.uiSessionEngRunHrs.DisplayRangesCollection = Nothing
        Me.uiSessionEngRunHrs.Dock = CType(resources.GetObject("uiSessionEngRunHrs.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSessionEngRunHrs.Enabled = CType(resources.GetObject("uiSessionEngRunHrs.Enabled"), Boolean)
        Me.uiSessionEngRunHrs.Font = CType(resources.GetObject("uiSessionEngRunHrs.Font"), System.Drawing.Font)
        Me.uiSessionEngRunHrs.ImeMode = CType(resources.GetObject("uiSessionEngRunHrs.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSessionEngRunHrs.Location = CType(resources.GetObject("uiSessionEngRunHrs.Location"), System.Drawing.Point)
        Me.uiSessionEngRunHrs.Name = "uiSessionEngRunHrs"
        Me.uiSessionEngRunHrs.RightToLeft = CType(resources.GetObject("uiSessionEngRunHrs.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSessionEngRunHrs.Size = CType(resources.GetObject("uiSessionEngRunHrs.Size"), System.Drawing.Size)
        Me.uiSessionEngRunHrs.Strings = Nothing
        Me.uiSessionEngRunHrs.TabIndex = CType(resources.GetObject("uiSessionEngRunHrs.TabIndex"), Integer)
        Me.uiSessionEngRunHrs.TabStop = False
        Me.uiSessionEngRunHrs.Units = ""
        Me.uiSessionEngRunHrs.UseDescription = False
        Me.uiSessionEngRunHrs.ValueLength = 70
        Me.uiSessionEngRunHrs.Visible = CType(resources.GetObject("uiSessionEngRunHrs.Visible"), Boolean)
        '
        'BaslerResizingLabel2
        '
        Me.BaslerResizingLabel2.AccessibleDescription = resources.GetString("BaslerResizingLabel2.AccessibleDescription")
        Me.BaslerResizingLabel2.AccessibleName = resources.GetString("BaslerResizingLabel2.AccessibleName")
        Me.BaslerResizingLabel2.Anchor = CType(resources.GetObject("BaslerResizingLabel2.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerResizingLabel2.AutoSize = CType(resources.GetObject("BaslerResizingLabel2.AutoSize"), Boolean)
        Me.BaslerResizingLabel2.ColumnNumber = 2
        Me.BaslerResizingLabel2.Dock = CType(resources.GetObject("BaslerResizingLabel2.Dock"), System.Windows.Forms.DockStyle)
        Me.BaslerResizingLabel2.Enabled = CType(resources.GetObject("BaslerResizingLabel2.Enabled"), Boolean)
        Me.BaslerResizingLabel2.Font = CType(resources.GetObject("BaslerResizingLabel2.Font"), System.Drawing.Font)
        Me.BaslerResizingLabel2.Image = CType(resources.GetObject("BaslerResizingLabel2.Image"), System.Drawing.Image)
        Me.BaslerResizingLabel2.ImageAlign = CType(resources.GetObject("BaslerResizingLabel2.ImageAlign"), System.Drawing.ContentAlignment)
        Me.BaslerResizingLabel2.ImageIndex = CType(resources.GetObject("BaslerResizingLabel2.ImageIndex"), Integer)
        Me.BaslerResizingLabel2.ImeMode = CType(resources.GetObject("BaslerResizingLabel2.ImeMode"), System.Windows.Forms.ImeMode)
        Me.BaslerResizingLabel2.Location = CType(resources.GetObject("BaslerResizingLabel2.Location"), System.Drawing.Point)
        Me.BaslerResizingLabel2.Name = "BaslerResizingLabel2"
        Me.BaslerResizingLabel2.RightToLeft = CType(resources.GetObject("BaslerResizingLabel2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.BaslerResizingLabel2.Size = CType(resources.GetObject("BaslerResizingLabel2.Size"), System.Drawing.Size)
        Me.BaslerResizingLabel2.TabIndex = CType(resources.GetObject("BaslerResizingLabel2.TabIndex"), Integer)
        Me.BaslerResizingLabel2.Text = resources.GetString("BaslerResizingLabel2.Text")
        Me.BaslerResizingLabel2.TextAlign = CType(resources.GetObject("BaslerResizingLabel2.TextAlign"), System.Drawing.ContentAlignment)
        Me.BaslerResizingLabel2.Visible = CType(resources.GetObject("BaslerResizingLabel2.Visible"), Boolean)
        '
        'BaslerResizingLabel1
        '
        Me.BaslerResizingLabel1.AccessibleDescription = resources.GetString("BaslerResizingLabel1.AccessibleDescription")
        Me.BaslerResizingLabel1.AccessibleName = resources.GetString("BaslerResizingLabel1.AccessibleName")
        Me.BaslerResizingLabel1.Anchor = CType(resources.GetObject("BaslerResizingLabel1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerResizingLabel1.AutoSize = CType(resources.GetObject("BaslerResizingLabel1.AutoSize"), Boolean)
        Me.BaslerResizingLabel1.Dock = CType(resources.GetObject("BaslerResizingLabel1.Dock"), System.Windows.Forms.DockStyle)
        Me.BaslerResizingLabel1.Enabled = CType(resources.GetObject("BaslerResizingLabel1.Enabled"), Boolean)
        Me.BaslerResizingLabel1.Font = CType(resources.GetObject("BaslerResizingLabel1.Font"), System.Drawing.Font)
        Me.BaslerResizingLabel1.Image = CType(resources.GetObject("BaslerResizingLabel1.Image"), System.Drawing.Image)
        Me.BaslerResizingLabel1.ImageAlign = CType(resources.GetObject("BaslerResizingLabel1.ImageAlign"), System.Drawing.ContentAlignment)
        Me.BaslerResizingLabel1.ImageIndex = CType(resources.GetObject("BaslerResizingLabel1.ImageIndex"), Integer)
        Me.BaslerResizingLabel1.ImeMode = CType(resources.GetObject("BaslerResizingLabel1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.BaslerResizingLabel1.Location = CType(resources.GetObject("BaslerResizingLabel1.Location"), System.Drawing.Point)
        Me.BaslerResizingLabel1.Name = "BaslerResizingLabel1"
        Me.BaslerResizingLabel1.RightToLeft = CType(resources.GetObject("BaslerResizingLabel1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.BaslerResizingLabel1.Size = CType(resources.GetObject("BaslerResizingLabel1.Size"), System.Drawing.Size)
        Me.BaslerResizingLabel1.TabIndex = CType(resources.GetObject("BaslerResizingLabel1.TabIndex"), Integer)
        Me.BaslerResizingLabel1.Text = resources.GetString("BaslerResizingLabel1.Text")
        Me.BaslerResizingLabel1.TextAlign = CType(resources.GetObject("BaslerResizingLabel1.TextAlign"), System.Drawing.ContentAlignment)
        Me.BaslerResizingLabel1.Visible = CType(resources.GetObject("BaslerResizingLabel1.Visible"), Boolean)
        '
        'uiSessionKwHrs
        '
        Me.uiSessionKwHrs.AccessibleDescription = resources.GetString("uiSessionKwHrs.AccessibleDescription")
        Me.uiSessionKwHrs.AccessibleName = resources.GetString("uiSessionKwHrs.AccessibleName")
        Me.uiSessionKwHrs.Anchor = CType(resources.GetObject("uiSessionKwHrs.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSessionKwHrs.AutoScroll = CType(resources.GetObject("uiSessionKwHrs.AutoScroll"), Boolean)
        Me.uiSessionKwHrs.AutoScrollMargin = CType(resources.GetObject("uiSessionKwHrs.AutoScrollMargin"), System.Drawing.Size)
        Me.uiSessionKwHrs.AutoScrollMinSize = CType(resources.GetObject("uiSessionKwHrs.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiSessionKwHrs.BackgroundImage = CType(resources.GetObject("uiSessionKwHrs.BackgroundImage"), System.Drawing.Image)
        Me.uiSessionKwHrs.Description = resources.GetString("uiSessionKwHrs.Description")
        Me.uiSessionKwHrs.DisplayRangesCollection = Nothing
        Me.uiSessionKwHrs.Dock = CType(resources.GetObject("uiSessionKwHrs.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSessionKwHrs.Enabled = CType(resources.GetObject("uiSessionKwHrs.Enabled"), Boolean)
        Me.uiSessionKwHrs.Font = CType(resources.GetObject("uiSessionKwHrs.Font"), System.Drawing.Font)
        Me.uiSessionKwHrs.ImeMode = CType(resources.GetObject("uiSessionKwHrs.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSessionKwHrs.Location = CType(resources.GetObject("uiSessionKwHrs.Location"), System.Drawing.Point)
        Me.uiSessionKwHrs.Name = "uiSessionKwHrs"
        Me.uiSessionKwHrs.RightToLeft = CType(resources.GetObject("uiSessionKwHrs.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSessionKwHrs.Size = CType(resources.GetObject("uiSessionKwHrs.Size"), System.Drawing.Size)
        Me.uiSessionKwHrs.Strings = Nothing
        Me.uiSessionKwHrs.TabIndex = CType(resources.GetObject("uiSessionKwHrs.TabIndex"), Integer)
        Me.uiSessionKwHrs.TabStop = False
        Me.uiSessionKwHrs.Units = ""
        Me.uiSessionKwHrs.UseDescription = True
        Me.uiSessionKwHrs.ValueLength = 125
        Me.uiSessionKwHrs.Visible = CType(resources.GetObject("uiSessionKwHrs.Visible"), Boolean)
        '
        'uiSessionStartDate
        '
        Me.uiSessionStartDate.AccessibleDescription = resources.GetString("uiSessionStartDate.AccessibleDescription")
        Me.uiSessionStartDate.AccessibleName = resources.GetString("uiSessionStartDate.AccessibleName")
        Me.uiSessionStartDate.Anchor = CType(resources.GetObject("uiSessionStartDate.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSessionStartDate.AutoScroll = CType(resources.GetObject("uiSessionStartDate.AutoScroll"), Boolean)
        Me.uiSessionStartDate.AutoScrollMargin = CType(resources.GetObject("uiSessionStartDate.AutoScrollMargin"), System.Drawing.Size)
        Me.uiSessionStartDate.AutoScrollMinSize = CType(resources.GetObject("uiSessionStartDate.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiSessionStartDate.BackgroundImage = CType(resources.GetObject("uiSessionStartDate.BackgroundImage"), System.Drawing.Image)
        Me.uiSessionStartDate.Description = resources.GetString("uiSessionStartDate.Description")
        Me.uiSessionStartDate.DisplayRangesCollection = Nothing
        Me.uiSessionStartDate.Dock = CType(resources.GetObject("uiSessionStartDate.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSessionStartDate.Enabled = CType(resources.GetObject("uiSessionStartDate.Enabled"), Boolean)
        Me.uiSessionStartDate.Font = CType(resources.GetObject("uiSessionStartDate.Font"), System.Drawing.Font)
        Me.uiSessionStartDate.ImeMode = CType(resources.GetObject("uiSessionStartDate.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSessionStartDate.Location = CType(resources.GetObject("uiSessionStartDate.Location"), System.Drawing.Point)
        Me.uiSessionStartDate.Name = "uiSessionStartDate"
        Me.uiSessionStartDate.RightToLeft = CType(resources.GetObject("uiSessionStartDate.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSessionStartDate.Size = CType(resources.GetObject("uiSessionStartDate.Size"), System.Drawing.Size)
        Me.uiSessionStartDate.Strings = Nothing
        Me.uiSessionStartDate.TabIndex = CType(resources.GetObject("uiSessionStartDate.TabIndex"), Integer)
        Me.uiSessionStartDate.TabStop = False
        Me.uiSessionStartDate.Units = ""
        Me.uiSessionStartDate.UseDescription = True
        Me.uiSessionStartDate.ValueLength = 125
        Me.uiSessionStartDate.Visible = CType(resources.GetObject("uiSessionStartDate.Visible"), Boolean)
        '
        'uiCumulativeGroup
        '
        Me.uiCumulativeGroup.AccessibleDescription = resources.GetString("uiCumulativeGroup.AccessibleDescription")
        Me.uiCumulativeGroup.AccessibleName = resources.GetString("uiCumulativeGroup.AccessibleName")
        Me.uiCumulativeGroup.Anchor = CType(resources.GetObject("uiCumulativeGroup.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiCumulativeGroup.BackgroundImage = CType(resources.GetObject("uiCumulativeGroup.BackgroundImage"), System.Drawing.Image)
        Me.uiCumulativeGroup.Controls.Add(Me.uiBus2CumKwHrs)
        Me.uiCumulativeGroup.Controls.Add(Me.uiResetMaintInt)
        Me.uiCumulativeGroup.Controls.Add(Me.uiBus1CumKwHrs)
        Me.uiCumulativeGroup.Controls.Add(Me.uiNumStarts)
        Me.uiCumulativeGroup.Controls.Add(Me.uiTimeToMaint)
        Me.uiCumulativeGroup.Controls.Add(Me.uiCumulativePanel)
        Me.uiCumulativeGroup.Controls.Add(Me.uiEditRunStats)
        Me.uiCumulativeGroup.Dock = CType(resources.GetObject("uiCumulativeGroup.Dock"), System.Windows.Forms.DockStyle)
        Me.uiCumulativeGroup.Enabled = CType(resources.GetObject("uiCumulativeGroup.Enabled"), Boolean)
        Me.uiCumulativeGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiCumulativeGroup.Font = CType(resources.GetObject("uiCumulativeGroup.Font"), System.Drawing.Font)
        Me.uiCumulativeGroup.ImeMode = CType(resources.GetObject("uiCumulativeGroup.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiCumulativeGroup.Location = CType(resources.GetObject("uiCumulativeGroup.Location"), System.Drawing.Point)
        Me.uiCumulativeGroup.Name = "uiCumulativeGroup"
        Me.uiCumulativeGroup.RightToLeft = CType(resources.GetObject("uiCumulativeGroup.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiCumulativeGroup.Size = CType(resources.GetObject("uiCumulativeGroup.Size"), System.Drawing.Size)
        Me.uiCumulativeGroup.TabIndex = CType(resources.GetObject("uiCumulativeGroup.TabIndex"), Integer)
        Me.uiCumulativeGroup.TabStop = False
        Me.uiCumulativeGroup.Text = resources.GetString("uiCumulativeGroup.Text")
        Me.uiCumulativeGroup.Visible = CType(resources.GetObject("uiCumulativeGroup.Visible"), Boolean)
        '
        'uiResetMaintInt
        '
        Me.uiResetMaintInt.AccessibleDescription = resources.GetString("uiResetMaintInt.AccessibleDescription")
        Me.uiResetMaintInt.AccessibleName = resources.GetString("uiResetMaintInt.AccessibleName")
        Me.uiResetMaintInt.Anchor = CType(resources.GetObject("uiResetMaintInt.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiResetMaintInt.BackgroundImage = CType(resources.GetObject("uiResetMaintInt.BackgroundImage"), System.Drawing.Image)
        Me.uiResetMaintInt.Dock = CType(resources.GetObject("uiResetMaintInt.Dock"), System.Windows.Forms.DockStyle)
        Me.uiResetMaintInt.Enabled = CType(resources.GetObject("uiResetMaintInt.Enabled"), Boolean)
        Me.uiResetMaintInt.FailureCaption = resources.GetString("uiResetMaintInt.FailureCaption")
        Me.uiResetMaintInt.FailureMessage = resources.GetString("uiResetMaintInt.FailureMessage")
        Me.uiResetMaintInt.FlatStyle = CType(resources.GetObject("uiResetMaintInt.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiResetMaintInt.Font = CType(resources.GetObject("uiResetMaintInt.Font"), System.Drawing.Font)
        Me.uiResetMaintInt.Image = CType(resources.GetObject("uiResetMaintInt.Image"), System.Drawing.Image)
        Me.uiResetMaintInt.ImageAlign = CType(resources.GetObject("uiResetMaintInt.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiResetMaintInt.ImageIndex = CType(resources.GetObject("uiResetMaintInt.ImageIndex"), Integer)
        Me.uiResetMaintInt.ImeMode = CType(resources.GetObject("uiResetMaintInt.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiResetMaintInt.Location = CType(resources.GetObject("uiResetMaintInt.Location"), System.Drawing.Point)
        Me.uiResetMaintInt.Name = "uiResetMaintInt"
        Me.uiResetMaintInt.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiResetMaintInt.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiResetMaintInt.PromptCaption = resources.GetString("uiResetMaintInt.PromptCaption")
        Me.uiResetMaintInt.PromptMessage = resources.GetString("uiResetMaintInt.PromptMessage")
        Me.uiResetMaintInt.PromptOnClick = True
        Me.uiResetMaintInt.RightToLeft = CType(resources.GetObject("uiResetMaintInt.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiResetMaintInt.ShowFailureMessage = False
        Me.uiResetMaintInt.Size = CType(resources.GetObject("uiResetMaintInt.Size"), System.Drawing.Size)
        Me.uiResetMaintInt.TabIndex = CType(resources.GetObject("uiResetMaintInt.TabIndex"), Integer)
        Me.uiResetMaintInt.Text = resources.GetString("uiResetMaintInt.Text")
        Me.uiResetMaintInt.TextAlign = CType(resources.GetObject("uiResetMaintInt.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiResetMaintInt.Visible = CType(resources.GetObject("uiResetMaintInt.Visible"), Boolean)
        '
        'uiBus1CumKwHrs
        '
        Me.uiBus1CumKwHrs.AccessibleDescription = resources.GetString("uiBus1CumKwHrs.AccessibleDescription")
        Me.uiBus1CumKwHrs.AccessibleName = resources.GetString("uiBus1CumKwHrs.AccessibleName")
        Me.uiBus1CumKwHrs.Anchor = CType(resources.GetObject("uiBus1CumKwHrs.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiBus1CumKwHrs.AutoScroll = CType(resources.GetObject("uiBus1CumKwHrs.AutoScroll"), Boolean)
        Me.uiBus1CumKwHrs.AutoScrollMargin = CType(resources.GetObject("uiBus1CumKwHrs.AutoScrollMargin"), System.Drawing.Size)
        Me.uiBus1CumKwHrs.AutoScrollMinSize = CType(resources.GetObject("uiBus1CumKwHrs.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiBus1CumKwHrs.BackgroundImage = CType(resources.GetObject("uiBus1CumKwHrs.BackgroundImage"), System.Drawing.Image)
        Me.uiBus1CumKwHrs.Description = resources.GetString("uiBus1CumKwHrs.Description")
        Me.uiBus1CumKwHrs.DisplayRangesCollection = Nothing
        Me.uiBus1CumKwHrs.Dock = CType(resources.GetObject("uiBus1CumKwHrs.Dock"), System.Windows.Forms.DockStyle)
        Me.uiBus1CumKwHrs.Enabled = CType(resources.GetObject("uiBus1CumKwHrs.Enabled"), Boolean)
        Me.uiBus1CumKwHrs.Font = CType(resources.GetObject("uiBus1CumKwHrs.Font"), System.Drawing.Font)
        Me.uiBus1CumKwHrs.ImeMode = CType(resources.GetObject("uiBus1CumKwHrs.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiBus1CumKwHrs.Location = CType(resources.GetObject("uiBus1CumKwHrs.Location"), System.Drawing.Point)
        Me.uiBus1CumKwHrs.Name = "uiBus1CumKwHrs"
        Me.uiBus1CumKwHrs.RightToLeft = CType(resources.GetObject("uiBus1CumKwHrs.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiBus1CumKwHrs.Size = CType(resources.GetObject("uiBus1CumKwHrs.Size"), System.Drawing.Size)
        Me.uiBus1CumKwHrs.Strings = Nothing
        Me.uiBus1CumKwHrs.TabIndex = CType(resources.GetObject("uiBus1CumKwHrs.TabIndex"), Integer)
        Me.uiBus1CumKwHrs.TabStop = False
        Me.uiBus1CumKwHrs.Units = ""
        Me.uiBus1CumKwHrs.UseDescription = True
        Me.uiBus1CumKwHrs.ValueLength = 125
        Me.uiBus1CumKwHrs.Visible = CType(resources.GetObject("uiBus1CumKwHrs.Visible"), Boolean)
        '
        'uiNumStarts
        '
        Me.uiNumStarts.AccessibleDescription = resources.GetString("uiNumStarts.AccessibleDescription")
        Me.uiNumStarts.AccessibleName = resources.GetString("uiNumStarts.AccessibleName")
        Me.uiNumStarts.Anchor = CType(resources.GetObject("uiNumStarts.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiNumStarts.AutoScroll = CType(resources.GetObject("uiNumStarts.AutoScroll"), Boolean)
        Me.uiNumStarts.AutoScrollMargin = CType(resources.GetObject("uiNumStarts.AutoScrollMargin"), System.Drawing.Size)
        Me.uiNumStarts.AutoScrollMinSize = CType(resources.GetObject("uiNumStarts.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiNumStarts.BackgroundImage = CType(resources.GetObject("uiNumStarts.BackgroundImage"), System.Drawing.Image)
        Me.uiNumStarts.Description = resources.GetString("uiNumStarts.Description")
        Me.uiNumStarts.DisplayRangesCollection = Nothing
        Me.uiNumStarts.Dock = CType(resources.GetObject("uiNumStarts.Dock"), System.Windows.Forms.DockStyle)
        Me.uiNumStarts.Enabled = CType(resources.GetObject("uiNumStarts.Enabled"), Boolean)
        Me.uiNumStarts.Font = CType(resources.GetObject("uiNumStarts.Font"), System.Drawing.Font)
        Me.uiNumStarts.ImeMode = CType(resources.GetObject("uiNumStarts.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiNumStarts.Location = CType(resources.GetObject("uiNumStarts.Location"), System.Drawing.Point)
        Me.uiNumStarts.Name = "uiNumStarts"
        Me.uiNumStarts.RightToLeft = CType(resources.GetObject("uiNumStarts.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiNumStarts.Size = CType(resources.GetObject("uiNumStarts.Size"), System.Drawing.Size)
        Me.uiNumStarts.Strings = Nothing
        Me.uiNumStarts.TabIndex = CType(resources.GetObject("uiNumStarts.TabIndex"), Integer)
        Me.uiNumStarts.TabStop = False
        Me.uiNumStarts.Units = ""
        Me.uiNumStarts.UseDescription = True
        Me.uiNumStarts.ValueLength = 125
        Me.uiNumStarts.Visible = CType(resources.GetObject("uiNumStarts.Visible"), Boolean)
        '
        'uiTimeToMaint
        '
        Me.uiTimeToMaint.AccessibleDescription = resources.GetString("uiTimeToMaint.AccessibleDescription")
        Me.uiTimeToMaint.AccessibleName = resources.GetString("uiTimeToMaint.AccessibleName")
        Me.uiTimeToMaint.Anchor = CType(resources.GetObject("uiTimeToMaint.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiTimeToMaint.AutoScroll = CType(resources.GetObject("uiTimeToMaint.AutoScroll"), Boolean)
        Me.uiTimeToMaint.AutoScrollMargin = CType(resources.GetObject("uiTimeToMaint.AutoScrollMargin"), System.Drawing.Size)
        Me.uiTimeToMaint.AutoScrollMinSize = CType(resources.GetObject("uiTimeToMaint.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiTimeToMaint.BackgroundImage = CType(resources.GetObject("uiTimeToMaint.BackgroundImage"), System.Drawing.Image)
        Me.uiTimeToMaint.Description = resources.GetString("uiTimeToMaint.Description")
        Me.uiTimeToMaint.DisplayRangesCollection = Nothing
        Me.uiTimeToMaint.Dock = CType(resources.GetObject("uiTimeToMaint.Dock"), System.Windows.Forms.DockStyle)
        Me.uiTimeToMaint.Enabled = CType(resources.GetObject("uiTimeToMaint.Enabled"), Boolean)
        Me.uiTimeToMaint.Font = CType(resources.GetObject("uiTimeToMaint.Font"), System.Drawing.Font)
        Me.uiTimeToMaint.ImeMode = CType(resources.GetObject("uiTimeToMaint.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiTimeToMaint.Location = CType(resources.GetObject("uiTimeToMaint.Location"), System.Drawing.Point)
        Me.uiTimeToMaint.Name = "uiTimeToMaint"
        Me.uiTimeToMaint.RightToLeft = CType(resources.GetObject("uiTimeToMaint.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiTimeToMaint.Size = CType(resources.GetObject("uiTimeToMaint.Size"), System.Drawing.Size)
        Me.uiTimeToMaint.Strings = Nothing
        Me.uiTimeToMaint.TabIndex = CType(resources.GetObject("uiTimeToMaint.TabIndex"), Integer)
        Me.uiTimeToMaint.TabStop = False
        Me.uiTimeToMaint.Units = ""
        Me.uiTimeToMaint.UseDescription = True
        Me.uiTimeToMaint.ValueLength = 125
        Me.uiTimeToMaint.Visible = CType(resources.GetObject("uiTimeToMaint.Visible"), Boolean)
        '
        'uiCumulativePanel
        '
        Me.uiCumulativePanel.AccessibleDescription = resources.GetString("uiCumulativePanel.AccessibleDescription")
        Me.uiCumulativePanel.AccessibleName = resources.GetString("uiCumulativePanel.AccessibleName")
        Me.uiCumulativePanel.Anchor = CType(resources.GetObject("uiCumulativePanel.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiCumulativePanel.AutoScroll = CType(resources.GetObject("uiCumulativePanel.AutoScroll"), Boolean)
        Me.uiCumulativePanel.AutoScrollMargin = CType(resources.GetObject("uiCumulativePanel.AutoScrollMargin"), System.Drawing.Size)
        Me.uiCumulativePanel.AutoScrollMinSize = CType(resources.GetObject("uiCumulativePanel.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiCumulativePanel.BackgroundImage = CType(resources.GetObject("uiCumulativePanel.BackgroundImage"), System.Drawing.Image)
        Me.uiCumulativePanel.Controls.Add(Me.uiCumEngRunMin)
        Me.uiCumulativePanel.Controls.Add(Me.uiCumEngRunHrs)
        Me.uiCumulativePanel.Controls.Add(Me.uiCumUnloadedRunMin)
        Me.uiCumulativePanel.Controls.Add(Me.uiCumLoadedRunMin)
        Me.uiCumulativePanel.Controls.Add(Me.uiCumUnloadedRunHrs)
        Me.uiCumulativePanel.Controls.Add(Me.uiCumLoadedRunHrs)
        Me.uiCumulativePanel.Controls.Add(Me.BaslerResizingLabel4)
        Me.uiCumulativePanel.Controls.Add(Me.BaslerResizingLabel3)
        Me.uiCumulativePanel.Dock = CType(resources.GetObject("uiCumulativePanel.Dock"), System.Windows.Forms.DockStyle)
        Me.uiCumulativePanel.Enabled = CType(resources.GetObject("uiCumulativePanel.Enabled"), Boolean)
        Me.uiCumulativePanel.Font = CType(resources.GetObject("uiCumulativePanel.Font"), System.Drawing.Font)
        Me.uiCumulativePanel.ImeMode = CType(resources.GetObject("uiCumulativePanel.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiCumulativePanel.LeftMarginSize = 0
        Me.uiCumulativePanel.Location = CType(resources.GetObject("uiCumulativePanel.Location"), System.Drawing.Point)
        Me.uiCumulativePanel.Name = "uiCumulativePanel"
        Me.uiCumulativePanel.NumberofColumns = 2
        Me.uiCumulativePanel.RightMarginSize = 0
        Me.uiCumulativePanel.RightToLeft = CType(resources.GetObject("uiCumulativePanel.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiCumulativePanel.Size = CType(resources.GetObject("uiCumulativePanel.Size"), System.Drawing.Size)
        Me.uiCumulativePanel.TabIndex = CType(resources.GetObject("uiCumulativePanel.TabIndex"), Integer)
        Me.uiCumulativePanel.Text = resources.GetString("uiCumulativePanel.Text")
        Me.uiCumulativePanel.Visible = CType(resources.GetObject("uiCumulativePanel.Visible"), Boolean)
        '
        'uiCumEngRunMin
        '
        Me.uiCumEngRunMin.AccessibleDescription = resources.GetString("uiCumEngRunMin.AccessibleDescription")
        Me.uiCumEngRunMin.AccessibleName = resources.GetString("uiCumEngRunMin.AccessibleName")
        Me.uiCumEngRunMin.Anchor = CType(resources.GetObject("uiCumEngRunMin.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiCumEngRunMin.AutoScroll = CType(resources.GetObject("uiCumEngRunMin.AutoScroll"), Boolean)
        Me.uiCumEngRunMin.AutoScrollMargin = CType(resources.GetObject("uiCumEngRunMin.AutoScrollMargin"), System.Drawing.Size)
        Me.uiCumEngRunMin.AutoScrollMinSize = CType(resources.GetObject("uiCumEngRunMin.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiCumEngRunMin.BackgroundImage = CType(resources.GetObject("uiCumEngRunMin.BackgroundImage"), System.Drawing.Image)
        Me.uiCumEngRunMin.ColumnNumber = 2
        Me.uiCumEngRunMin.Description = resources.GetString("uiCumEngRunMin.Description")
        Me.uiCumEngRunMin.DisplayRangesCollection = Nothing
        Me.uiCumEngRunMin.Dock = CType(resources.GetObject("uiCumEngRunMin.Dock"), System.Windows.Forms.DockStyle)
        Me.uiCumEngRunMin.Enabled = CType(resources.GetObject("uiCumEngRunMin.Enabled"), Boolean)
        Me.uiCumEngRunMin.Font = CType(resources.GetObject("uiCumEngRunMin.Font"), System.Drawing.Font)
        Me.uiCumEngRunMin.ImeMode = CType(resources.GetObject("uiCumEngRunMin.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiCumEngRunMin.Location = CType(resources.GetObject("uiCumEngRunMin.Location"), System.Drawing.Point)
        Me.uiCumEngRunMin.Name = "uiCumEngRunMin"
        Me.uiCumEngRunMin.RightToLeft = CType(resources.GetObject("uiCumEngRunMin.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiCumEngRunMin.Size = CType(resources.GetObject("uiCumEngRunMin.Size"), System.Drawing.Size)
        Me.uiCumEngRunMin.Strings = Nothing
        Me.uiCumEngRunMin.TabIndex = CType(resources.GetObject("uiCumEngRunMin.TabIndex"), Integer)
        Me.uiCumEngRunMin.TabStop = False
        Me.uiCumEngRunMin.Units = ""
        Me.uiCumEngRunMin.UseDescription = True
        Me.uiCumEngRunMin.ValueLength = 70
        Me.uiCumEngRunMin.Visible = CType(resources.GetObject("uiCumEngRunMin.Visible"), Boolean)
        '
        'uiCumEngRunHrs
        '
        Me.uiCumEngRunHrs.AccessibleDescription = resources.GetString("uiCumEngRunHrs.AccessibleDescription")
        Me.uiCumEngRunHrs.AccessibleName = resources.GetString("uiCumEngRunHrs.AccessibleName")
        Me.uiCumEngRunHrs.Anchor = CType(resources.GetObject("uiCumEngRunHrs.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiCumEngRunHrs.AutoScroll = CType(resources.GetObject("uiCumEngRunHrs.AutoScroll"), Boolean)
        Me.uiCumEngRunHrs.AutoScrollMargin = CType(resources.GetObject("uiCumEngRunHrs.AutoScrollMargin"), System.Drawing.Size)
        Me.uiCumEngRunHrs.AutoScrollMinSize = CType(resources.GetObject("uiCumEngRunHrs.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiCumEngRunHrs.BackgroundImage = CType(resources.GetObject("uiCumEngRunHrs.BackgroundImage"), System.Drawing.Image)
        Me.uiCumEngRunHrs.Description = resources.GetString("uiCumEngRunHrs.Description")
        Me.uiCumEngRunHrs.DisplayRangesCollection = Nothing
        Me.uiCumEngRunHrs.Dock = CType(resources.GetObject("uiCumEngRunHrs.Dock"), System.Windows.Forms.DockStyle)
        Me.uiCumEngRunHrs.Enabled = CType(resources.GetObject("uiCumEngRunHrs.Enabled"), Boolean)
        Me.uiCumEngRunHrs.Font = CType(resources.GetObject("uiCumEngRunHrs.Font"), System.Drawing.Font)
        Me.uiCumEngRunHrs.ImeMode = CType(resources.GetObject("uiCumEngRunHrs.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiCumEngRunHrs.Location = CType(resources.GetObject("uiCumEngRunHrs.Location"), System.Drawing.Point)
        Me.uiCumEngRunHrs.Name = "uiCumEngRunHrs"
        Me.uiCumEngRunHrs.RightToLeft = CType(resources.GetObject("uiCumEngRunHrs.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiCumEngRunHrs.Size = CType(resources.GetObject("uiCumEngRunHrs.Size"), System.Drawing.Size)
        Me.uiCumEngRunHrs.Strings = Nothing
        Me.uiCumEngRunHrs.TabIndex = CType(resources.GetObject("uiCumEngRunHrs.TabIndex"), Integer)
        Me.uiCumEngRunHrs.TabStop = False
        Me.uiCumEngRunHrs.Units = ""
        Me.uiCumEngRunHrs.UseDescription = False
        Me.uiCumEngRunHrs.ValueLength = 70
        Me.uiCumEngRunHrs.Visible = CType(resources.GetObject("uiCumEngRunHrs.Visible"), Boolean)
        '
        'uiCumUnloadedRunMin
        '
        Me.uiCumUnloadedRunMin.AccessibleDescription = resources.GetString("uiCumUnloadedRunMin.AccessibleDescription")
        Me.uiCumUnloadedRunMin.AccessibleName = resources.GetString("uiCumUnloadedRunMin.AccessibleName")
        Me.uiCumUnloadedRunMin.Anchor = CType(resources.GetObject("uiCumUnloadedRunMin.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiCumUnloadedRunMin.AutoScroll = CType(resources.GetObject("uiCumUnloadedRunMin.AutoScroll"), Boolean)
        Me.uiCumUnloadedRunMin.AutoScrollMargin = CType(resources.GetObject("uiCumUnloadedRunMin.AutoScrollMargin"), System.Drawing.Size)
        Me.uiCumUnloadedRunMin.AutoScrollMinSize = CType(resources.GetObject("uiCumUnloadedRunMin.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiCumUnloadedRunMin.BackgroundImage = CType(resources.GetObject("uiCumUnloadedRunMin.BackgroundImage"), System.Drawing.Image)
        Me.uiCumUnloadedRunMin.ColumnNumber = 2
        Me.uiCumUnloadedRunMin.Description = resources.GetString("uiCumUnloadedRunMin.Description")
        Me.uiCumUnloadedRunMin.DisplayRangesCollection = Nothing
        Me.uiCumUnloadedRunMin.Dock = CType(resources.GetObject("uiCumUnloadedRunMin.Dock"), System.Windows.Forms.DockStyle)
        Me.uiCumUnloadedRunMin.Enabled = CType(resources.GetObject("uiCumUnloadedRunMin.Enabled"), Boolean)
        Me.uiCumUnloadedRunMin.Font = CType(resources.GetObject("uiCumUnloadedRunMin.Font"), System.Drawing.Font)
        Me.uiCumUnloadedRunMin.ImeMode = CType(resources.GetObject("uiCumUnloadedRunMin.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiCumUnloadedRunMin.Location = CType(resources.GetObject("uiCumUnloadedRunMin.Location"), System.Drawing.Point)
        Me.uiCumUnloadedRunMin.Name = "uiCumUnloadedRunMin"
        Me.uiCumUnloadedRunMin.RightToLeft = CType(resources.GetObject("uiCumUnloadedRunMin.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiCumUnloadedRunMin.Size = CType(resources.GetObject("uiCumUnloadedRunMin.Size"), System.Drawing.Size)
        Me.uiCumUnloadedRunMin.Strings = Nothing
        Me.uiCumUnloadedRunMin.TabIndex = CType(resources.GetObject("uiCumUnloadedRunMin.TabIndex"), Integer)
        Me.uiCumUnloadedRunMin.TabStop = False
        Me.uiCumUnloadedRunMin.Units = ""
        Me.uiCumUnloadedRunMin.UseDescription = True
        Me.uiCumUnloadedRunMin.ValueLength = 70
        Me.uiCumUnloadedRunMin.Visible = CType(resources.GetObject("uiCumUnloadedRunMin.Visible"), Boolean)
        '
        'uiCumLoadedRunMin
        '
        Me.uiCumLoadedRunMin.AccessibleDescription = resources.GetString("uiCumLoadedRunMin.AccessibleDescription")
        Me.uiCumLoadedRunMin.AccessibleName = resources.GetString("uiCumLoadedRunMin.AccessibleName")
        Me.uiCumLoadedRunMin.Anchor = CType(resources.GetObject("uiCumLoadedRunMin.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiCumLoadedRunMin.AutoScroll = CType(resources.GetObject("uiCumLoadedRunMin.AutoScroll"), Boolean)
        Me.uiCumLoadedRunMin.AutoScrollMargin = CType(resources.GetObject("uiCumLoadedRunMin.AutoScrollMargin"), System.Drawing.Size)
        Me.uiCumLoadedRunMin.AutoScrollMinSize = CType(resources.GetObject("uiCumLoadedRunMin.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiCumLoadedRunMin.BackgroundImage = CType(resources.GetObject("uiCumLoadedRunMin.BackgroundImage"), System.Drawing.Image)
        Me.uiCumLoadedRunMin.ColumnNumber = 2
        Me.uiCumLoadedRunMin.Description = resources.GetString("uiCumLoadedRunMin.Description")
        Me.uiCumLoadedRunMin.DisplayRangesCollection = Nothing
        Me.uiCumLoadedRunMin.Dock = CType(resources.GetObject("uiCumLoadedRunMin.Dock"), System.Windows.Forms.DockStyle)
        Me.uiCumLoadedRunMin.Enabled = CType(resources.GetObject("uiCumLoadedRunMin.Enabled"), Boolean)
        Me.uiCumLoadedRunMin.Font = CType(resources.GetObject("uiCumLoadedRunMin.Font"), System.Drawing.Font)
        Me.uiCumLoadedRunMin.ImeMode = CType(resources.GetObject("uiCumLoadedRunMin.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiCumLoadedRunMin.Location = CType(resources.GetObject("uiCumLoadedRunMin.Location"), System.Drawing.Point)
        Me.uiCumLoadedRunMin.Name = "uiCumLoadedRunMin"
        Me.uiCumLoadedRunMin.RightToLeft = CType(resources.GetObject("uiCumLoadedRunMin.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiCumLoadedRunMin.Size = CType(resources.GetObject("uiCumLoadedRunMin.Size"), System.Drawing.Size)
        Me.uiCumLoadedRunMin.Strings = Nothing
        Me.uiCumLoadedRunMin.TabIndex = CType(resources.GetObject("uiCumLoadedRunMin.TabIndex"), Integer)
        Me.uiCumLoadedRunMin.TabStop = False
        Me.uiCumLoadedRunMin.Units = ""
        Me.uiCumLoadedRunMin.UseDescription = True
        Me.uiCumLoadedRunMin.ValueLength = 70
        Me.uiCumLoadedRunMin.Visible = CType(resources.GetObject("uiCumLoadedRunMin.Visible"), Boolean)
        '
        'uiCumUnloadedRunHrs
        '
        Me.uiCumUnloadedRunHrs.AccessibleDescription = resources.GetString("uiCumUnloadedRunHrs.AccessibleDescription")
        Me.uiCumUnloadedRunHrs.AccessibleName = resources.GetString("uiCumUnloadedRunHrs.AccessibleName")
        Me.uiCumUnloadedRunHrs.Anchor = CType(resources.GetObject("uiCumUnloadedRunHrs.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiCumUnloadedRunHrs.AutoScroll = CType(resources.GetObject("uiCumUnloadedRunHrs.AutoScroll"), Boolean)
        Me.uiCumUnloadedRunHrs.AutoScrollMargin = CType(resources.GetObject("uiCumUnloadedRunHrs.AutoScrollMargin"), System.Drawing.Size)
        Me.uiCumUnloadedRunHrs.AutoScrollMinSize = CType(resources.GetObject("uiCumUnloadedRunHrs.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiCumUnloadedRunHrs.BackgroundImage = CType(resources.GetObject("uiCumUnloadedRunHrs.BackgroundImage"), System.Drawing.Image)
        Me.uiCumUnloadedRunHrs.Description = resources.GetString("uiCumUnloadedRunHrs.Description")
        Me.uiCumUnloadedRunHrs.DisplayRangesCollection = Nothing
        Me.uiCumUnloadedRunHrs.Dock = CType(resources.GetObject("uiCumUnloadedRunHrs.Dock"), System.Windows.Forms.DockStyle)
        Me.uiCumUnloadedRunHrs.Enabled = CType(resources.GetObject("uiCumUnloadedRunHrs.Enabled"), Boolean)
        Me.uiCumUnloadedRunHrs.Font = CType(resources.GetObject("uiCumUnloadedRunHrs.Font"), System.Drawing.Font)
        Me.uiCumUnloadedRunHrs.ImeMode = CType(resources.GetObject("uiCumUnloadedRunHrs.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiCumUnloadedRunHrs.Location = CType(resources.GetObject("uiCumUnloadedRunHrs.Location"), System.Drawing.Point)
        Me.uiCumUnloadedRunHrs.Name = "uiCumUnloadedRunHrs"
        Me.uiCumUnloadedRunHrs.RightToLeft = CType(resources.GetObject("uiCumUnloadedRunHrs.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiCumUnloadedRunHrs.Size = CType(resources.GetObject("uiCumUnloadedRunHrs.Size"), System.Drawing.Size)
        Me.uiCumUnloadedRunHrs.Strings = Nothing
        Me.uiCumUnloadedRunHrs.TabIndex = CType(resources.GetObject("uiCumUnloadedRunHrs.TabIndex"), Integer)
        Me.uiCumUnloadedRunHrs.TabStop = False
        Me.uiCumUnloadedRunHrs.Units = ""
        Me.uiCumUnloadedRunHrs.UseDescription = False
        Me.uiCumUnloadedRunHrs.ValueLength = 70
        Me.uiCumUnloadedRunHrs.Visible = CType(resources.GetObject("uiCumUnloadedRunHrs.Visible"), Boolean)
        '
        'uiCumLoadedRunHrs
        '
        Me.uiCumLoadedRunHrs.AccessibleDescription = resources.GetString("uiCumLoadedRunHrs.AccessibleDescription")
        Me.uiCumLoadedRunHrs.AccessibleName = resources.GetString("uiCumLoadedRunHrs.AccessibleName")
        Me.uiCumLoadedRunHrs.Anchor = CType(resources.GetObject("uiCumLoadedRunHrs.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiCumLoadedRunHrs.AutoScroll = CType(resources.GetObject("uiCumLoadedRunHrs.AutoScroll"), Boolean)
        Me.uiCumLoadedRunHrs.AutoScrollMargin = CType(resources.GetObject("uiCumLoadedRunHrs.AutoScrollMargin"), System.Drawing.Size)
        Me.uiCumLoadedRunHrs.AutoScrollMinSize = CType(resources.GetObject("uiCumLoadedRunHrs.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiCumLoadedRunHrs.BackgroundImage = CType(resources.GetObject("uiCumLoadedRunHrs.BackgroundImage"), System.Drawing.Image)
        Me.uiCumLoadedRunHrs.Description = resources.GetString("uiCumLoadedRunHrs.Description")
        Me.uiCumLoadedRunHrs.DisplayRangesCollection = Nothing
        Me.uiCumLoadedRunHrs.Dock = CType(resources.GetObject("uiCumLoadedRunHrs.Dock"), System.Windows.Forms.DockStyle)
        Me.uiCumLoadedRunHrs.Enabled = CType(resources.GetObject("uiCumLoadedRunHrs.Enabled"), Boolean)
        Me.uiCumLoadedRunHrs.Font = CType(resources.GetObject("uiCumLoadedRunHrs.Font"), System.Drawing.Font)
        Me.uiCumLoadedRunHrs.ImeMode = CType(resources.GetObject("uiCumLoadedRunHrs.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiCumLoadedRunHrs.Location = CType(resources.GetObject("uiCumLoadedRunHrs.Location"), System.Drawing.Point)
        Me.uiCumLoadedRunHrs.Name = "uiCumLoadedRunHrs"
        Me.uiCumLoadedRunHrs.RightToLeft = CType(resources.GetObject("uiCumLoadedRunHrs.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiCumLoadedRunHrs.Size = CType(resources.GetObject("uiCumLoadedRunHrs.Size"), System.Drawing.Size)
        Me.uiCumLoadedRunHrs.Strings = Nothing
        Me.uiCumLoadedRunHrs.TabIndex = CType(resources.GetObject("uiCumLoadedRunHrs.TabIndex"), Integer)
        Me.uiCumLoadedRunHrs.TabStop = False
        Me.uiCumLoadedRunHrs.Units = ""
        Me.uiCumLoadedRunHrs.UseDescription = False
        Me.uiCumLoadedRunHrs.ValueLength = 70
        Me.uiCumLoadedRunHrs.Visible = CType(resources.GetObject("uiCumLoadedRunHrs.Visible"), Boolean)
        '
        'BaslerResizingLabel4
        '
        Me.BaslerResizingLabel4.AccessibleDescription = resources.GetString("BaslerResizingLabel4.AccessibleDescription")
        Me.BaslerResizingLabel4.AccessibleName = resources.GetString("BaslerResizingLabel4.AccessibleName")
        Me.BaslerResizingLabel4.Anchor = CType(resources.GetObject("BaslerResizingLabel4.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerResizingLabel4.AutoSize = CType(resources.GetObject("BaslerResizingLabel4.AutoSize"), Boolean)
        Me.BaslerResizingLabel4.ColumnNumber = 2
        Me.BaslerResizingLabel4.Dock = CType(resources.GetObject("BaslerResizingLabel4.Dock"), System.Windows.Forms.DockStyle)
        Me.BaslerResizingLabel4.Enabled = CType(resources.GetObject("BaslerResizingLabel4.Enabled"), Boolean)
        Me.BaslerResizingLabel4.Font = CType(resources.GetObject("BaslerResizingLabel4.Font"), System.Drawing.Font)
        Me.BaslerResizingLabel4.Image = CType(resources.GetObject("BaslerResizingLabel4.Image"), System.Drawing.Image)
        Me.BaslerResizingLabel4.ImageAlign = CType(resources.GetObject("BaslerResizingLabel4.ImageAlign"), System.Drawing.ContentAlignment)
        Me.BaslerResizingLabel4.ImageIndex = CType(resources.GetObject("BaslerResizingLabel4.ImageIndex"), Integer)
        Me.BaslerResizingLabel4.ImeMode = CType(resources.GetObject("BaslerResizingLabel4.ImeMode"), System.Windows.Forms.ImeMode)
        Me.BaslerResizingLabel4.Location = CType(resources.GetObject("BaslerResizingLabel4.Location"), System.Drawing.Point)
        Me.BaslerResizingLabel4.Name = "BaslerResizingLabel4"
        Me.BaslerResizingLabel4.RightToLeft = CType(resources.GetObject("BaslerResizingLabel4.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.BaslerResizingLabel4.Size = CType(resources.GetObject("BaslerResizingLabel4.Size"), System.Drawing.Size)
        Me.BaslerResizingLabel4.TabIndex = CType(resources.GetObject("BaslerResizingLabel4.TabIndex"), Integer)
        Me.BaslerResizingLabel4.Text = resources.GetString("BaslerResizingLabel4.Text")
        Me.BaslerResizingLabel4.TextAlign = CType(resources.GetObject("BaslerResizingLabel4.TextAlign"), System.Drawing.ContentAlignment)
        Me.BaslerResizingLabel4.Visible = CType(resources.GetObject("BaslerResizingLabel4.Visible"), Boolean)
        '
        'BaslerResizingLabel3
        '
        Me.BaslerResizingLabel3.AccessibleDescription = resources.GetString("BaslerResizingLabel3.AccessibleDescription")
        Me.BaslerResizingLabel3.AccessibleName = resources.GetString("BaslerResizingLabel3.AccessibleName")
        Me.BaslerResizingLabel3.Anchor = CType(resources.GetObject("BaslerResizingLabel3.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerResizingLabel3.AutoSize = CType(resources.GetObject("BaslerResizingLabel3.AutoSize"), Boolean)
        Me.BaslerResizingLabel3.Dock = CType(resources.GetObject("BaslerResizingLabel3.Dock"), System.Windows.Forms.DockStyle)
        Me.BaslerResizingLabel3.Enabled = CType(resources.GetObject("BaslerResizingLabel3.Enabled"), Boolean)
        Me.BaslerResizingLabel3.Font = CType(resources.GetObject("BaslerResizingLabel3.Font"), System.Drawing.Font)
        Me.BaslerResizingLabel3.Image = CType(resources.GetObject("BaslerResizingLabel3.Image"), System.Drawing.Image)
        Me.BaslerResizingLabel3.ImageAlign = CType(resources.GetObject("BaslerResizingLabel3.ImageAlign"), System.Drawing.ContentAlignment)
        Me.BaslerResizingLabel3.ImageIndex = CType(resources.GetObject("BaslerResizingLabel3.ImageIndex"), Integer)
        Me.BaslerResizingLabel3.ImeMode = CType(resources.GetObject("BaslerResizingLabel3.ImeMode"), System.Windows.Forms.ImeMode)
        Me.BaslerResizingLabel3.Location = CType(resources.GetObject("BaslerResizingLabel3.Location"), System.Drawing.Point)
        Me.BaslerResizingLabel3.Name = "BaslerResizingLabel3"
        Me.BaslerResizingLabel3.RightToLeft = CType(resources.GetObject("BaslerResizingLabel3.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.BaslerResizingLabel3.Size = CType(resources.GetObject("BaslerResizingLabel3.Size"), System.Drawing.Size)
        Me.BaslerResizingLabel3.TabIndex = CType(resources.GetObject("BaslerResizingLabel3.TabIndex"), Integer)
        Me.BaslerResizingLabel3.Text = resources.GetString("BaslerResizingLabel3.Text")
        Me.BaslerResizingLabel3.TextAlign = CType(resources.GetObject("BaslerResizingLabel3.TextAlign"), System.Drawing.ContentAlignment)
        Me.BaslerResizingLabel3.Visible = CType(resources.GetObject("BaslerResizingLabel3.Visible"), Boolean)
        '
        'uiEditRunStats
        '
        Me.uiEditRunStats.AccessibleDescription = resources.GetString("uiEditRunStats.AccessibleDescription")
        Me.uiEditRunStats.AccessibleName = resources.GetString("uiEditRunStats.AccessibleName")
        Me.uiEditRunStats.Anchor = CType(resources.GetObject("uiEditRunStats.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiEditRunStats.BackgroundImage = CType(resources.GetObject("uiEditRunStats.BackgroundImage"), System.Drawing.Image)
        Me.uiEditRunStats.Dock = CType(resources.GetObject("uiEditRunStats.Dock"), System.Windows.Forms.DockStyle)
        Me.uiEditRunStats.Enabled = CType(resources.GetObject("uiEditRunStats.Enabled"), Boolean)
        Me.uiEditRunStats.FailureCaption = resources.GetString("uiEditRunStats.FailureCaption")
        Me.uiEditRunStats.FailureMessage = resources.GetString("uiEditRunStats.FailureMessage")
        Me.uiEditRunStats.FlatStyle = CType(resources.GetObject("uiEditRunStats.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiEditRunStats.Font = CType(resources.GetObject("uiEditRunStats.Font"), System.Drawing.Font)
        Me.uiEditRunStats.Image = CType(resources.GetObject("uiEditRunStats.Image"), System.Drawing.Image)
        Me.uiEditRunStats.ImageAlign = CType(resources.GetObject("uiEditRunStats.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiEditRunStats.ImageIndex = CType(resources.GetObject("uiEditRunStats.ImageIndex"), Integer)
        Me.uiEditRunStats.ImeMode = CType(resources.GetObject("uiEditRunStats.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiEditRunStats.Location = CType(resources.GetObject("uiEditRunStats.Location"), System.Drawing.Point)
        Me.uiEditRunStats.Name = "uiEditRunStats"
        Me.uiEditRunStats.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiEditRunStats.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiEditRunStats.PromptCaption = resources.GetString("uiEditRunStats.PromptCaption")
        Me.uiEditRunStats.PromptMessage = resources.GetString("uiEditRunStats.PromptMessage")
        Me.uiEditRunStats.PromptOnClick = False
        Me.uiEditRunStats.RightToLeft = CType(resources.GetObject("uiEditRunStats.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiEditRunStats.ShowFailureMessage = False
        Me.uiEditRunStats.Size = CType(resources.GetObject("uiEditRunStats.Size"), System.Drawing.Size)
        Me.uiEditRunStats.TabIndex = CType(resources.GetObject("uiEditRunStats.TabIndex"), Integer)
        Me.uiEditRunStats.Text = resources.GetString("uiEditRunStats.Text")
        Me.uiEditRunStats.TextAlign = CType(resources.GetObject("uiEditRunStats.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiEditRunStats.Visible = CType(resources.GetObject("uiEditRunStats.Visible"), Boolean)
        '
        'uiCommissionDateGroup
        '
        Me.uiCommissionDateGroup.AccessibleDescription = resources.GetString("uiCommissionDateGroup.AccessibleDescription")
        Me.uiCommissionDateGroup.AccessibleName = resources.GetString("uiCommissionDateGroup.AccessibleName")
        Me.uiCommissionDateGroup.Anchor = CType(resources.GetObject("uiCommissionDateGroup.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiCommissionDateGroup.BackgroundImage = CType(resources.GetObject("uiCommissionDateGroup.BackgroundImage"), System.Drawing.Image)
        Me.uiCommissionDateGroup.Controls.Add(Me.uiEditComDate)
        Me.uiCommissionDateGroup.Controls.Add(Me.uiComDate)
        Me.uiCommissionDateGroup.Dock = CType(resources.GetObject("uiCommissionDateGroup.Dock"), System.Windows.Forms.DockStyle)
        Me.uiCommissionDateGroup.Enabled = CType(resources.GetObject("uiCommissionDateGroup.Enabled"), Boolean)
        Me.uiCommissionDateGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiCommissionDateGroup.Font = CType(resources.GetObject("uiCommissionDateGroup.Font"), System.Drawing.Font)
        Me.uiCommissionDateGroup.ImeMode = CType(resources.GetObject("uiCommissionDateGroup.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiCommissionDateGroup.Location = CType(resources.GetObject("uiCommissionDateGroup.Location"), System.Drawing.Point)
        Me.uiCommissionDateGroup.Name = "uiCommissionDateGroup"
        Me.uiCommissionDateGroup.RightToLeft = CType(resources.GetObject("uiCommissionDateGroup.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiCommissionDateGroup.Size = CType(resources.GetObject("uiCommissionDateGroup.Size"), System.Drawing.Size)
        Me.uiCommissionDateGroup.TabIndex = CType(resources.GetObject("uiCommissionDateGroup.TabIndex"), Integer)
        Me.uiCommissionDateGroup.TabStop = False
        Me.uiCommissionDateGroup.Text = resources.GetString("uiCommissionDateGroup.Text")
        Me.uiCommissionDateGroup.Visible = CType(resources.GetObject("uiCommissionDateGroup.Visible"), Boolean)
        '
        'uiEditComDate
        '
        Me.uiEditComDate.AccessibleDescription = resources.GetString("uiEditComDate.AccessibleDescription")
        Me.uiEditComDate.AccessibleName = resources.GetString("uiEditComDate.AccessibleName")
        Me.uiEditComDate.Anchor = CType(resources.GetObject("uiEditComDate.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiEditComDate.BackgroundImage = CType(resources.GetObject("uiEditComDate.BackgroundImage"), System.Drawing.Image)
        Me.uiEditComDate.Dock = CType(resources.GetObject("uiEditComDate.Dock"), System.Windows.Forms.DockStyle)
        Me.uiEditComDate.Enabled = CType(resources.GetObject("uiEditComDate.Enabled"), Boolean)
        Me.uiEditComDate.FailureCaption = resources.GetString("uiEditComDate.FailureCaption")
        Me.uiEditComDate.FailureMessage = resources.GetString("uiEditComDate.FailureMessage")
        Me.uiEditComDate.FlatStyle = CType(resources.GetObject("uiEditComDate.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiEditComDate.Font = CType(resources.GetObject("uiEditComDate.Font"), System.Drawing.Font)
        Me.uiEditComDate.Image = CType(resources.GetObject("uiEditComDate.Image"), System.Drawing.Image)
        Me.uiEditComDate.ImageAlign = CType(resources.GetObject("uiEditComDate.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiEditComDate.ImageIndex = CType(resources.GetObject("uiEditComDate.ImageIndex"), Integer)
        Me.uiEditComDate.ImeMode = CType(resources.GetObject("uiEditComDate.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiEditComDate.Location = CType(resources.GetObject("uiEditComDate.Location"), System.Drawing.Point)
        Me.uiEditComDate.Name = "uiEditComDate"
        Me.uiEditComDate.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiEditComDate.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiEditComDate.PromptCaption = resources.GetString("uiEditComDate.PromptCaption")
        Me.uiEditComDate.PromptMessage = resources.GetString("uiEditComDate.PromptMessage")
        Me.uiEditComDate.PromptOnClick = False
        Me.uiEditComDate.RightToLeft = CType(resources.GetObject("uiEditComDate.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiEditComDate.ShowFailureMessage = False
        Me.uiEditComDate.Size = CType(resources.GetObject("uiEditComDate.Size"), System.Drawing.Size)
        Me.uiEditComDate.TabIndex = CType(resources.GetObject("uiEditComDate.TabIndex"), Integer)
        Me.uiEditComDate.Text = resources.GetString("uiEditComDate.Text")
        Me.uiEditComDate.TextAlign = CType(resources.GetObject("uiEditComDate.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiEditComDate.Visible = CType(resources.GetObject("uiEditComDate.Visible"), Boolean)
        '
        'uiComDate
        '
        Me.uiComDate.AccessibleDescription = resources.GetString("uiComDate.AccessibleDescription")
        Me.uiComDate.AccessibleName = resources.GetString("uiComDate.AccessibleName")
        Me.uiComDate.Anchor = CType(resources.GetObject("uiComDate.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiComDate.AutoScroll = CType(resources.GetObject("uiComDate.AutoScroll"), Boolean)
        Me.uiComDate.AutoScrollMargin = CType(resources.GetObject("uiComDate.AutoScrollMargin"), System.Drawing.Size)
        Me.uiComDate.AutoScrollMinSize = CType(resources.GetObject("uiComDate.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiComDate.BackgroundImage = CType(resources.GetObject("uiComDate.BackgroundImage"), System.Drawing.Image)
        Me.uiComDate.Description = resources.GetString("uiComDate.Description")
        Me.uiComDate.DisplayRangesCollection = Nothing
        Me.uiComDate.Dock = CType(resources.GetObject("uiComDate.Dock"), System.Windows.Forms.DockStyle)
        Me.uiComDate.Enabled = CType(resources.GetObject("uiComDate.Enabled"), Boolean)
        Me.uiComDate.Font = CType(resources.GetObject("uiComDate.Font"), System.Drawing.Font)
        Me.uiComDate.ImeMode = CType(resources.GetObject("uiComDate.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiComDate.Location = CType(resources.GetObject("uiComDate.Location"), System.Drawing.Point)
        Me.uiComDate.Name = "uiComDate"
        Me.uiComDate.RightToLeft = CType(resources.GetObject("uiComDate.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiComDate.Size = CType(resources.GetObject("uiComDate.Size"), System.Drawing.Size)
        Me.uiComDate.Strings = Nothing
        Me.uiComDate.TabIndex = CType(resources.GetObject("uiComDate.TabIndex"), Integer)
        Me.uiComDate.TabStop = False
        Me.uiComDate.Units = ""
        Me.uiComDate.UseDescription = True
        Me.uiComDate.ValueLength = 100
        Me.uiComDate.Visible = CType(resources.GetObject("uiComDate.Visible"), Boolean)
        '
        'uiBus2CumKwHrs
        '
        Me.uiBus2CumKwHrs.AccessibleDescription = resources.GetString("uiBus2CumKwHrs.AccessibleDescription")
        Me.uiBus2CumKwHrs.AccessibleName = resources.GetString("uiBus2CumKwHrs.AccessibleName")
        Me.uiBus2CumKwHrs.Anchor = CType(resources.GetObject("uiBus2CumKwHrs.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiBus2CumKwHrs.AutoScroll = CType(resources.GetObject("uiBus2CumKwHrs.AutoScroll"), Boolean)
        Me.uiBus2CumKwHrs.AutoScrollMargin = CType(resources.GetObject("uiBus2CumKwHrs.AutoScrollMargin"), System.Drawing.Size)
        Me.uiBus2CumKwHrs.AutoScrollMinSize = CType(resources.GetObject("uiBus2CumKwHrs.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiBus2CumKwHrs.BackgroundImage = CType(resources.GetObject("uiBus2CumKwHrs.BackgroundImage"), System.Drawing.Image)
        Me.uiBus2CumKwHrs.Description = resources.GetString("uiBus2CumKwHrs.Description")
        Me.uiBus2CumKwHrs.DisplayRangesCollection = Nothing
        Me.uiBus2CumKwHrs.Dock = CType(resources.GetObject("uiBus2CumKwHrs.Dock"), System.Windows.Forms.DockStyle)
        Me.uiBus2CumKwHrs.Enabled = CType(resources.GetObject("uiBus2CumKwHrs.Enabled"), Boolean)
        Me.uiBus2CumKwHrs.Font = CType(resources.GetObject("uiBus2CumKwHrs.Font"), System.Drawing.Font)
        Me.uiBus2CumKwHrs.ImeMode = CType(resources.GetObject("uiBus2CumKwHrs.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiBus2CumKwHrs.Location = CType(resources.GetObject("uiBus2CumKwHrs.Location"), System.Drawing.Point)
        Me.uiBus2CumKwHrs.Name = "uiBus2CumKwHrs"
        Me.uiBus2CumKwHrs.RightToLeft = CType(resources.GetObject("uiBus2CumKwHrs.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiBus2CumKwHrs.Size = CType(resources.GetObject("uiBus2CumKwHrs.Size"), System.Drawing.Size)
        Me.uiBus2CumKwHrs.Strings = Nothing
        Me.uiBus2CumKwHrs.TabIndex = CType(resources.GetObject("uiBus2CumKwHrs.TabIndex"), Integer)
        Me.uiBus2CumKwHrs.TabStop = False
        Me.uiBus2CumKwHrs.Units = ""
        Me.uiBus2CumKwHrs.UseDescription = True
        Me.uiBus2CumKwHrs.ValueLength = 125
        Me.uiBus2CumKwHrs.Visible = CType(resources.GetObject("uiBus2CumKwHrs.Visible"), Boolean)
        '
        'MeterRunStatistics
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.uiCommissionDateGroup)
        Me.Controls.Add(Me.uiCumulativeGroup)
        Me.Controls.Add(Me.uiSessionGroup)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "MeterRunStatistics"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.TabText = resources.GetString("$this.TabText")
        Me.Text = resources.GetString("$this.Text")
        Me.ToolTipText = resources.GetString("$this.ToolTipText")
        Me.uiSessionGroup.ResumeLayout(False)
        Me.uiSessionPanel.ResumeLayout(False)
        Me.uiCumulativeGroup.ResumeLayout(False)
        Me.uiCumulativePanel.ResumeLayout(False)
        Me.uiCommissionDateGroup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
