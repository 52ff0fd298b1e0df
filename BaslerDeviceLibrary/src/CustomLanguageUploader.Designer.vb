<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomLanguageUploader
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents uiActivateGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiActivateDefault As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiActivateAlternate As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiUploadButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiClose As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiFileName As Basler.IXSATRO.CustomControls.BaslerTextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(CustomLanguageUploader))
        Me.uiActivateGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.uiActivateDefault = New Basler.IXSATRO.CustomControls.BaslerRadioControl
        Me.uiActivateAlternate = New Basler.IXSATRO.CustomControls.BaslerRadioControl
        Me.uiUploadButton = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiClose = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiFileName = New Basler.IXSATRO.CustomControls.BaslerTextBox
        Me.uiActivateGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiActivateGroup
        '
        Me.uiActivateGroup.AccessibleDescription = resources.GetString("uiActivateGroup.AccessibleDescription")
        Me.uiActivateGroup.AccessibleName = resources.GetString("uiActivateGroup.AccessibleName")
        Me.uiActivateGroup.Anchor = CType(resources.GetObject("uiActivateGroup.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiActivateGroup.BackgroundImage = CType(resources.GetObject("uiActivateGroup.BackgroundImage"), System.Drawing.Image)
        Me.uiActivateGroup.Controls.Add(Me.uiActivateDefault)
        Me.uiActivateGroup.Controls.Add(Me.uiActivateAlternate)
        Me.uiActivateGroup.Dock = CType(resources.GetObject("uiActivateGroup.Dock"), System.Windows.Forms.DockStyle)
        Me.uiActivateGroup.Enabled = CType(resources.GetObject("uiActivateGroup.Enabled"), Boolean)
        Me.uiActivateGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiActivateGroup.Font = CType(resources.GetObject("uiActivateGroup.Font"), System.Drawing.Font)
        Me.uiActivateGroup.ImeMode = CType(resources.GetObject("uiActivateGroup.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiActivateGroup.Location = CType(resources.GetObject("uiActivateGroup.Location"), System.Drawing.Point)
        Me.uiActivateGroup.Name = "uiActivateGroup"
        Me.uiActivateGroup.RightToLeft = CType(resources.GetObject("uiActivateGroup.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiActivateGroup.Size = CType(resources.GetObject("uiActivateGroup.Size"), System.Drawing.Size)
        Me.uiActivateGroup.TabIndex = CType(resources.GetObject("uiActivateGroup.TabIndex"), Integer)
        Me.uiActivateGroup.TabStop = False
        Me.uiActivateGroup.Text = resources.GetString("uiActivateGroup.Text")
        Me.uiActivateGroup.Visible = CType(resources.GetObject("uiActivateGroup.Visible"), Boolean)
        '
        'uiActivateDefault
        '
        Me.uiActivateDefault.AccessibleDescription = resources.GetString("uiActivateDefault.AccessibleDescription")
        Me.uiActivateDefault.AccessibleName = resources.GetString("uiActivateDefault.AccessibleName")
        Me.uiActivateDefault.Anchor = CType(resources.GetObject("uiActivateDefault.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiActivateDefault.Appearance = CType(resources.GetObject("uiActivateDefault.Appearance"), System.Windows.Forms.Appearance)
        Me.uiActivateDefault.BackgroundImage = CType(resources.GetObject("uiActivateDefault.BackgroundImage"), System.Drawing.Image)
        Me.uiActivateDefault.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.uiPosition0OnOff
        Me.uiActivateDefault.CheckAlign = CType(resources.GetObject("uiActivateDefault.CheckAlign"), System.Drawing.ContentAlignment)
        Me.uiActivateDefault.Dock = CType(resources.GetObject("uiActivateDefault.Dock"), System.Windows.Forms.DockStyle)
        Me.uiActivateDefault.Enabled = CType(resources.GetObject("uiActivateDefault.Enabled"), Boolean)
        Me.uiActivateDefault.FlatStyle = CType(resources.GetObject("uiActivateDefault.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiActivateDefault.Font = CType(resources.GetObject("uiActivateDefault.Font"), System.Drawing.Font)
        Me.uiActivateDefault.Image = CType(resources.GetObject("uiActivateDefault.Image"), System.Drawing.Image)
        Me.uiActivateDefault.ImageAlign = CType(resources.GetObject("uiActivateDefault.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiActivateDefault.ImageIndex = CType(resources.GetObject("uiActivateDefault.ImageIndex"), Integer)
        Me.uiActivateDefault.ImeMode = CType(resources.GetObject("uiActivateDefault.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiActivateDefault.Location = CType(resources.GetObject("uiActivateDefault.Location"), System.Drawing.Point)
        Me.uiActivateDefault.Name = "uiActivateDefault"
        Me.uiActivateDefault.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.uiDefault
        Me.uiActivateDefault.RightToLeft = CType(resources.GetObject("uiActivateDefault.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiActivateDefault.Size = CType(resources.GetObject("uiActivateDefault.Size"), System.Drawing.Size)
        Me.uiActivateDefault.TabIndex = CType(resources.GetObject("uiActivateDefault.TabIndex"), Integer)
        Me.uiActivateDefault.TabStop = True
        Me.uiActivateDefault.Text = resources.GetString("uiActivateDefault.Text")
        Me.uiActivateDefault.TextAlign = CType(resources.GetObject("uiActivateDefault.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiActivateDefault.Visible = CType(resources.GetObject("uiActivateDefault.Visible"), Boolean)
        '
        'uiActivateAlternate
        '
        Me.uiActivateAlternate.AccessibleDescription = resources.GetString("uiActivateAlternate.AccessibleDescription")
        Me.uiActivateAlternate.AccessibleName = resources.GetString("uiActivateAlternate.AccessibleName")
        Me.uiActivateAlternate.Anchor = CType(resources.GetObject("uiActivateAlternate.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiActivateAlternate.Appearance = CType(resources.GetObject("uiActivateAlternate.Appearance"), System.Windows.Forms.Appearance)
        Me.uiActivateAlternate.BackgroundImage = CType(resources.GetObject("uiActivateAlternate.BackgroundImage"), System.Drawing.Image)
        Me.uiActivateAlternate.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.uiPosition0OnOff
        Me.uiActivateAlternate.CheckAlign = CType(resources.GetObject("uiActivateAlternate.CheckAlign"), System.Drawing.ContentAlignment)
        Me.uiActivateAlternate.Dock = CType(resources.GetObject("uiActivateAlternate.Dock"), System.Windows.Forms.DockStyle)
        Me.uiActivateAlternate.Enabled = CType(resources.GetObject("uiActivateAlternate.Enabled"), Boolean)
        Me.uiActivateAlternate.FlatStyle = CType(resources.GetObject("uiActivateAlternate.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiActivateAlternate.Font = CType(resources.GetObject("uiActivateAlternate.Font"), System.Drawing.Font)
        Me.uiActivateAlternate.Image = CType(resources.GetObject("uiActivateAlternate.Image"), System.Drawing.Image)
        Me.uiActivateAlternate.ImageAlign = CType(resources.GetObject("uiActivateAlternate.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiActivateAlternate.ImageIndex = CType(resources.GetObject("uiActivateAlternate.ImageIndex"), Integer)
        Me.uiActivateAlternate.ImeMode = CType(resources.GetObject("uiActivateAlternate.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiActivateAlternate.Location = CType(resources.GetObject("uiActivateAlternate.Location"), System.Drawing.Point)
        Me.uiActivateAlternate.Name = "uiActivateAlternate"
        Me.uiActivateAlternate.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.uiDefault
        Me.uiActivateAlternate.RightToLeft = CType(resources.GetObject("uiActivateAlternate.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiActivateAlternate.Size = CType(resources.GetObject("uiActivateAlternate.Size"), System.Drawing.Size)
        Me.uiActivateAlternate.TabIndex = CType(resources.GetObject("uiActivateAlternate.TabIndex"), Integer)
        Me.uiActivateAlternate.TabStop = True
        Me.uiActivateAlternate.Text = resources.GetString("uiActivateAlternate.Text")
        Me.uiActivateAlternate.TextAlign = CType(resources.GetObject("uiActivateAlternate.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiActivateAlternate.Visible = CType(resources.GetObject("uiActivateAlternate.Visible"), Boolean)
        '
        'uiUploadButton
        '
        Me.uiUploadButton.AccessibleDescription = resources.GetString("uiUploadButton.AccessibleDescription")
        Me.uiUploadButton.AccessibleName = resources.GetString("uiUploadButton.AccessibleName")
        Me.uiUploadButton.Anchor = CType(resources.GetObject("uiUploadButton.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiUploadButton.BackgroundImage = CType(resources.GetObject("uiUploadButton.BackgroundImage"), System.Drawing.Image)
        Me.uiUploadButton.Dock = CType(resources.GetObject("uiUploadButton.Dock"), System.Windows.Forms.DockStyle)
        Me.uiUploadButton.Enabled = CType(resources.GetObject("uiUploadButton.Enabled"), Boolean)
        Me.uiUploadButton.FailureCaption = resources.GetString("uiUploadButton.FailureCaption")
        Me.uiUploadButton.FailureMessage = resources.GetString("uiUploadButton.FailureMessage")
        Me.uiUploadButton.FlatStyle = CType(resources.GetObject("uiUploadButton.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiUploadButton.Font = CType(resources.GetObject("uiUploadButton.Font"), System.Drawing.Font)
        Me.uiUploadButton.Image = CType(resources.GetObject("uiUploadButton.Image"), System.Drawing.Image)
        Me.uiUploadButton.ImageAlign = CType(resources.GetObject("uiUploadButton.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiUploadButton.ImageIndex = CType(resources.GetObject("uiUploadButton.ImageIndex"), Integer)
        Me.uiUploadButton.ImeMode = CType(resources.GetObject("uiUploadButton.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiUploadButton.Location = CType(resources.GetObject("uiUploadButton.Location"), System.Drawing.Point)
        Me.uiUploadButton.Name = "uiUploadButton"
        Me.uiUploadButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiUploadButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiUploadButton.PromptCaption = resources.GetString("uiUploadButton.PromptCaption")
        Me.uiUploadButton.PromptMessage = resources.GetString("uiUploadButton.PromptMessage")
        Me.uiUploadButton.PromptOnClick = False
        Me.uiUploadButton.RightToLeft = CType(resources.GetObject("uiUploadButton.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiUploadButton.ShowFailureMessage = False
        Me.uiUploadButton.Size = CType(resources.GetObject("uiUploadButton.Size"), System.Drawing.Size)
        Me.uiUploadButton.TabIndex = CType(resources.GetObject("uiUploadButton.TabIndex"), Integer)
        Me.uiUploadButton.Text = resources.GetString("uiUploadButton.Text")
        Me.uiUploadButton.TextAlign = CType(resources.GetObject("uiUploadButton.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiUploadButton.Visible = CType(resources.GetObject("uiUploadButton.Visible"), Boolean)
        '
        'uiClose
        '
        Me.uiClose.AccessibleDescription = resources.GetString("uiClose.AccessibleDescription")
        Me.uiClose.AccessibleName = resources.GetString("uiClose.AccessibleName")
        Me.uiClose.Anchor = CType(resources.GetObject("uiClose.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiClose.BackgroundImage = CType(resources.GetObject("uiClose.BackgroundImage"), System.Drawing.Image)
        Me.uiClose.Dock = CType(resources.GetObject("uiClose.Dock"), System.Windows.Forms.DockStyle)
        Me.uiClose.Enabled = CType(resources.GetObject("uiClose.Enabled"), Boolean)
        Me.uiClose.FailureCaption = resources.GetString("uiClose.FailureCaption")
        Me.uiClose.FailureMessage = resources.GetString("uiClose.FailureMessage")
        Me.uiClose.FlatStyle = CType(resources.GetObject("uiClose.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiClose.Font = CType(resources.GetObject("uiClose.Font"), System.Drawing.Font)
        Me.uiClose.Image = CType(resources.GetObject("uiClose.Image"), System.Drawing.Image)
        Me.uiClose.ImageAlign = CType(resources.GetObject("uiClose.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiClose.ImageIndex = CType(resources.GetObject("uiClose.ImageIndex"), Integer)
        Me.uiClose.ImeMode = CType(resources.GetObject("uiClose.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiClose.Location = CType(resources.GetObject("uiClose.Location"), System.Drawing.Point)
        Me.uiClose.Name = "uiClose"
        Me.uiClose.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiClose.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiClose.PromptCaption = resources.GetString("uiClose.PromptCaption")
        Me.uiClose.PromptMessage = resources.GetString("uiClose.PromptMessage")
        Me.uiClose.PromptOnClick = False
        Me.uiClose.RightToLeft = CType(resources.GetObject("uiClose.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiClose.ShowFailureMessage = False
        Me.uiClose.Size = CType(resources.GetObject("uiClose.Size"), System.Drawing.Size)
        Me.uiClose.TabIndex = CType(resources.GetObject("uiClose.TabIndex"), Integer)
        Me.uiClose.Text = resources.GetString("uiClose.Text")
        Me.uiClose.TextAlign = CType(resources.GetObject("uiClose.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiClose.Visible = CType(resources.GetObject("uiClose.Visible"), Boolean)
        '
        'uiFileName
        '
        Me.uiFileName.AccessibleDescription = resources.GetString("uiFileName.AccessibleDescription")
        Me.uiFileName.AccessibleName = resources.GetString("uiFileName.AccessibleName")
        Me.uiFileName.Anchor = CType(resources.GetObject("uiFileName.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiFileName.AutoSize = CType(resources.GetObject("uiFileName.AutoSize"), Boolean)
        Me.uiFileName.BackgroundImage = CType(resources.GetObject("uiFileName.BackgroundImage"), System.Drawing.Image)
        Me.uiFileName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.uiFileName.DeviceData = ""
        Me.uiFileName.Dock = CType(resources.GetObject("uiFileName.Dock"), System.Windows.Forms.DockStyle)
        Me.uiFileName.Enabled = CType(resources.GetObject("uiFileName.Enabled"), Boolean)
        Me.uiFileName.Font = CType(resources.GetObject("uiFileName.Font"), System.Drawing.Font)
        Me.uiFileName.ImeMode = CType(resources.GetObject("uiFileName.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiFileName.IsValidObject = False
        Me.uiFileName.Location = CType(resources.GetObject("uiFileName.Location"), System.Drawing.Point)
        Me.uiFileName.MaxLength = CType(resources.GetObject("uiFileName.MaxLength"), Integer)
        Me.uiFileName.Multiline = CType(resources.GetObject("uiFileName.Multiline"), Boolean)
        Me.uiFileName.Name = "uiFileName"
        Me.uiFileName.PasswordChar = CType(resources.GetObject("uiFileName.PasswordChar"), Char)
        Me.uiFileName.ReadOnly = True
        Me.uiFileName.RightToLeft = CType(resources.GetObject("uiFileName.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiFileName.ScrollBars = CType(resources.GetObject("uiFileName.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.uiFileName.Size = CType(resources.GetObject("uiFileName.Size"), System.Drawing.Size)
        Me.uiFileName.TabIndex = CType(resources.GetObject("uiFileName.TabIndex"), Integer)
        Me.uiFileName.Text = resources.GetString("uiFileName.Text")
        Me.uiFileName.TextAlign = CType(resources.GetObject("uiFileName.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.uiFileName.Visible = CType(resources.GetObject("uiFileName.Visible"), Boolean)
        Me.uiFileName.WordWrap = CType(resources.GetObject("uiFileName.WordWrap"), Boolean)
        '
        'CustomLanguageUploader
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.uiFileName)
        Me.Controls.Add(Me.uiClose)
        Me.Controls.Add(Me.uiUploadButton)
        Me.Controls.Add(Me.uiActivateGroup)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximizeBox = False
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimizeBox = False
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "CustomLanguageUploader"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.uiActivateGroup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
