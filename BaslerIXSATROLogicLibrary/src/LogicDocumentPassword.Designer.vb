<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogicDocumentPassword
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
    Friend WithEvents uiCancel As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiOK As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiPassword As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiVerifyLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiPasswordLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiPasswordOptionalLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiVerifyMessage As Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(LogicDocumentPassword))
        Me.uiCancel = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiOK = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiPassword = New Basler.IXSATRO.CustomControls.BaslerTextBox
        Me.uiVerifyLabel = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiPasswordLabel = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiPasswordOptionalLabel = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiVerifyMessage = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'uiCancel
        '
        Me.uiCancel.AccessibleDescription = resources.GetString("uiCancel.AccessibleDescription")
        Me.uiCancel.AccessibleName = resources.GetString("uiCancel.AccessibleName")
        Me.uiCancel.Anchor = CType(resources.GetObject("uiCancel.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiCancel.BackgroundImage = CType(resources.GetObject("uiCancel.BackgroundImage"), System.Drawing.Image)
        Me.uiCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uiCancel.Dock = CType(resources.GetObject("uiCancel.Dock"), System.Windows.Forms.DockStyle)
        Me.uiCancel.Enabled = CType(resources.GetObject("uiCancel.Enabled"), Boolean)
        Me.uiCancel.FailureCaption = resources.GetString("uiCancel.FailureCaption")
        Me.uiCancel.FailureMessage = resources.GetString("uiCancel.FailureMessage")
        Me.uiCancel.FlatStyle = CType(resources.GetObject("uiCancel.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiCancel.Font = CType(resources.GetObject("uiCancel.Font"), System.Drawing.Font)
        Me.uiCancel.Image = CType(resources.GetObject("uiCancel.Image"), System.Drawing.Image)
        Me.uiCancel.ImageAlign = CType(resources.GetObject("uiCancel.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiCancel.ImageIndex = CType(resources.GetObject("uiCancel.ImageIndex"), Integer)
        Me.uiCancel.ImeMode = CType(resources.GetObject("uiCancel.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiCancel.IsCompatible = True
        Me.uiCancel.Location = CType(resources.GetObject("uiCancel.Location"), System.Drawing.Point)
        Me.uiCancel.Name = "uiCancel"
        Me.uiCancel.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiCancel.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiCancel.PromptCaption = resources.GetString("uiCancel.PromptCaption")
        Me.uiCancel.PromptMessage = resources.GetString("uiCancel.PromptMessage")
        Me.uiCancel.PromptOnClick = False
        Me.uiCancel.RightToLeft = CType(resources.GetObject("uiCancel.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiCancel.ShowFailureMessage = False
        Me.uiCancel.Size = CType(resources.GetObject("uiCancel.Size"), System.Drawing.Size)
        Me.uiCancel.TabIndex = CType(resources.GetObject("uiCancel.TabIndex"), Integer)
        Me.uiCancel.Text = resources.GetString("uiCancel.Text")
        Me.uiCancel.TextAlign = CType(resources.GetObject("uiCancel.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiCancel.Visible = CType(resources.GetObject("uiCancel.Visible"), Boolean)
        '
        'uiOK
        '
        Me.uiOK.AccessibleDescription = resources.GetString("uiOK.AccessibleDescription")
        Me.uiOK.AccessibleName = resources.GetString("uiOK.AccessibleName")
        Me.uiOK.Anchor = CType(resources.GetObject("uiOK.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiOK.BackgroundImage = CType(resources.GetObject("uiOK.BackgroundImage"), System.Drawing.Image)
        Me.uiOK.Dock = CType(resources.GetObject("uiOK.Dock"), System.Windows.Forms.DockStyle)
        Me.uiOK.Enabled = CType(resources.GetObject("uiOK.Enabled"), Boolean)
        Me.uiOK.FailureCaption = resources.GetString("uiOK.FailureCaption")
        Me.uiOK.FailureMessage = resources.GetString("uiOK.FailureMessage")
        Me.uiOK.FlatStyle = CType(resources.GetObject("uiOK.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiOK.Font = CType(resources.GetObject("uiOK.Font"), System.Drawing.Font)
        Me.uiOK.Image = CType(resources.GetObject("uiOK.Image"), System.Drawing.Image)
        Me.uiOK.ImageAlign = CType(resources.GetObject("uiOK.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiOK.ImageIndex = CType(resources.GetObject("uiOK.ImageIndex"), Integer)
        Me.uiOK.ImeMode = CType(resources.GetObject("uiOK.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiOK.IsCompatible = True
        Me.uiOK.Location = CType(resources.GetObject("uiOK.Location"), System.Drawing.Point)
        Me.uiOK.Name = "uiOK"
        Me.uiOK.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiOK.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiOK.PromptCaption = resources.GetString("uiOK.PromptCaption")
        Me.uiOK.PromptMessage = resources.GetString("uiOK.PromptMessage")
        Me.uiOK.PromptOnClick = False
        Me.uiOK.RightToLeft = CType(resources.GetObject("uiOK.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiOK.ShowFailureMessage = False
        Me.uiOK.Size = CType(resources.GetObject("uiOK.Size"), System.Drawing.Size)
        Me.uiOK.TabIndex = CType(resources.GetObject("uiOK.TabIndex"), Integer)
        Me.uiOK.Text = resources.GetString("uiOK.Text")
        Me.uiOK.TextAlign = CType(resources.GetObject("uiOK.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiOK.Visible = CType(resources.GetObject("uiOK.Visible"), Boolean)
        '
        'uiPassword
        '
        Me.uiPassword.AccessibleDescription = resources.GetString("uiPassword.AccessibleDescription")
        Me.uiPassword.AccessibleName = resources.GetString("uiPassword.AccessibleName")
        Me.uiPassword.Anchor = CType(resources.GetObject("uiPassword.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiPassword.AutoSize = CType(resources.GetObject("uiPassword.AutoSize"), Boolean)
        Me.uiPassword.BackgroundImage = CType(resources.GetObject("uiPassword.BackgroundImage"), System.Drawing.Image)
        Me.uiPassword.DeviceData = ""
        Me.uiPassword.Dock = CType(resources.GetObject("uiPassword.Dock"), System.Windows.Forms.DockStyle)
        Me.uiPassword.Enabled = CType(resources.GetObject("uiPassword.Enabled"), Boolean)
        Me.uiPassword.Font = CType(resources.GetObject("uiPassword.Font"), System.Drawing.Font)
        Me.uiPassword.ImeMode = CType(resources.GetObject("uiPassword.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiPassword.IsCompatible = True
        Me.uiPassword.IsValidObject = False
        Me.uiPassword.Location = CType(resources.GetObject("uiPassword.Location"), System.Drawing.Point)
        Me.uiPassword.MaxLength = CType(resources.GetObject("uiPassword.MaxLength"), Integer)
        Me.uiPassword.Multiline = CType(resources.GetObject("uiPassword.Multiline"), Boolean)
        Me.uiPassword.Name = "uiPassword"
        Me.uiPassword.PasswordChar = CType(resources.GetObject("uiPassword.PasswordChar"), Char)
        Me.uiPassword.RightToLeft = CType(resources.GetObject("uiPassword.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiPassword.ScrollBars = CType(resources.GetObject("uiPassword.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.uiPassword.Size = CType(resources.GetObject("uiPassword.Size"), System.Drawing.Size)
        Me.uiPassword.TabIndex = CType(resources.GetObject("uiPassword.TabIndex"), Integer)
        Me.uiPassword.Text = resources.GetString("uiPassword.Text")
        Me.uiPassword.TextAlign = CType(resources.GetObject("uiPassword.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.uiPassword.Visible = CType(resources.GetObject("uiPassword.Visible"), Boolean)
        Me.uiPassword.WordWrap = CType(resources.GetObject("uiPassword.WordWrap"), Boolean)
        '
        'uiVerifyLabel
        '
        Me.uiVerifyLabel.AccessibleDescription = resources.GetString("uiVerifyLabel.AccessibleDescription")
        Me.uiVerifyLabel.AccessibleName = resources.GetString("uiVerifyLabel.AccessibleName")
        Me.uiVerifyLabel.Anchor = CType(resources.GetObject("uiVerifyLabel.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiVerifyLabel.AutoSize = CType(resources.GetObject("uiVerifyLabel.AutoSize"), Boolean)
        Me.uiVerifyLabel.Dock = CType(resources.GetObject("uiVerifyLabel.Dock"), System.Windows.Forms.DockStyle)
        Me.uiVerifyLabel.Enabled = CType(resources.GetObject("uiVerifyLabel.Enabled"), Boolean)
        Me.uiVerifyLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiVerifyLabel.Font = CType(resources.GetObject("uiVerifyLabel.Font"), System.Drawing.Font)
        Me.uiVerifyLabel.Image = CType(resources.GetObject("uiVerifyLabel.Image"), System.Drawing.Image)
        Me.uiVerifyLabel.ImageAlign = CType(resources.GetObject("uiVerifyLabel.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiVerifyLabel.ImageIndex = CType(resources.GetObject("uiVerifyLabel.ImageIndex"), Integer)
        Me.uiVerifyLabel.ImeMode = CType(resources.GetObject("uiVerifyLabel.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiVerifyLabel.Location = CType(resources.GetObject("uiVerifyLabel.Location"), System.Drawing.Point)
        Me.uiVerifyLabel.Name = "uiVerifyLabel"
        Me.uiVerifyLabel.RightToLeft = CType(resources.GetObject("uiVerifyLabel.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiVerifyLabel.Size = CType(resources.GetObject("uiVerifyLabel.Size"), System.Drawing.Size)
        Me.uiVerifyLabel.TabIndex = CType(resources.GetObject("uiVerifyLabel.TabIndex"), Integer)
        Me.uiVerifyLabel.Text = resources.GetString("uiVerifyLabel.Text")
        Me.uiVerifyLabel.TextAlign = CType(resources.GetObject("uiVerifyLabel.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiVerifyLabel.Visible = CType(resources.GetObject("uiVerifyLabel.Visible"), Boolean)
        '
        'uiPasswordLabel
        '
        Me.uiPasswordLabel.AccessibleDescription = resources.GetString("uiPasswordLabel.AccessibleDescription")
        Me.uiPasswordLabel.AccessibleName = resources.GetString("uiPasswordLabel.AccessibleName")
        Me.uiPasswordLabel.Anchor = CType(resources.GetObject("uiPasswordLabel.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiPasswordLabel.AutoSize = CType(resources.GetObject("uiPasswordLabel.AutoSize"), Boolean)
        Me.uiPasswordLabel.Dock = CType(resources.GetObject("uiPasswordLabel.Dock"), System.Windows.Forms.DockStyle)
        Me.uiPasswordLabel.Enabled = CType(resources.GetObject("uiPasswordLabel.Enabled"), Boolean)
        Me.uiPasswordLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiPasswordLabel.Font = CType(resources.GetObject("uiPasswordLabel.Font"), System.Drawing.Font)
        Me.uiPasswordLabel.Image = CType(resources.GetObject("uiPasswordLabel.Image"), System.Drawing.Image)
        Me.uiPasswordLabel.ImageAlign = CType(resources.GetObject("uiPasswordLabel.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiPasswordLabel.ImageIndex = CType(resources.GetObject("uiPasswordLabel.ImageIndex"), Integer)
        Me.uiPasswordLabel.ImeMode = CType(resources.GetObject("uiPasswordLabel.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiPasswordLabel.Location = CType(resources.GetObject("uiPasswordLabel.Location"), System.Drawing.Point)
        Me.uiPasswordLabel.Name = "uiPasswordLabel"
        Me.uiPasswordLabel.RightToLeft = CType(resources.GetObject("uiPasswordLabel.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiPasswordLabel.Size = CType(resources.GetObject("uiPasswordLabel.Size"), System.Drawing.Size)
        Me.uiPasswordLabel.TabIndex = CType(resources.GetObject("uiPasswordLabel.TabIndex"), Integer)
        Me.uiPasswordLabel.Text = resources.GetString("uiPasswordLabel.Text")
        Me.uiPasswordLabel.TextAlign = CType(resources.GetObject("uiPasswordLabel.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiPasswordLabel.Visible = CType(resources.GetObject("uiPasswordLabel.Visible"), Boolean)
        '
        'uiPasswordOptionalLabel
        '
        Me.uiPasswordOptionalLabel.AccessibleDescription = resources.GetString("uiPasswordOptionalLabel.AccessibleDescription")
        Me.uiPasswordOptionalLabel.AccessibleName = resources.GetString("uiPasswordOptionalLabel.AccessibleName")
        Me.uiPasswordOptionalLabel.Anchor = CType(resources.GetObject("uiPasswordOptionalLabel.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiPasswordOptionalLabel.AutoSize = CType(resources.GetObject("uiPasswordOptionalLabel.AutoSize"), Boolean)
        Me.uiPasswordOptionalLabel.Dock = CType(resources.GetObject("uiPasswordOptionalLabel.Dock"), System.Windows.Forms.DockStyle)
        Me.uiPasswordOptionalLabel.Enabled = CType(resources.GetObject("uiPasswordOptionalLabel.Enabled"), Boolean)
        Me.uiPasswordOptionalLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiPasswordOptionalLabel.Font = CType(resources.GetObject("uiPasswordOptionalLabel.Font"), System.Drawing.Font)
        Me.uiPasswordOptionalLabel.Image = CType(resources.GetObject("uiPasswordOptionalLabel.Image"), System.Drawing.Image)
        Me.uiPasswordOptionalLabel.ImageAlign = CType(resources.GetObject("uiPasswordOptionalLabel.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiPasswordOptionalLabel.ImageIndex = CType(resources.GetObject("uiPasswordOptionalLabel.ImageIndex"), Integer)
        Me.uiPasswordOptionalLabel.ImeMode = CType(resources.GetObject("uiPasswordOptionalLabel.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiPasswordOptionalLabel.Location = CType(resources.GetObject("uiPasswordOptionalLabel.Location"), System.Drawing.Point)
        Me.uiPasswordOptionalLabel.Name = "uiPasswordOptionalLabel"
        Me.uiPasswordOptionalLabel.RightToLeft = CType(resources.GetObject("uiPasswordOptionalLabel.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiPasswordOptionalLabel.Size = CType(resources.GetObject("uiPasswordOptionalLabel.Size"), System.Drawing.Size)
        Me.uiPasswordOptionalLabel.TabIndex = CType(resources.GetObject("uiPasswordOptionalLabel.TabIndex"), Integer)
        Me.uiPasswordOptionalLabel.Text = resources.GetString("uiPasswordOptionalLabel.Text")
        Me.uiPasswordOptionalLabel.TextAlign = CType(resources.GetObject("uiPasswordOptionalLabel.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiPasswordOptionalLabel.Visible = CType(resources.GetObject("uiPasswordOptionalLabel.Visible"), Boolean)
        '
        'uiVerifyMessage
        '
        Me.uiVerifyMessage.AccessibleDescription = resources.GetString("uiVerifyMessage.AccessibleDescription")
        Me.uiVerifyMessage.AccessibleName = resources.GetString("uiVerifyMessage.AccessibleName")
        Me.uiVerifyMessage.Anchor = CType(resources.GetObject("uiVerifyMessage.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiVerifyMessage.AutoSize = CType(resources.GetObject("uiVerifyMessage.AutoSize"), Boolean)
        Me.uiVerifyMessage.Dock = CType(resources.GetObject("uiVerifyMessage.Dock"), System.Windows.Forms.DockStyle)
        Me.uiVerifyMessage.Enabled = CType(resources.GetObject("uiVerifyMessage.Enabled"), Boolean)
        Me.uiVerifyMessage.Font = CType(resources.GetObject("uiVerifyMessage.Font"), System.Drawing.Font)
        Me.uiVerifyMessage.Image = CType(resources.GetObject("uiVerifyMessage.Image"), System.Drawing.Image)
        Me.uiVerifyMessage.ImageAlign = CType(resources.GetObject("uiVerifyMessage.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiVerifyMessage.ImageIndex = CType(resources.GetObject("uiVerifyMessage.ImageIndex"), Integer)
        Me.uiVerifyMessage.ImeMode = CType(resources.GetObject("uiVerifyMessage.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiVerifyMessage.Location = CType(resources.GetObject("uiVerifyMessage.Location"), System.Drawing.Point)
        Me.uiVerifyMessage.Name = "uiVerifyMessage"
        Me.uiVerifyMessage.RightToLeft = CType(resources.GetObject("uiVerifyMessage.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiVerifyMessage.Size = CType(resources.GetObject("uiVerifyMessage.Size"), System.Drawing.Size)
        Me.uiVerifyMessage.TabIndex = CType(resources.GetObject("uiVerifyMessage.TabIndex"), Integer)
        Me.uiVerifyMessage.Text = resources.GetString("uiVerifyMessage.Text")
        Me.uiVerifyMessage.TextAlign = CType(resources.GetObject("uiVerifyMessage.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiVerifyMessage.Visible = CType(resources.GetObject("uiVerifyMessage.Visible"), Boolean)
        '
        'LogicDocumentPassword
        '
        Me.AcceptButton = Me.uiOK
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.CancelButton = Me.uiCancel
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.uiVerifyMessage)
        Me.Controls.Add(Me.uiPasswordOptionalLabel)
        Me.Controls.Add(Me.uiPassword)
        Me.Controls.Add(Me.uiVerifyLabel)
        Me.Controls.Add(Me.uiPasswordLabel)
        Me.Controls.Add(Me.uiCancel)
        Me.Controls.Add(Me.uiOK)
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
        Me.Name = "LogicDocumentPassword"
        Me.Opacity = 0
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ShowInTaskbar = False
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.ResumeLayout(False)

    End Sub

End Class
