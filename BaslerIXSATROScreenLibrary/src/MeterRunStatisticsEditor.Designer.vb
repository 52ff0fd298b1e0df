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

    Friend WithEvents BaslerLabel5 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel4 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiUnloadedTimeMin As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiUnloadedTimeHr As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiLoadedTimeMin As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiLoadedTimeHr As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents BaslerLabel2 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel1 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiHrsTilMntnce As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiNumberOfStarts As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiUploadData As System.Windows.Forms.Button
    Friend WithEvents uiClose As System.Windows.Forms.Button
    Friend WithEvents uiTotalKwh As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MeterRunStatisticsEditor))
        Me.BaslerLabel5 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.BaslerLabel4 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiUnloadedTimeMin = New Basler.IXSATRO.CustomControls.NumericTextBox
        Me.uiUnloadedTimeHr = New Basler.IXSATRO.CustomControls.NumericTextBox
        Me.uiLoadedTimeMin = New Basler.IXSATRO.CustomControls.NumericTextBox
        Me.uiLoadedTimeHr = New Basler.IXSATRO.CustomControls.NumericTextBox
        Me.BaslerLabel2 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.BaslerLabel1 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiHrsTilMntnce = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiNumberOfStarts = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiUploadData = New System.Windows.Forms.Button
        Me.uiClose = New System.Windows.Forms.Button
        Me.uiTotalKwh = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.SuspendLayout()
        '
        'BaslerLabel5
        '
        Me.BaslerLabel5.AccessibleDescription = resources.GetString("BaslerLabel5.AccessibleDescription")
        Me.BaslerLabel5.AccessibleName = resources.GetString("BaslerLabel5.AccessibleName")
        Me.BaslerLabel5.Anchor = CType(resources.GetObject("BaslerLabel5.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerLabel5.AutoSize = CType(resources.GetObject("BaslerLabel5.AutoSize"), Boolean)
        Me.BaslerLabel5.Dock = CType(resources.GetObject("BaslerLabel5.Dock"), System.Windows.Forms.DockStyle)
        Me.BaslerLabel5.Enabled = CType(resources.GetObject("BaslerLabel5.Enabled"), Boolean)
        Me.BaslerLabel5.Font = CType(resources.GetObject("BaslerLabel5.Font"), System.Drawing.Font)
        Me.BaslerLabel5.Image = CType(resources.GetObject("BaslerLabel5.Image"), System.Drawing.Image)
        Me.BaslerLabel5.ImageAlign = CType(resources.GetObject("BaslerLabel5.ImageAlign"), System.Drawing.ContentAlignment)
        Me.BaslerLabel5.ImageIndex = CType(resources.GetObject("BaslerLabel5.ImageIndex"), Integer)
        Me.BaslerLabel5.ImeMode = CType(resources.GetObject("BaslerLabel5.ImeMode"), System.Windows.Forms.ImeMode)
        Me.BaslerLabel5.Location = CType(resources.GetObject("BaslerLabel5.Location"), System.Drawing.Point)
        Me.BaslerLabel5.Name = "BaslerLabel5"
        Me.BaslerLabel5.RightToLeft = CType(resources.GetObject("BaslerLabel5.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.BaslerLabel5.Size = CType(resources.GetObject("BaslerLabel5.Size"), System.Drawing.Size)
        Me.BaslerLabel5.TabIndex = CType(resources.GetObject("BaslerLabel5.TabIndex"), Integer)
        Me.BaslerLabel5.Text = resources.GetString("BaslerLabel5.Text")
        Me.BaslerLabel5.TextAlign = CType(resources.GetObject("BaslerLabel5.TextAlign"), System.Drawing.ContentAlignment)
        Me.BaslerLabel5.Visible = CType(resources.GetObject("BaslerLabel5.Visible"), Boolean)
        '
        'BaslerLabel4
        '
        Me.BaslerLabel4.AccessibleDescription = resources.GetString("BaslerLabel4.AccessibleDescription")
        Me.BaslerLabel4.AccessibleName = resources.GetString("BaslerLabel4.AccessibleName")
        Me.BaslerLabel4.Anchor = CType(resources.GetObject("BaslerLabel4.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerLabel4.AutoSize = CType(resources.GetObject("BaslerLabel4.AutoSize"), Boolean)
        Me.BaslerLabel4.Dock = CType(resources.GetObject("BaslerLabel4.Dock"), System.Windows.Forms.DockStyle)
        Me.BaslerLabel4.Enabled = CType(resources.GetObject("BaslerLabel4.Enabled"), Boolean)
        Me.BaslerLabel4.Font = CType(resources.GetObject("BaslerLabel4.Font"), System.Drawing.Font)
        Me.BaslerLabel4.Image = CType(resources.GetObject("BaslerLabel4.Image"), System.Drawing.Image)
        Me.BaslerLabel4.ImageAlign = CType(resources.GetObject("BaslerLabel4.ImageAlign"), System.Drawing.ContentAlignment)
        Me.BaslerLabel4.ImageIndex = CType(resources.GetObject("BaslerLabel4.ImageIndex"), Integer)
        Me.BaslerLabel4.ImeMode = CType(resources.GetObject("BaslerLabel4.ImeMode"), System.Windows.Forms.ImeMode)
        Me.BaslerLabel4.Location = CType(resources.GetObject("BaslerLabel4.Location"), System.Drawing.Point)
        Me.BaslerLabel4.Name = "BaslerLabel4"
        Me.BaslerLabel4.RightToLeft = CType(resources.GetObject("BaslerLabel4.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.BaslerLabel4.Size = CType(resources.GetObject("BaslerLabel4.Size"), System.Drawing.Size)
        Me.BaslerLabel4.TabIndex = CType(resources.GetObject("BaslerLabel4.TabIndex"), Integer)
        Me.BaslerLabel4.Text = resources.GetString("BaslerLabel4.Text")
        Me.BaslerLabel4.TextAlign = CType(resources.GetObject("BaslerLabel4.TextAlign"), System.Drawing.ContentAlignment)
        Me.BaslerLabel4.Visible = CType(resources.GetObject("BaslerLabel4.Visible"), Boolean)
        '
        'uiUnloadedTimeMin
        '
        Me.uiUnloadedTimeMin.AccessibleDescription = resources.GetString("uiUnloadedTimeMin.AccessibleDescription")
        Me.uiUnloadedTimeMin.AccessibleName = resources.GetString("uiUnloadedTimeMin.AccessibleName")
        Me.uiUnloadedTimeMin.AllowUpDownArrows = True
        Me.uiUnloadedTimeMin.Anchor = CType(resources.GetObject("uiUnloadedTimeMin.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiUnloadedTimeMin.AutoSize = CType(resources.GetObject("uiUnloadedTimeMin.AutoSize"), Boolean)
        Me.uiUnloadedTimeMin.BackgroundImage = CType(resources.GetObject("uiUnloadedTimeMin.BackgroundImage"), System.Drawing.Image)
        Me.uiUnloadedTimeMin.DeviceData = Nothing
        Me.uiUnloadedTimeMin.DeviceFormat = Nothing
        Me.uiUnloadedTimeMin.DeviceNumIncrement = Nothing
        Me.uiUnloadedTimeMin.DeviceNumMax = Nothing
        Me.uiUnloadedTimeMin.DeviceNumMin = Nothing
        Me.uiUnloadedTimeMin.DeviceNumZeroAllowed = False
        Me.uiUnloadedTimeMin.DisplayUnitCollection = Nothing
        Me.uiUnloadedTimeMin.Dock = CType(resources.GetObject("uiUnloadedTimeMin.Dock"), System.Windows.Forms.DockStyle)
        Me.uiUnloadedTimeMin.Enabled = CType(resources.GetObject("uiUnloadedTimeMin.Enabled"), Boolean)
        Me.uiUnloadedTimeMin.Font = CType(resources.GetObject("uiUnloadedTimeMin.Font"), System.Drawing.Font)
        Me.uiUnloadedTimeMin.ImeMode = CType(resources.GetObject("uiUnloadedTimeMin.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiUnloadedTimeMin.IsValidObject = False
        Me.uiUnloadedTimeMin.Location = CType(resources.GetObject("uiUnloadedTimeMin.Location"), System.Drawing.Point)
        Me.uiUnloadedTimeMin.MaxLength = CType(resources.GetObject("uiUnloadedTimeMin.MaxLength"), Integer)
        Me.uiUnloadedTimeMin.Multiline = CType(resources.GetObject("uiUnloadedTimeMin.Multiline"), Boolean)
        Me.uiUnloadedTimeMin.Name = "uiUnloadedTimeMin"
        Me.uiUnloadedTimeMin.PasswordChar = CType(resources.GetObject("uiUnloadedTimeMin.PasswordChar"), Char)
        Me.uiUnloadedTimeMin.RangeAttributeCollection = Nothing
        Me.uiUnloadedTimeMin.RightToLeft = CType(resources.GetObject("uiUnloadedTimeMin.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiUnloadedTimeMin.ScrollBars = CType(resources.GetObject("uiUnloadedTimeMin.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.uiUnloadedTimeMin.SelectedDisplayUnitIndex = 0
        Me.uiUnloadedTimeMin.SelectedRangeAttributesIndex = 0
        Me.uiUnloadedTimeMin.Size = CType(resources.GetObject("uiUnloadedTimeMin.Size"), System.Drawing.Size)
        Me.uiUnloadedTimeMin.TabIndex = CType(resources.GetObject("uiUnloadedTimeMin.TabIndex"), Integer)
        Me.uiUnloadedTimeMin.Text = resources.GetString("uiUnloadedTimeMin.Text")
        Me.uiUnloadedTimeMin.TextAlign = CType(resources.GetObject("uiUnloadedTimeMin.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.uiUnloadedTimeMin.Unit = Nothing
        Me.uiUnloadedTimeMin.Visible = CType(resources.GetObject("uiUnloadedTimeMin.Visible"), Boolean)
        Me.uiUnloadedTimeMin.WordWrap = CType(resources.GetObject("uiUnloadedTimeMin.WordWrap"), Boolean)
        '
        'uiUnloadedTimeHr
        '
        Me.uiUnloadedTimeHr.AccessibleDescription = resources.GetString("uiUnloadedTimeHr.AccessibleDescription")
        Me.uiUnloadedTimeHr.AccessibleName = resources.GetString("uiUnloadedTimeHr.AccessibleName")
        Me.uiUnloadedTimeHr.AllowUpDownArrows = True
        Me.uiUnloadedTimeHr.Anchor = CType(resources.GetObject("uiUnloadedTimeHr.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiUnloadedTimeHr.AutoSize = CType(resources.GetObject("uiUnloadedTimeHr.AutoSize"), Boolean)
        Me.uiUnloadedTimeHr.BackgroundImage = CType(resources.GetObject("uiUnloadedTimeHr.BackgroundImage"), System.Drawing.Image)
        Me.uiUnloadedTimeHr.DeviceData = Nothing
        Me.uiUnloadedTimeHr.DeviceFormat = Nothing
        Me.uiUnloadedTimeHr.DeviceNumIncrement = Nothing
        Me.uiUnloadedTimeHr.DeviceNumMax = Nothing
        Me.uiUnloadedTimeHr.DeviceNumMin = Nothing
        Me.uiUnloadedTimeHr.DeviceNumZeroAllowed = False
        Me.uiUnloadedTimeHr.DisplayUnitCollection = Nothing
        Me.uiUnloadedTimeHr.Dock = CType(resources.GetObject("uiUnloadedTimeHr.Dock"), System.Windows.Forms.DockStyle)
        Me.uiUnloadedTimeHr.Enabled = CType(resources.GetObject("uiUnloadedTimeHr.Enabled"), Boolean)
        Me.uiUnloadedTimeHr.Font = CType(resources.GetObject("uiUnloadedTimeHr.Font"), System.Drawing.Font)
        Me.uiUnloadedTimeHr.ImeMode = CType(resources.GetObject("uiUnloadedTimeHr.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiUnloadedTimeHr.IsValidObject = False
        Me.uiUnloadedTimeHr.Location = CType(resources.GetObject("uiUnloadedTimeHr.Location"), System.Drawing.Point)
        Me.uiUnloadedTimeHr.MaxLength = CType(resources.GetObject("uiUnloadedTimeHr.MaxLength"), Integer)
        Me.uiUnloadedTimeHr.Multiline = CType(resources.GetObject("uiUnloadedTimeHr.Multiline"), Boolean)
        Me.uiUnloadedTimeHr.Name = "uiUnloadedTimeHr"
        Me.uiUnloadedTimeHr.PasswordChar = CType(resources.GetObject("uiUnloadedTimeHr.PasswordChar"), Char)
        Me.uiUnloadedTimeHr.RangeAttributeCollection = Nothing
        Me.uiUnloadedTimeHr.RightToLeft = CType(resources.GetObject("uiUnloadedTimeHr.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiUnloadedTimeHr.ScrollBars = CType(resources.GetObject("uiUnloadedTimeHr.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.uiUnloadedTimeHr.SelectedDisplayUnitIndex = 0
        Me.uiUnloadedTimeHr.SelectedRangeAttributesIndex = 0
        Me.uiUnloadedTimeHr.Size = CType(resources.GetObject("uiUnloadedTimeHr.Size"), System.Drawing.Size)
        Me.uiUnloadedTimeHr.TabIndex = CType(resources.GetObject("uiUnloadedTimeHr.TabIndex"), Integer)
        Me.uiUnloadedTimeHr.Text = resources.GetString("uiUnloadedTimeHr.Text")
        Me.uiUnloadedTimeHr.TextAlign = CType(resources.GetObject("uiUnloadedTimeHr.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.uiUnloadedTimeHr.Unit = Nothing
        Me.uiUnloadedTimeHr.Visible = CType(resources.GetObject("uiUnloadedTimeHr.Visible"), Boolean)
        Me.uiUnloadedTimeHr.WordWrap = CType(resources.GetObject("uiUnloadedTimeHr.WordWrap"), Boolean)
        '
        'uiLoadedTimeMin
        '
        Me.uiLoadedTimeMin.AccessibleDescription = resources.GetString("uiLoadedTimeMin.AccessibleDescription")
        Me.uiLoadedTimeMin.AccessibleName = resources.GetString("uiLoadedTimeMin.AccessibleName")
        Me.uiLoadedTimeMin.AllowUpDownArrows = True
        Me.uiLoadedTimeMin.Anchor = CType(resources.GetObject("uiLoadedTimeMin.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiLoadedTimeMin.AutoSize = CType(resources.GetObject("uiLoadedTimeMin.AutoSize"), Boolean)
        Me.uiLoadedTimeMin.BackgroundImage = CType(resources.GetObject("uiLoadedTimeMin.BackgroundImage"), System.Drawing.Image)
        Me.uiLoadedTimeMin.DeviceData = Nothing
        Me.uiLoadedTimeMin.DeviceFormat = Nothing
        Me.uiLoadedTimeMin.DeviceNumIncrement = Nothing
        Me.uiLoadedTimeMin.DeviceNumMax = Nothing
        Me.uiLoadedTimeMin.DeviceNumMin = Nothing
        Me.uiLoadedTimeMin.DeviceNumZeroAllowed = False
        Me.uiLoadedTimeMin.DisplayUnitCollection = Nothing
        Me.uiLoadedTimeMin.Dock = CType(resources.GetObject("uiLoadedTimeMin.Dock"), System.Windows.Forms.DockStyle)
        Me.uiLoadedTimeMin.Enabled = CType(resources.GetObject("uiLoadedTimeMin.Enabled"), Boolean)
        Me.uiLoadedTimeMin.Font = CType(resources.GetObject("uiLoadedTimeMin.Font"), System.Drawing.Font)
        Me.uiLoadedTimeMin.ImeMode = CType(resources.GetObject("uiLoadedTimeMin.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiLoadedTimeMin.IsValidObject = False
        Me.uiLoadedTimeMin.Location = CType(resources.GetObject("uiLoadedTimeMin.Location"), System.Drawing.Point)
        Me.uiLoadedTimeMin.MaxLength = CType(resources.GetObject("uiLoadedTimeMin.MaxLength"), Integer)
        Me.uiLoadedTimeMin.Multiline = CType(resources.GetObject("uiLoadedTimeMin.Multiline"), Boolean)
        Me.uiLoadedTimeMin.Name = "uiLoadedTimeMin"
        Me.uiLoadedTimeMin.PasswordChar = CType(resources.GetObject("uiLoadedTimeMin.PasswordChar"), Char)
        Me.uiLoadedTimeMin.RangeAttributeCollection = Nothing
        Me.uiLoadedTimeMin.RightToLeft = CType(resources.GetObject("uiLoadedTimeMin.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiLoadedTimeMin.ScrollBars = CType(resources.GetObject("uiLoadedTimeMin.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.uiLoadedTimeMin.SelectedDisplayUnitIndex = 0
        Me.uiLoadedTimeMin.SelectedRangeAttributesIndex = 0
        Me.uiLoadedTimeMin.Size = CType(resources.GetObject("uiLoadedTimeMin.Size"), System.Drawing.Size)
        Me.uiLoadedTimeMin.TabIndex = CType(resources.GetObject("uiLoadedTimeMin.TabIndex"), Integer)
        Me.uiLoadedTimeMin.Text = resources.GetString("uiLoadedTimeMin.Text")
        Me.uiLoadedTimeMin.TextAlign = CType(resources.GetObject("uiLoadedTimeMin.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.uiLoadedTimeMin.Unit = Nothing
        Me.uiLoadedTimeMin.Visible = CType(resources.GetObject("uiLoadedTimeMin.Visible"), Boolean)
        Me.uiLoadedTimeMin.WordWrap = CType(resources.GetObject("uiLoadedTimeMin.WordWrap"), Boolean)
        '
        'uiLoadedTimeHr
        '
        Me.uiLoadedTimeHr.AccessibleDescription = resources.GetString("uiLoadedTimeHr.AccessibleDescription")
        Me.uiLoadedTimeHr.AccessibleName = resources.GetString("uiLoadedTimeHr.AccessibleName")
        Me.uiLoadedTimeHr.AllowUpDownArrows = True
        Me.uiLoadedTimeHr.Anchor = CType(resources.GetObject("uiLoadedTimeHr.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiLoadedTimeHr.AutoSize = CType(resources.GetObject("uiLoadedTimeHr.AutoSize"), Boolean)
        Me.uiLoadedTimeHr.BackgroundImage = CType(resources.GetObject("uiLoadedTimeHr.BackgroundImage"), System.Drawing.Image)
        Me.uiLoadedTimeHr.DeviceData = Nothing
        Me.uiLoadedTimeHr.DeviceFormat = Nothing
        Me.uiLoadedTimeHr.DeviceNumIncrement = Nothing
        Me.uiLoadedTimeHr.DeviceNumMax = Nothing
        Me.uiLoadedTimeHr.DeviceNumMin = Nothing
        Me.uiLoadedTimeHr.DeviceNumZeroAllowed = False
        Me.uiLoadedTimeHr.DisplayUnitCollection = Nothing
        Me.uiLoadedTimeHr.Dock = CType(resources.GetObject("uiLoadedTimeHr.Dock"), System.Windows.Forms.DockStyle)
        Me.uiLoadedTimeHr.Enabled = CType(resources.GetObject("uiLoadedTimeHr.Enabled"), Boolean)
        Me.uiLoadedTimeHr.Font = CType(resources.GetObject("uiLoadedTimeHr.Font"), System.Drawing.Font)
        Me.uiLoadedTimeHr.ImeMode = CType(resources.GetObject("uiLoadedTimeHr.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiLoadedTimeHr.IsValidObject = False
        Me.uiLoadedTimeHr.Location = CType(resources.GetObject("uiLoadedTimeHr.Location"), System.Drawing.Point)
        Me.uiLoadedTimeHr.MaxLength = CType(resources.GetObject("uiLoadedTimeHr.MaxLength"), Integer)
        Me.uiLoadedTimeHr.Multiline = CType(resources.GetObject("uiLoadedTimeHr.Multiline"), Boolean)
        Me.uiLoadedTimeHr.Name = "uiLoadedTimeHr"
        Me.uiLoadedTimeHr.PasswordChar = CType(resources.GetObject("uiLoadedTimeHr.PasswordChar"), Char)
        Me.uiLoadedTimeHr.RangeAttributeCollection = Nothing
        Me.uiLoadedTimeHr.RightToLeft = CType(resources.GetObject("uiLoadedTimeHr.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiLoadedTimeHr.ScrollBars = CType(resources.GetObject("uiLoadedTimeHr.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.uiLoadedTimeHr.SelectedDisplayUnitIndex = 0
        Me.uiLoadedTimeHr.SelectedRangeAttributesIndex = 0
        Me.uiLoadedTimeHr.Size = CType(resources.GetObject("uiLoadedTimeHr.Size"), System.Drawing.Size)
        Me.uiLoadedTimeHr.TabIndex = CType(resources.GetObject("uiLoadedTimeHr.TabIndex"), Integer)
        Me.uiLoadedTimeHr.Text = resources.GetString("uiLoadedTimeHr.Text")
        Me.uiLoadedTimeHr.TextAlign = CType(resources.GetObject("uiLoadedTimeHr.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.uiLoadedTimeHr.Unit = Nothing
        Me.uiLoadedTimeHr.Visible = CType(resources.GetObject("uiLoadedTimeHr.Visible"), Boolean)
        Me.uiLoadedTimeHr.WordWrap = CType(resources.GetObject("uiLoadedTimeHr.WordWrap"), Boolean)
        '
        'BaslerLabel2
        '
        Me.BaslerLabel2.AccessibleDescription = resources.GetString("BaslerLabel2.AccessibleDescription")
        Me.BaslerLabel2.AccessibleName = resources.GetString("BaslerLabel2.AccessibleName")
        Me.BaslerLabel2.Anchor = CType(resources.GetObject("BaslerLabel2.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerLabel2.AutoSize = CType(resources.GetObject("BaslerLabel2.AutoSize"), Boolean)
        Me.BaslerLabel2.Dock = CType(resources.GetObject("BaslerLabel2.Dock"), System.Windows.Forms.DockStyle)
        Me.BaslerLabel2.Enabled = CType(resources.GetObject("BaslerLabel2.Enabled"), Boolean)
        Me.BaslerLabel2.Font = CType(resources.GetObject("BaslerLabel2.Font"), System.Drawing.Font)
        Me.BaslerLabel2.Image = CType(resources.GetObject("BaslerLabel2.Image"), System.Drawing.Image)
        Me.BaslerLabel2.ImageAlign = CType(resources.GetObject("BaslerLabel2.ImageAlign"), System.Drawing.ContentAlignment)
        Me.BaslerLabel2.ImageIndex = CType(resources.GetObject("BaslerLabel2.ImageIndex"), Integer)
        Me.BaslerLabel2.ImeMode = CType(resources.GetObject("BaslerLabel2.ImeMode"), System.Windows.Forms.ImeMode)
        Me.BaslerLabel2.Location = CType(resources.GetObject("BaslerLabel2.Location"), System.Drawing.Point)
        Me.BaslerLabel2.Name = "BaslerLabel2"
        Me.BaslerLabel2.RightToLeft = CType(resources.GetObject("BaslerLabel2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.BaslerLabel2.Size = CType(resources.GetObject("BaslerLabel2.Size"), System.Drawing.Size)
        Me.BaslerLabel2.TabIndex = CType(resources.GetObject("BaslerLabel2.TabIndex"), Integer)
        Me.BaslerLabel2.Text = resources.GetString("BaslerLabel2.Text")
        Me.BaslerLabel2.TextAlign = CType(resources.GetObject("BaslerLabel2.TextAlign"), System.Drawing.ContentAlignment)
        Me.BaslerLabel2.Visible = CType(resources.GetObject("BaslerLabel2.Visible"), Boolean)
        '
        'BaslerLabel1
        '
        Me.BaslerLabel1.AccessibleDescription = resources.GetString("BaslerLabel1.AccessibleDescription")
        Me.BaslerLabel1.AccessibleName = resources.GetString("BaslerLabel1.AccessibleName")
        Me.BaslerLabel1.Anchor = CType(resources.GetObject("BaslerLabel1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerLabel1.AutoSize = CType(resources.GetObject("BaslerLabel1.AutoSize"), Boolean)
        Me.BaslerLabel1.Dock = CType(resources.GetObject("BaslerLabel1.Dock"), System.Windows.Forms.DockStyle)
        Me.BaslerLabel1.Enabled = CType(resources.GetObject("BaslerLabel1.Enabled"), Boolean)
        Me.BaslerLabel1.Font = CType(resources.GetObject("BaslerLabel1.Font"), System.Drawing.Font)
        Me.BaslerLabel1.Image = CType(resources.GetObject("BaslerLabel1.Image"), System.Drawing.Image)
        Me.BaslerLabel1.ImageAlign = CType(resources.GetObject("BaslerLabel1.ImageAlign"), System.Drawing.ContentAlignment)
        Me.BaslerLabel1.ImageIndex = CType(resources.GetObject("BaslerLabel1.ImageIndex"), Integer)
        Me.BaslerLabel1.ImeMode = CType(resources.GetObject("BaslerLabel1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.BaslerLabel1.Location = CType(resources.GetObject("BaslerLabel1.Location"), System.Drawing.Point)
        Me.BaslerLabel1.Name = "BaslerLabel1"
        Me.BaslerLabel1.RightToLeft = CType(resources.GetObject("BaslerLabel1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.BaslerLabel1.Size = CType(resources.GetObject("BaslerLabel1.Size"), System.Drawing.Size)
        Me.BaslerLabel1.TabIndex = CType(resources.GetObject("BaslerLabel1.TabIndex"), Integer)
        Me.BaslerLabel1.Text = resources.GetString("BaslerLabel1.Text")
        Me.BaslerLabel1.TextAlign = CType(resources.GetObject("BaslerLabel1.TextAlign"), System.Drawing.ContentAlignment)
        Me.BaslerLabel1.Visible = CType(resources.GetObject("BaslerLabel1.Visible"), Boolean)
        '
        'uiHrsTilMntnce
        '
        Me.uiHrsTilMntnce.AccessibleDescription = resources.GetString("uiHrsTilMntnce.AccessibleDescription")
        Me.uiHrsTilMntnce.AccessibleName = resources.GetString("uiHrsTilMntnce.AccessibleName")
        Me.uiHrsTilMntnce.AllowUpDownArrows = True
        Me.uiHrsTilMntnce.Anchor = CType(resources.GetObject("uiHrsTilMntnce.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiHrsTilMntnce.AutoScroll = CType(resources.GetObject("uiHrsTilMntnce.AutoScroll"), Boolean)
        Me.uiHrsTilMntnce.AutoScrollMargin = CType(resources.GetObject("uiHrsTilMntnce.AutoScrollMargin"), System.Drawing.Size)
        Me.uiHrsTilMntnce.AutoScrollMinSize = CType(resources.GetObject("uiHrsTilMntnce.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiHrsTilMntnce.BackgroundImage = CType(resources.GetObject("uiHrsTilMntnce.BackgroundImage"), System.Drawing.Image)
        Me.uiHrsTilMntnce.Description = resources.GetString("uiHrsTilMntnce.Description")
        Me.uiHrsTilMntnce.DeviceData = Nothing
        Me.uiHrsTilMntnce.DeviceFormat = Nothing
        Me.uiHrsTilMntnce.DeviceNumIncrement = Nothing
        Me.uiHrsTilMntnce.DeviceNumMax = Nothing
        Me.uiHrsTilMntnce.DeviceNumMin = Nothing
        Me.uiHrsTilMntnce.DeviceNumZeroAllowed = False
        Me.uiHrsTilMntnce.DisplayUnitCollection = Nothing
        Me.uiHrsTilMntnce.Dock = CType(resources.GetObject("uiHrsTilMntnce.Dock"), System.Windows.Forms.DockStyle)
        Me.uiHrsTilMntnce.Enabled = CType(resources.GetObject("uiHrsTilMntnce.Enabled"), Boolean)
        Me.uiHrsTilMntnce.Font = CType(resources.GetObject("uiHrsTilMntnce.Font"), System.Drawing.Font)
        Me.uiHrsTilMntnce.ImeMode = CType(resources.GetObject("uiHrsTilMntnce.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiHrsTilMntnce.IsValidObject = False
        Me.uiHrsTilMntnce.Location = CType(resources.GetObject("uiHrsTilMntnce.Location"), System.Drawing.Point)
        Me.uiHrsTilMntnce.Name = "uiHrsTilMntnce"
        Me.uiHrsTilMntnce.RangeAttributeCollection = Nothing
        Me.uiHrsTilMntnce.RightToLeft = CType(resources.GetObject("uiHrsTilMntnce.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiHrsTilMntnce.SelectedDisplayUnitIndex = 0
        Me.uiHrsTilMntnce.SelectedRangeAttributesIndex = 0
        Me.uiHrsTilMntnce.Size = CType(resources.GetObject("uiHrsTilMntnce.Size"), System.Drawing.Size)
        Me.uiHrsTilMntnce.TabIndex = CType(resources.GetObject("uiHrsTilMntnce.TabIndex"), Integer)
        Me.uiHrsTilMntnce.TextBoxReadOnly = False
        Me.uiHrsTilMntnce.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiHrsTilMntnce.Unit = Nothing
        Me.uiHrsTilMntnce.Visible = CType(resources.GetObject("uiHrsTilMntnce.Visible"), Boolean)
        '
        'uiNumberOfStarts
        '
        Me.uiNumberOfStarts.AccessibleDescription = resources.GetString("uiNumberOfStarts.AccessibleDescription")
        Me.uiNumberOfStarts.AccessibleName = resources.GetString("uiNumberOfStarts.AccessibleName")
        Me.uiNumberOfStarts.AllowUpDownArrows = True
        Me.uiNumberOfStarts.Anchor = CType(resources.GetObject("uiNumberOfStarts.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiNumberOfStarts.AutoScroll = CType(resources.GetObject("uiNumberOfStarts.AutoScroll"), Boolean)
        Me.uiNumberOfStarts.AutoScrollMargin = CType(resources.GetObject("uiNumberOfStarts.AutoScrollMargin"), System.Drawing.Size)
        Me.uiNumberOfStarts.AutoScrollMinSize = CType(resources.GetObject("uiNumberOfStarts.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiNumberOfStarts.BackgroundImage = CType(resources.GetObject("uiNumberOfStarts.BackgroundImage"), System.Drawing.Image)
        Me.uiNumberOfStarts.Description = resources.GetString("uiNumberOfStarts.Description")
        Me.uiNumberOfStarts.DeviceData = Nothing
        Me.uiNumberOfStarts.DeviceFormat = Nothing
        Me.uiNumberOfStarts.DeviceNumIncrement = Nothing
        Me.uiNumberOfStarts.DeviceNumMax = Nothing
        Me.uiNumberOfStarts.DeviceNumMin = Nothing
        Me.uiNumberOfStarts.DeviceNumZeroAllowed = False
        Me.uiNumberOfStarts.DisplayUnitCollection = Nothing
        Me.uiNumberOfStarts.Dock = CType(resources.GetObject("uiNumberOfStarts.Dock"), System.Windows.Forms.DockStyle)
        Me.uiNumberOfStarts.Enabled = CType(resources.GetObject("uiNumberOfStarts.Enabled"), Boolean)
        Me.uiNumberOfStarts.Font = CType(resources.GetObject("uiNumberOfStarts.Font"), System.Drawing.Font)
        Me.uiNumberOfStarts.ImeMode = CType(resources.GetObject("uiNumberOfStarts.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiNumberOfStarts.IsValidObject = False
        Me.uiNumberOfStarts.Location = CType(resources.GetObject("uiNumberOfStarts.Location"), System.Drawing.Point)
        Me.uiNumberOfStarts.Name = "uiNumberOfStarts"
        Me.uiNumberOfStarts.RangeAttributeCollection = Nothing
        Me.uiNumberOfStarts.RightToLeft = CType(resources.GetObject("uiNumberOfStarts.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiNumberOfStarts.SelectedDisplayUnitIndex = 0
        Me.uiNumberOfStarts.SelectedRangeAttributesIndex = 0
        Me.uiNumberOfStarts.Size = CType(resources.GetObject("uiNumberOfStarts.Size"), System.Drawing.Size)
        Me.uiNumberOfStarts.TabIndex = CType(resources.GetObject("uiNumberOfStarts.TabIndex"), Integer)
        Me.uiNumberOfStarts.TextBoxReadOnly = False
        Me.uiNumberOfStarts.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiNumberOfStarts.Unit = Nothing
        Me.uiNumberOfStarts.Visible = CType(resources.GetObject("uiNumberOfStarts.Visible"), Boolean)
        '
        'uiUploadData
        '
        Me.uiUploadData.AccessibleDescription = resources.GetString("uiUploadData.AccessibleDescription")
        Me.uiUploadData.AccessibleName = resources.GetString("uiUploadData.AccessibleName")
        Me.uiUploadData.Anchor = CType(resources.GetObject("uiUploadData.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiUploadData.BackgroundImage = CType(resources.GetObject("uiUploadData.BackgroundImage"), System.Drawing.Image)
        Me.uiUploadData.Dock = CType(resources.GetObject("uiUploadData.Dock"), System.Windows.Forms.DockStyle)
        Me.uiUploadData.Enabled = CType(resources.GetObject("uiUploadData.Enabled"), Boolean)
        Me.uiUploadData.FlatStyle = CType(resources.GetObject("uiUploadData.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiUploadData.Font = CType(resources.GetObject("uiUploadData.Font"), System.Drawing.Font)
        Me.uiUploadData.Image = CType(resources.GetObject("uiUploadData.Image"), System.Drawing.Image)
        Me.uiUploadData.ImageAlign = CType(resources.GetObject("uiUploadData.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiUploadData.ImageIndex = CType(resources.GetObject("uiUploadData.ImageIndex"), Integer)
        Me.uiUploadData.ImeMode = CType(resources.GetObject("uiUploadData.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiUploadData.Location = CType(resources.GetObject("uiUploadData.Location"), System.Drawing.Point)
        Me.uiUploadData.Name = "uiUploadData"
        Me.uiUploadData.RightToLeft = CType(resources.GetObject("uiUploadData.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiUploadData.Size = CType(resources.GetObject("uiUploadData.Size"), System.Drawing.Size)
        Me.uiUploadData.TabIndex = CType(resources.GetObject("uiUploadData.TabIndex"), Integer)
        Me.uiUploadData.Text = resources.GetString("uiUploadData.Text")
        Me.uiUploadData.TextAlign = CType(resources.GetObject("uiUploadData.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiUploadData.Visible = CType(resources.GetObject("uiUploadData.Visible"), Boolean)
        '
        'uiClose
        '
        Me.uiClose.AccessibleDescription = resources.GetString("uiClose.AccessibleDescription")
        Me.uiClose.AccessibleName = resources.GetString("uiClose.AccessibleName")
        Me.uiClose.Anchor = CType(resources.GetObject("uiClose.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiClose.BackgroundImage = CType(resources.GetObject("uiClose.BackgroundImage"), System.Drawing.Image)
        Me.uiClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uiClose.Dock = CType(resources.GetObject("uiClose.Dock"), System.Windows.Forms.DockStyle)
        Me.uiClose.Enabled = CType(resources.GetObject("uiClose.Enabled"), Boolean)
        Me.uiClose.FlatStyle = CType(resources.GetObject("uiClose.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiClose.Font = CType(resources.GetObject("uiClose.Font"), System.Drawing.Font)
        Me.uiClose.Image = CType(resources.GetObject("uiClose.Image"), System.Drawing.Image)
        Me.uiClose.ImageAlign = CType(resources.GetObject("uiClose.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiClose.ImageIndex = CType(resources.GetObject("uiClose.ImageIndex"), Integer)
        Me.uiClose.ImeMode = CType(resources.GetObject("uiClose.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiClose.Location = CType(resources.GetObject("uiClose.Location"), System.Drawing.Point)
        Me.uiClose.Name = "uiClose"
        Me.uiClose.RightToLeft = CType(resources.GetObject("uiClose.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiClose.Size = CType(resources.GetObject("uiClose.Size"), System.Drawing.Size)
        Me.uiClose.TabIndex = CType(resources.GetObject("uiClose.TabIndex"), Integer)
        Me.uiClose.Text = resources.GetString("uiClose.Text")
        Me.uiClose.TextAlign = CType(resources.GetObject("uiClose.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiClose.Visible = CType(resources.GetObject("uiClose.Visible"), Boolean)
        '
        'uiTotalKwh
        '
        Me.uiTotalKwh.AccessibleDescription = resources.GetString("uiTotalKwh.AccessibleDescription")
        Me.uiTotalKwh.AccessibleName = resources.GetString("uiTotalKwh.AccessibleName")
        Me.uiTotalKwh.AllowUpDownArrows = True
        Me.uiTotalKwh.Anchor = CType(resources.GetObject("uiTotalKwh.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiTotalKwh.AutoScroll = CType(resources.GetObject("uiTotalKwh.AutoScroll"), Boolean)
        Me.uiTotalKwh.AutoScrollMargin = CType(resources.GetObject("uiTotalKwh.AutoScrollMargin"), System.Drawing.Size)
        Me.uiTotalKwh.AutoScrollMinSize = CType(resources.GetObject("uiTotalKwh.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiTotalKwh.BackgroundImage = CType(resources.GetObject("uiTotalKwh.BackgroundImage"), System.Drawing.Image)
        Me.uiTotalKwh.Description = resources.GetString("uiTotalKwh.Description")
        Me.uiTotalKwh.DeviceData = Nothing
        Me.uiTotalKwh.DeviceFormat = Nothing
        Me.uiTotalKwh.DeviceNumIncrement = Nothing
        Me.uiTotalKwh.DeviceNumMax = Nothing
        Me.uiTotalKwh.DeviceNumMin = Nothing
        Me.uiTotalKwh.DeviceNumZeroAllowed = False
        Me.uiTotalKwh.DisplayUnitCollection = Nothing
        Me.uiTotalKwh.Dock = CType(resources.GetObject("uiTotalKwh.Dock"), System.Windows.Forms.DockStyle)
        Me.uiTotalKwh.Enabled = CType(resources.GetObject("uiTotalKwh.Enabled"), Boolean)
        Me.uiTotalKwh.Font = CType(resources.GetObject("uiTotalKwh.Font"), System.Drawing.Font)
        Me.uiTotalKwh.ImeMode = CType(resources.GetObject("uiTotalKwh.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiTotalKwh.IsValidObject = False
        Me.uiTotalKwh.Location = CType(resources.GetObject("uiTotalKwh.Location"), System.Drawing.Point)
        Me.uiTotalKwh.Name = "uiTotalKwh"
        Me.uiTotalKwh.RangeAttributeCollection = Nothing
        Me.uiTotalKwh.RightToLeft = CType(resources.GetObject("uiTotalKwh.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiTotalKwh.SelectedDisplayUnitIndex = 0
        Me.uiTotalKwh.SelectedRangeAttributesIndex = 0
        Me.uiTotalKwh.Size = CType(resources.GetObject("uiTotalKwh.Size"), System.Drawing.Size)
        Me.uiTotalKwh.TabIndex = CType(resources.GetObject("uiTotalKwh.TabIndex"), Integer)
        Me.uiTotalKwh.TextBoxReadOnly = False
        Me.uiTotalKwh.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiTotalKwh.Unit = Nothing
        Me.uiTotalKwh.Visible = CType(resources.GetObject("uiTotalKwh.Visible"), Boolean)
        '
        'MeterRunStatisticsEditor
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.CancelButton = Me.uiClose
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.uiTotalKwh)
        Me.Controls.Add(Me.uiClose)
        Me.Controls.Add(Me.uiUploadData)
        Me.Controls.Add(Me.BaslerLabel5)
        Me.Controls.Add(Me.BaslerLabel4)
        Me.Controls.Add(Me.uiUnloadedTimeMin)
        Me.Controls.Add(Me.uiUnloadedTimeHr)
        Me.Controls.Add(Me.uiLoadedTimeMin)
        Me.Controls.Add(Me.uiLoadedTimeHr)
        Me.Controls.Add(Me.BaslerLabel2)
        Me.Controls.Add(Me.BaslerLabel1)
        Me.Controls.Add(Me.uiHrsTilMntnce)
        Me.Controls.Add(Me.uiNumberOfStarts)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximizeBox = False
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimizeBox = False
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "MeterRunStatisticsEditor"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ShowInTaskbar = False
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.TabText = resources.GetString("$this.TabText")
        Me.Text = resources.GetString("$this.Text")
        Me.ToolTipText = resources.GetString("$this.ToolTipText")
        Me.ResumeLayout(False)

    End Sub

End Class
