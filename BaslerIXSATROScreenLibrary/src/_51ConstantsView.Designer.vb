<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class _51ConstantsView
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

    Friend WithEvents BaslerGroupBox1 As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiA As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiB As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiC As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiN As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiR As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiSaveConstants As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiALbl As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiRLbl As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiNLbl As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiCLbl As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiBLbl As Basler.IXSATRO.CustomControls.BaslerLabel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(_51ConstantsView))
        Me.uiA = New Basler.IXSATRO.CustomControls.NumericTextBox
        Me.uiALbl = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.BaslerGroupBox1 = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.uiSaveConstants = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiRLbl = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiR = New Basler.IXSATRO.CustomControls.NumericTextBox
        Me.uiNLbl = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiN = New Basler.IXSATRO.CustomControls.NumericTextBox
        Me.uiCLbl = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiC = New Basler.IXSATRO.CustomControls.NumericTextBox
        Me.uiBLbl = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiB = New Basler.IXSATRO.CustomControls.NumericTextBox
        Me.BaslerGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiA
        '
        Me.uiA.AccessibleDescription = resources.GetString("uiA.AccessibleDescription")
        Me.uiA.AccessibleName = resources.GetString("uiA.AccessibleName")
        Me.uiA.AllowUpDownArrows = True
        Me.uiA.Anchor = CType(resources.GetObject("uiA.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiA.AutoSize = CType(resources.GetObject("uiA.AutoSize"), Boolean)
        Me.uiA.BackgroundImage = CType(resources.GetObject("uiA.BackgroundImage"), System.Drawing.Image)
        Me.uiA.DeviceData = Nothing
        Me.uiA.DeviceFormat = Nothing
        Me.uiA.DeviceNumIncrement = Nothing
        Me.uiA.DeviceNumMax = Nothing
        Me.uiA.DeviceNumMin = Nothing
        Me.uiA.DeviceNumZeroAllowed = False
        Me.uiA.DisplayUnitCollection = Nothing
        Me.uiA.Dock = CType(resources.GetObject("uiA.Dock"), System.Windows.Forms.DockStyle)
        Me.uiA.Enabled = CType(resources.GetObject("uiA.Enabled"), Boolean)
        Me.uiA.Font = CType(resources.GetObject("uiA.Font"), System.Drawing.Font)
        Me.uiA.ImeMode = CType(resources.GetObject("uiA.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiA.IsCompatible = True
        Me.uiA.IsValidObject = False
        Me.uiA.Location = CType(resources.GetObject("uiA.Location"), System.Drawing.Point)
        Me.uiA.MaxLength = CType(resources.GetObject("uiA.MaxLength"), Integer)
        Me.uiA.Multiline = CType(resources.GetObject("uiA.Multiline"), Boolean)
        Me.uiA.Name = "uiA"
        Me.uiA.PasswordChar = CType(resources.GetObject("uiA.PasswordChar"), Char)
        Me.uiA.RangeAttributeCollection = Nothing
        Me.uiA.RightToLeft = CType(resources.GetObject("uiA.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiA.ScrollBars = CType(resources.GetObject("uiA.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.uiA.SelectedDisplayUnitIndex = 0
        Me.uiA.SelectedRangeAttributesIndex = 0
        Me.uiA.Size = CType(resources.GetObject("uiA.Size"), System.Drawing.Size)
        Me.uiA.TabIndex = CType(resources.GetObject("uiA.TabIndex"), Integer)
        Me.uiA.Text = resources.GetString("uiA.Text")
        Me.uiA.TextAlign = CType(resources.GetObject("uiA.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.uiA.Unit = Nothing
        Me.uiA.Visible = CType(resources.GetObject("uiA.Visible"), Boolean)
        Me.uiA.WordWrap = CType(resources.GetObject("uiA.WordWrap"), Boolean)
        '
        'uiALbl
        '
        Me.uiALbl.AccessibleDescription = resources.GetString("uiALbl.AccessibleDescription")
        Me.uiALbl.AccessibleName = resources.GetString("uiALbl.AccessibleName")
        Me.uiALbl.Anchor = CType(resources.GetObject("uiALbl.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiALbl.AutoSize = CType(resources.GetObject("uiALbl.AutoSize"), Boolean)
        Me.uiALbl.Dock = CType(resources.GetObject("uiALbl.Dock"), System.Windows.Forms.DockStyle)
        Me.uiALbl.Enabled = CType(resources.GetObject("uiALbl.Enabled"), Boolean)
        Me.uiALbl.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiALbl.Font = CType(resources.GetObject("uiALbl.Font"), System.Drawing.Font)
        Me.uiALbl.Image = CType(resources.GetObject("uiALbl.Image"), System.Drawing.Image)
        Me.uiALbl.ImageAlign = CType(resources.GetObject("uiALbl.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiALbl.ImageIndex = CType(resources.GetObject("uiALbl.ImageIndex"), Integer)
        Me.uiALbl.ImeMode = CType(resources.GetObject("uiALbl.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiALbl.Location = CType(resources.GetObject("uiALbl.Location"), System.Drawing.Point)
        Me.uiALbl.Name = "uiALbl"
        Me.uiALbl.RightToLeft = CType(resources.GetObject("uiALbl.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiALbl.Size = CType(resources.GetObject("uiALbl.Size"), System.Drawing.Size)
        Me.uiALbl.TabIndex = CType(resources.GetObject("uiALbl.TabIndex"), Integer)
        Me.uiALbl.Text = resources.GetString("uiALbl.Text")
        Me.uiALbl.TextAlign = CType(resources.GetObject("uiALbl.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiALbl.Visible = CType(resources.GetObject("uiALbl.Visible"), Boolean)
        '
        'BaslerGroupBox1
        '
        Me.BaslerGroupBox1.AccessibleDescription = resources.GetString("BaslerGroupBox1.AccessibleDescription")
        Me.BaslerGroupBox1.AccessibleName = resources.GetString("BaslerGroupBox1.AccessibleName")
        Me.BaslerGroupBox1.Anchor = CType(resources.GetObject("BaslerGroupBox1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerGroupBox1.BackgroundImage = CType(resources.GetObject("BaslerGroupBox1.BackgroundImage"), System.Drawing.Image)
        Me.BaslerGroupBox1.Controls.Add(Me.uiSaveConstants)
        Me.BaslerGroupBox1.Controls.Add(Me.uiRLbl)
        Me.BaslerGroupBox1.Controls.Add(Me.uiR)
        Me.BaslerGroupBox1.Controls.Add(Me.uiNLbl)
        Me.BaslerGroupBox1.Controls.Add(Me.uiN)
        Me.BaslerGroupBox1.Controls.Add(Me.uiCLbl)
        Me.BaslerGroupBox1.Controls.Add(Me.uiC)
        Me.BaslerGroupBox1.Controls.Add(Me.uiBLbl)
        Me.BaslerGroupBox1.Controls.Add(Me.uiB)
        Me.BaslerGroupBox1.Controls.Add(Me.uiALbl)
        Me.BaslerGroupBox1.Controls.Add(Me.uiA)
        Me.BaslerGroupBox1.Dock = CType(resources.GetObject("BaslerGroupBox1.Dock"), System.Windows.Forms.DockStyle)
        Me.BaslerGroupBox1.Enabled = CType(resources.GetObject("BaslerGroupBox1.Enabled"), Boolean)
        Me.BaslerGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerGroupBox1.Font = CType(resources.GetObject("BaslerGroupBox1.Font"), System.Drawing.Font)
        Me.BaslerGroupBox1.ImeMode = CType(resources.GetObject("BaslerGroupBox1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.BaslerGroupBox1.Location = CType(resources.GetObject("BaslerGroupBox1.Location"), System.Drawing.Point)
        Me.BaslerGroupBox1.Name = "BaslerGroupBox1"
        Me.BaslerGroupBox1.RightToLeft = CType(resources.GetObject("BaslerGroupBox1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.BaslerGroupBox1.Size = CType(resources.GetObject("BaslerGroupBox1.Size"), System.Drawing.Size)
        Me.BaslerGroupBox1.TabIndex = CType(resources.GetObject("BaslerGroupBox1.TabIndex"), Integer)
        Me.BaslerGroupBox1.TabStop = False
        Me.BaslerGroupBox1.Text = resources.GetString("BaslerGroupBox1.Text")
        Me.BaslerGroupBox1.Visible = CType(resources.GetObject("BaslerGroupBox1.Visible"), Boolean)
        '
        'uiSaveConstants
        '
        Me.uiSaveConstants.AccessibleDescription = resources.GetString("uiSaveConstants.AccessibleDescription")
        Me.uiSaveConstants.AccessibleName = resources.GetString("uiSaveConstants.AccessibleName")
        Me.uiSaveConstants.Anchor = CType(resources.GetObject("uiSaveConstants.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSaveConstants.BackgroundImage = CType(resources.GetObject("uiSaveConstants.BackgroundImage"), System.Drawing.Image)
        Me.uiSaveConstants.Dock = CType(resources.GetObject("uiSaveConstants.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSaveConstants.Enabled = CType(resources.GetObject("uiSaveConstants.Enabled"), Boolean)
        Me.uiSaveConstants.FailureCaption = resources.GetString("uiSaveConstants.FailureCaption")
        Me.uiSaveConstants.FailureMessage = resources.GetString("uiSaveConstants.FailureMessage")
        Me.uiSaveConstants.FlatStyle = CType(resources.GetObject("uiSaveConstants.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiSaveConstants.Font = CType(resources.GetObject("uiSaveConstants.Font"), System.Drawing.Font)
        Me.uiSaveConstants.Image = CType(resources.GetObject("uiSaveConstants.Image"), System.Drawing.Image)
        Me.uiSaveConstants.ImageAlign = CType(resources.GetObject("uiSaveConstants.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiSaveConstants.ImageIndex = CType(resources.GetObject("uiSaveConstants.ImageIndex"), Integer)
        Me.uiSaveConstants.ImeMode = CType(resources.GetObject("uiSaveConstants.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSaveConstants.IsCompatible = True
        Me.uiSaveConstants.Location = CType(resources.GetObject("uiSaveConstants.Location"), System.Drawing.Point)
        Me.uiSaveConstants.Name = "uiSaveConstants"
        Me.uiSaveConstants.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSaveConstants.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSaveConstants.PromptCaption = resources.GetString("uiSaveConstants.PromptCaption")
        Me.uiSaveConstants.PromptMessage = resources.GetString("uiSaveConstants.PromptMessage")
        Me.uiSaveConstants.PromptOnClick = False
        Me.uiSaveConstants.RightToLeft = CType(resources.GetObject("uiSaveConstants.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSaveConstants.ShowFailureMessage = False
        Me.uiSaveConstants.Size = CType(resources.GetObject("uiSaveConstants.Size"), System.Drawing.Size)
        Me.uiSaveConstants.TabIndex = CType(resources.GetObject("uiSaveConstants.TabIndex"), Integer)
        Me.uiSaveConstants.Text = resources.GetString("uiSaveConstants.Text")
        Me.uiSaveConstants.TextAlign = CType(resources.GetObject("uiSaveConstants.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiSaveConstants.Visible = CType(resources.GetObject("uiSaveConstants.Visible"), Boolean)
        '
        'uiRLbl
        '
        Me.uiRLbl.AccessibleDescription = resources.GetString("uiRLbl.AccessibleDescription")
        Me.uiRLbl.AccessibleName = resources.GetString("uiRLbl.AccessibleName")
        Me.uiRLbl.Anchor = CType(resources.GetObject("uiRLbl.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiRLbl.AutoSize = CType(resources.GetObject("uiRLbl.AutoSize"), Boolean)
        Me.uiRLbl.Dock = CType(resources.GetObject("uiRLbl.Dock"), System.Windows.Forms.DockStyle)
        Me.uiRLbl.Enabled = CType(resources.GetObject("uiRLbl.Enabled"), Boolean)
        Me.uiRLbl.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiRLbl.Font = CType(resources.GetObject("uiRLbl.Font"), System.Drawing.Font)
        Me.uiRLbl.Image = CType(resources.GetObject("uiRLbl.Image"), System.Drawing.Image)
        Me.uiRLbl.ImageAlign = CType(resources.GetObject("uiRLbl.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiRLbl.ImageIndex = CType(resources.GetObject("uiRLbl.ImageIndex"), Integer)
        Me.uiRLbl.ImeMode = CType(resources.GetObject("uiRLbl.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiRLbl.Location = CType(resources.GetObject("uiRLbl.Location"), System.Drawing.Point)
        Me.uiRLbl.Name = "uiRLbl"
        Me.uiRLbl.RightToLeft = CType(resources.GetObject("uiRLbl.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiRLbl.Size = CType(resources.GetObject("uiRLbl.Size"), System.Drawing.Size)
        Me.uiRLbl.TabIndex = CType(resources.GetObject("uiRLbl.TabIndex"), Integer)
        Me.uiRLbl.Text = resources.GetString("uiRLbl.Text")
        Me.uiRLbl.TextAlign = CType(resources.GetObject("uiRLbl.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiRLbl.Visible = CType(resources.GetObject("uiRLbl.Visible"), Boolean)
        '
        'uiR
        '
        Me.uiR.AccessibleDescription = resources.GetString("uiR.AccessibleDescription")
        Me.uiR.AccessibleName = resources.GetString("uiR.AccessibleName")
        Me.uiR.AllowUpDownArrows = True
        Me.uiR.Anchor = CType(resources.GetObject("uiR.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiR.AutoSize = CType(resources.GetObject("uiR.AutoSize"), Boolean)
        Me.uiR.BackgroundImage = CType(resources.GetObject("uiR.BackgroundImage"), System.Drawing.Image)
        Me.uiR.DeviceData = Nothing
        Me.uiR.DeviceFormat = Nothing
        Me.uiR.DeviceNumIncrement = Nothing
        Me.uiR.DeviceNumMax = Nothing
        Me.uiR.DeviceNumMin = Nothing
        Me.uiR.DeviceNumZeroAllowed = False
        Me.uiR.DisplayUnitCollection = Nothing
        Me.uiR.Dock = CType(resources.GetObject("uiR.Dock"), System.Windows.Forms.DockStyle)
        Me.uiR.Enabled = CType(resources.GetObject("uiR.Enabled"), Boolean)
        Me.uiR.Font = CType(resources.GetObject("uiR.Font"), System.Drawing.Font)
        Me.uiR.ImeMode = CType(resources.GetObject("uiR.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiR.IsCompatible = True
        Me.uiR.IsValidObject = False
        Me.uiR.Location = CType(resources.GetObject("uiR.Location"), System.Drawing.Point)
        Me.uiR.MaxLength = CType(resources.GetObject("uiR.MaxLength"), Integer)
        Me.uiR.Multiline = CType(resources.GetObject("uiR.Multiline"), Boolean)
        Me.uiR.Name = "uiR"
        Me.uiR.PasswordChar = CType(resources.GetObject("uiR.PasswordChar"), Char)
        Me.uiR.RangeAttributeCollection = Nothing
        Me.uiR.RightToLeft = CType(resources.GetObject("uiR.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiR.ScrollBars = CType(resources.GetObject("uiR.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.uiR.SelectedDisplayUnitIndex = 0
        Me.uiR.SelectedRangeAttributesIndex = 0
        Me.uiR.Size = CType(resources.GetObject("uiR.Size"), System.Drawing.Size)
        Me.uiR.TabIndex = CType(resources.GetObject("uiR.TabIndex"), Integer)
        Me.uiR.Text = resources.GetString("uiR.Text")
        Me.uiR.TextAlign = CType(resources.GetObject("uiR.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.uiR.Unit = Nothing
        Me.uiR.Visible = CType(resources.GetObject("uiR.Visible"), Boolean)
        Me.uiR.WordWrap = CType(resources.GetObject("uiR.WordWrap"), Boolean)
        '
        'uiNLbl
        '
        Me.uiNLbl.AccessibleDescription = resources.GetString("uiNLbl.AccessibleDescription")
        Me.uiNLbl.AccessibleName = resources.GetString("uiNLbl.AccessibleName")
        Me.uiNLbl.Anchor = CType(resources.GetObject("uiNLbl.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiNLbl.AutoSize = CType(resources.GetObject("uiNLbl.AutoSize"), Boolean)
        Me.uiNLbl.Dock = CType(resources.GetObject("uiNLbl.Dock"), System.Windows.Forms.DockStyle)
        Me.uiNLbl.Enabled = CType(resources.GetObject("uiNLbl.Enabled"), Boolean)
        Me.uiNLbl.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiNLbl.Font = CType(resources.GetObject("uiNLbl.Font"), System.Drawing.Font)
        Me.uiNLbl.Image = CType(resources.GetObject("uiNLbl.Image"), System.Drawing.Image)
        Me.uiNLbl.ImageAlign = CType(resources.GetObject("uiNLbl.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiNLbl.ImageIndex = CType(resources.GetObject("uiNLbl.ImageIndex"), Integer)
        Me.uiNLbl.ImeMode = CType(resources.GetObject("uiNLbl.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiNLbl.Location = CType(resources.GetObject("uiNLbl.Location"), System.Drawing.Point)
        Me.uiNLbl.Name = "uiNLbl"
        Me.uiNLbl.RightToLeft = CType(resources.GetObject("uiNLbl.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiNLbl.Size = CType(resources.GetObject("uiNLbl.Size"), System.Drawing.Size)
        Me.uiNLbl.TabIndex = CType(resources.GetObject("uiNLbl.TabIndex"), Integer)
        Me.uiNLbl.Text = resources.GetString("uiNLbl.Text")
        Me.uiNLbl.TextAlign = CType(resources.GetObject("uiNLbl.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiNLbl.Visible = CType(resources.GetObject("uiNLbl.Visible"), Boolean)
        '
        'uiN
        '
        Me.uiN.AccessibleDescription = resources.GetString("uiN.AccessibleDescription")
        Me.uiN.AccessibleName = resources.GetString("uiN.AccessibleName")
        Me.uiN.AllowUpDownArrows = True
        Me.uiN.Anchor = CType(resources.GetObject("uiN.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiN.AutoSize = CType(resources.GetObject("uiN.AutoSize"), Boolean)
        Me.uiN.BackgroundImage = CType(resources.GetObject("uiN.BackgroundImage"), System.Drawing.Image)
        Me.uiN.DeviceData = Nothing
        Me.uiN.DeviceFormat = Nothing
        Me.uiN.DeviceNumIncrement = Nothing
        Me.uiN.DeviceNumMax = Nothing
        Me.uiN.DeviceNumMin = Nothing
        Me.uiN.DeviceNumZeroAllowed = False
        Me.uiN.DisplayUnitCollection = Nothing
        Me.uiN.Dock = CType(resources.GetObject("uiN.Dock"), System.Windows.Forms.DockStyle)
        Me.uiN.Enabled = CType(resources.GetObject("uiN.Enabled"), Boolean)
        Me.uiN.Font = CType(resources.GetObject("uiN.Font"), System.Drawing.Font)
        Me.uiN.ImeMode = CType(resources.GetObject("uiN.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiN.IsCompatible = True
        Me.uiN.IsValidObject = False
        Me.uiN.Location = CType(resources.GetObject("uiN.Location"), System.Drawing.Point)
        Me.uiN.MaxLength = CType(resources.GetObject("uiN.MaxLength"), Integer)
        Me.uiN.Multiline = CType(resources.GetObject("uiN.Multiline"), Boolean)
        Me.uiN.Name = "uiN"
        Me.uiN.PasswordChar = CType(resources.GetObject("uiN.PasswordChar"), Char)
        Me.uiN.RangeAttributeCollection = Nothing
        Me.uiN.RightToLeft = CType(resources.GetObject("uiN.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiN.ScrollBars = CType(resources.GetObject("uiN.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.uiN.SelectedDisplayUnitIndex = 0
        Me.uiN.SelectedRangeAttributesIndex = 0
        Me.uiN.Size = CType(resources.GetObject("uiN.Size"), System.Drawing.Size)
        Me.uiN.TabIndex = CType(resources.GetObject("uiN.TabIndex"), Integer)
        Me.uiN.Text = resources.GetString("uiN.Text")
        Me.uiN.TextAlign = CType(resources.GetObject("uiN.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.uiN.Unit = Nothing
        Me.uiN.Visible = CType(resources.GetObject("uiN.Visible"), Boolean)
        Me.uiN.WordWrap = CType(resources.GetObject("uiN.WordWrap"), Boolean)
        '
        'uiCLbl
        '
        Me.uiCLbl.AccessibleDescription = resources.GetString("uiCLbl.AccessibleDescription")
        Me.uiCLbl.AccessibleName = resources.GetString("uiCLbl.AccessibleName")
        Me.uiCLbl.Anchor = CType(resources.GetObject("uiCLbl.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiCLbl.AutoSize = CType(resources.GetObject("uiCLbl.AutoSize"), Boolean)
        Me.uiCLbl.Dock = CType(resources.GetObject("uiCLbl.Dock"), System.Windows.Forms.DockStyle)
        Me.uiCLbl.Enabled = CType(resources.GetObject("uiCLbl.Enabled"), Boolean)
        Me.uiCLbl.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiCLbl.Font = CType(resources.GetObject("uiCLbl.Font"), System.Drawing.Font)
        Me.uiCLbl.Image = CType(resources.GetObject("uiCLbl.Image"), System.Drawing.Image)
        Me.uiCLbl.ImageAlign = CType(resources.GetObject("uiCLbl.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiCLbl.ImageIndex = CType(resources.GetObject("uiCLbl.ImageIndex"), Integer)
        Me.uiCLbl.ImeMode = CType(resources.GetObject("uiCLbl.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiCLbl.Location = CType(resources.GetObject("uiCLbl.Location"), System.Drawing.Point)
        Me.uiCLbl.Name = "uiCLbl"
        Me.uiCLbl.RightToLeft = CType(resources.GetObject("uiCLbl.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiCLbl.Size = CType(resources.GetObject("uiCLbl.Size"), System.Drawing.Size)
        Me.uiCLbl.TabIndex = CType(resources.GetObject("uiCLbl.TabIndex"), Integer)
        Me.uiCLbl.Text = resources.GetString("uiCLbl.Text")
        Me.uiCLbl.TextAlign = CType(resources.GetObject("uiCLbl.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiCLbl.Visible = CType(resources.GetObject("uiCLbl.Visible"), Boolean)
        '
        'uiC
        '
        Me.uiC.AccessibleDescription = resources.GetString("uiC.AccessibleDescription")
        Me.uiC.AccessibleName = resources.GetString("uiC.AccessibleName")
        Me.uiC.AllowUpDownArrows = True
        Me.uiC.Anchor = CType(resources.GetObject("uiC.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiC.AutoSize = CType(resources.GetObject("uiC.AutoSize"), Boolean)
        Me.uiC.BackgroundImage = CType(resources.GetObject("uiC.BackgroundImage"), System.Drawing.Image)
        Me.uiC.DeviceData = Nothing
        Me.uiC.DeviceFormat = Nothing
        Me.uiC.DeviceNumIncrement = Nothing
        Me.uiC.DeviceNumMax = Nothing
        Me.uiC.DeviceNumMin = Nothing
        Me.uiC.DeviceNumZeroAllowed = False
        Me.uiC.DisplayUnitCollection = Nothing
        Me.uiC.Dock = CType(resources.GetObject("uiC.Dock"), System.Windows.Forms.DockStyle)
        Me.uiC.Enabled = CType(resources.GetObject("uiC.Enabled"), Boolean)
        Me.uiC.Font = CType(resources.GetObject("uiC.Font"), System.Drawing.Font)
        Me.uiC.ImeMode = CType(resources.GetObject("uiC.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiC.IsCompatible = True
        Me.uiC.IsValidObject = False
        Me.uiC.Location = CType(resources.GetObject("uiC.Location"), System.Drawing.Point)
        Me.uiC.MaxLength = CType(resources.GetObject("uiC.MaxLength"), Integer)
        Me.uiC.Multiline = CType(resources.GetObject("uiC.Multiline"), Boolean)
        Me.uiC.Name = "uiC"
        Me.uiC.PasswordChar = CType(resources.GetObject("uiC.PasswordChar"), Char)
        Me.uiC.RangeAttributeCollection = Nothing
        Me.uiC.RightToLeft = CType(resources.GetObject("uiC.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiC.ScrollBars = CType(resources.GetObject("uiC.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.uiC.SelectedDisplayUnitIndex = 0
        Me.uiC.SelectedRangeAttributesIndex = 0
        Me.uiC.Size = CType(resources.GetObject("uiC.Size"), System.Drawing.Size)
        Me.uiC.TabIndex = CType(resources.GetObject("uiC.TabIndex"), Integer)
        Me.uiC.Text = resources.GetString("uiC.Text")
        Me.uiC.TextAlign = CType(resources.GetObject("uiC.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.uiC.Unit = Nothing
        Me.uiC.Visible = CType(resources.GetObject("uiC.Visible"), Boolean)
        Me.uiC.WordWrap = CType(resources.GetObject("uiC.WordWrap"), Boolean)
        '
        'uiBLbl
        '
        Me.uiBLbl.AccessibleDescription = resources.GetString("uiBLbl.AccessibleDescription")
        Me.uiBLbl.AccessibleName = resources.GetString("uiBLbl.AccessibleName")
        Me.uiBLbl.Anchor = CType(resources.GetObject("uiBLbl.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiBLbl.AutoSize = CType(resources.GetObject("uiBLbl.AutoSize"), Boolean)
        Me.uiBLbl.Dock = CType(resources.GetObject("uiBLbl.Dock"), System.Windows.Forms.DockStyle)
        Me.uiBLbl.Enabled = CType(resources.GetObject("uiBLbl.Enabled"), Boolean)
        Me.uiBLbl.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiBLbl.Font = CType(resources.GetObject("uiBLbl.Font"), System.Drawing.Font)
        Me.uiBLbl.Image = CType(resources.GetObject("uiBLbl.Image"), System.Drawing.Image)
        Me.uiBLbl.ImageAlign = CType(resources.GetObject("uiBLbl.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiBLbl.ImageIndex = CType(resources.GetObject("uiBLbl.ImageIndex"), Integer)
        Me.uiBLbl.ImeMode = CType(resources.GetObject("uiBLbl.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiBLbl.Location = CType(resources.GetObject("uiBLbl.Location"), System.Drawing.Point)
        Me.uiBLbl.Name = "uiBLbl"
        Me.uiBLbl.RightToLeft = CType(resources.GetObject("uiBLbl.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiBLbl.Size = CType(resources.GetObject("uiBLbl.Size"), System.Drawing.Size)
        Me.uiBLbl.TabIndex = CType(resources.GetObject("uiBLbl.TabIndex"), Integer)
        Me.uiBLbl.Text = resources.GetString("uiBLbl.Text")
        Me.uiBLbl.TextAlign = CType(resources.GetObject("uiBLbl.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiBLbl.Visible = CType(resources.GetObject("uiBLbl.Visible"), Boolean)
        '
        'uiB
        '
        Me.uiB.AccessibleDescription = resources.GetString("uiB.AccessibleDescription")
        Me.uiB.AccessibleName = resources.GetString("uiB.AccessibleName")
        Me.uiB.AllowUpDownArrows = True
        Me.uiB.Anchor = CType(resources.GetObject("uiB.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiB.AutoSize = CType(resources.GetObject("uiB.AutoSize"), Boolean)
        Me.uiB.BackgroundImage = CType(resources.GetObject("uiB.BackgroundImage"), System.Drawing.Image)
        Me.uiB.DeviceData = Nothing
        Me.uiB.DeviceFormat = Nothing
        Me.uiB.DeviceNumIncrement = Nothing
        Me.uiB.DeviceNumMax = Nothing
        Me.uiB.DeviceNumMin = Nothing
        Me.uiB.DeviceNumZeroAllowed = False
        Me.uiB.DisplayUnitCollection = Nothing
        Me.uiB.Dock = CType(resources.GetObject("uiB.Dock"), System.Windows.Forms.DockStyle)
        Me.uiB.Enabled = CType(resources.GetObject("uiB.Enabled"), Boolean)
        Me.uiB.Font = CType(resources.GetObject("uiB.Font"), System.Drawing.Font)
        Me.uiB.ImeMode = CType(resources.GetObject("uiB.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiB.IsCompatible = True
        Me.uiB.IsValidObject = False
        Me.uiB.Location = CType(resources.GetObject("uiB.Location"), System.Drawing.Point)
        Me.uiB.MaxLength = CType(resources.GetObject("uiB.MaxLength"), Integer)
        Me.uiB.Multiline = CType(resources.GetObject("uiB.Multiline"), Boolean)
        Me.uiB.Name = "uiB"
        Me.uiB.PasswordChar = CType(resources.GetObject("uiB.PasswordChar"), Char)
        Me.uiB.RangeAttributeCollection = Nothing
        Me.uiB.RightToLeft = CType(resources.GetObject("uiB.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiB.ScrollBars = CType(resources.GetObject("uiB.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.uiB.SelectedDisplayUnitIndex = 0
        Me.uiB.SelectedRangeAttributesIndex = 0
        Me.uiB.Size = CType(resources.GetObject("uiB.Size"), System.Drawing.Size)
        Me.uiB.TabIndex = CType(resources.GetObject("uiB.TabIndex"), Integer)
        Me.uiB.Text = resources.GetString("uiB.Text")
        Me.uiB.TextAlign = CType(resources.GetObject("uiB.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.uiB.Unit = Nothing
        Me.uiB.Visible = CType(resources.GetObject("uiB.Visible"), Boolean)
        Me.uiB.WordWrap = CType(resources.GetObject("uiB.WordWrap"), Boolean)
        '
        '_51ConstantsView
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.BaslerGroupBox1)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "_51ConstantsView"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ShowInTaskbar = False
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.TabText = resources.GetString("$this.TabText")
        Me.Text = resources.GetString("$this.Text")
        Me.ToolTipText = resources.GetString("$this.ToolTipText")
        Me.BaslerGroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
