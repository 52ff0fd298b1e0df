Partial Class SecurityView
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents BaslerLabel2 As CustomControls.BaslerLabel
    Friend WithEvents uiUserInfo As CustomControls.BaslerGroupBox
    Friend WithEvents BaslerLabel3 As CustomControls.BaslerLabel
    Friend WithEvents uiClose As CustomControls.BaslerButton
    Friend WithEvents uiUserDescription As CustomControls.BaslerTextBox
    Friend WithEvents uiSavePassword As CustomControls.BaslerButton
    Friend WithEvents uiPasswordLevels As System.Windows.Forms.ListView
    Friend WithEvents uiAccessLevel As CustomControls.BaslerTextBox
    Friend WithEvents uiPassword As CustomControls.BaslerTextBox
    Friend WithEvents uiTitle As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SecurityView))
        Me.uiAccessLevel = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.BaslerLabel2 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiUserInfo = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiUserDescription = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.uiPassword = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.BaslerLabel3 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiSavePassword = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiClose = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiPasswordLevels = New System.Windows.Forms.ListView()
        Me.uiTitle = New System.Windows.Forms.Label()
        Me.uiUserInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiAccessLevel
        '
        Me.uiAccessLevel.AccessibleDescription = resources.GetString("uiAccessLevel.AccessibleDescription")
        Me.uiAccessLevel.AccessibleName = resources.GetString("uiAccessLevel.AccessibleName")
        Me.uiAccessLevel.Anchor = CType(resources.GetObject("uiAccessLevel.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiAccessLevel.AutoSize = CType(resources.GetObject("uiAccessLevel.AutoSize"), Boolean)
        Me.uiAccessLevel.BackgroundImage = CType(resources.GetObject("uiAccessLevel.BackgroundImage"), System.Drawing.Image)
        Me.uiAccessLevel.DeviceData = ""
        Me.uiAccessLevel.Dock = CType(resources.GetObject("uiAccessLevel.Dock"), System.Windows.Forms.DockStyle)
        Me.uiAccessLevel.Enabled = CType(resources.GetObject("uiAccessLevel.Enabled"), Boolean)
        Me.uiAccessLevel.Font = CType(resources.GetObject("uiAccessLevel.Font"), System.Drawing.Font)
        Me.uiAccessLevel.ImeMode = CType(resources.GetObject("uiAccessLevel.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiAccessLevel.IsValidObject = False
        Me.uiAccessLevel.Location = CType(resources.GetObject("uiAccessLevel.Location"), System.Drawing.Point)
        Me.uiAccessLevel.MaxLength = CType(resources.GetObject("uiAccessLevel.MaxLength"), Integer)
        Me.uiAccessLevel.Multiline = CType(resources.GetObject("uiAccessLevel.Multiline"), Boolean)
        Me.uiAccessLevel.Name = "uiAccessLevel"
        Me.uiAccessLevel.PasswordChar = CType(resources.GetObject("uiAccessLevel.PasswordChar"), Char)
        Me.uiAccessLevel.ReadOnly = True
        Me.uiAccessLevel.RightToLeft = CType(resources.GetObject("uiAccessLevel.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiAccessLevel.ScrollBars = CType(resources.GetObject("uiAccessLevel.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.uiAccessLevel.Size = CType(resources.GetObject("uiAccessLevel.Size"), System.Drawing.Size)
        Me.uiAccessLevel.TabIndex = CType(resources.GetObject("uiAccessLevel.TabIndex"), Integer)
        Me.uiAccessLevel.TabStop = False
        Me.uiAccessLevel.Text = resources.GetString("uiAccessLevel.Text")
        Me.uiAccessLevel.TextAlign = CType(resources.GetObject("uiAccessLevel.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.uiAccessLevel.Visible = CType(resources.GetObject("uiAccessLevel.Visible"), Boolean)
        Me.uiAccessLevel.WordWrap = CType(resources.GetObject("uiAccessLevel.WordWrap"), Boolean)
        '
        'BaslerLabel2
        '
        Me.BaslerLabel2.AccessibleDescription = resources.GetString("BaslerLabel2.AccessibleDescription")
        Me.BaslerLabel2.AccessibleName = resources.GetString("BaslerLabel2.AccessibleName")
        Me.BaslerLabel2.Anchor = CType(resources.GetObject("BaslerLabel2.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerLabel2.AutoSize = CType(resources.GetObject("BaslerLabel2.AutoSize"), Boolean)
        Me.BaslerLabel2.Dock = CType(resources.GetObject("BaslerLabel2.Dock"), System.Windows.Forms.DockStyle)
        Me.BaslerLabel2.Enabled = CType(resources.GetObject("BaslerLabel2.Enabled"), Boolean)
        Me.BaslerLabel2.FlatStyle = System.Windows.Forms.FlatStyle.System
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
        'uiUserInfo
        '
        Me.uiUserInfo.AccessibleDescription = resources.GetString("uiUserInfo.AccessibleDescription")
        Me.uiUserInfo.AccessibleName = resources.GetString("uiUserInfo.AccessibleName")
        Me.uiUserInfo.Anchor = CType(resources.GetObject("uiUserInfo.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiUserInfo.BackgroundImage = CType(resources.GetObject("uiUserInfo.BackgroundImage"), System.Drawing.Image)
        Me.uiUserInfo.Controls.Add(Me.uiUserDescription)
        Me.uiUserInfo.Controls.Add(Me.uiPassword)
        Me.uiUserInfo.Controls.Add(Me.BaslerLabel3)
        Me.uiUserInfo.Controls.Add(Me.uiAccessLevel)
        Me.uiUserInfo.Controls.Add(Me.BaslerLabel2)
        Me.uiUserInfo.Dock = CType(resources.GetObject("uiUserInfo.Dock"), System.Windows.Forms.DockStyle)
        Me.uiUserInfo.Enabled = CType(resources.GetObject("uiUserInfo.Enabled"), Boolean)
        Me.uiUserInfo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiUserInfo.Font = CType(resources.GetObject("uiUserInfo.Font"), System.Drawing.Font)
        Me.uiUserInfo.ImeMode = CType(resources.GetObject("uiUserInfo.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiUserInfo.Location = CType(resources.GetObject("uiUserInfo.Location"), System.Drawing.Point)
        Me.uiUserInfo.Name = "uiUserInfo"
        Me.uiUserInfo.RightToLeft = CType(resources.GetObject("uiUserInfo.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiUserInfo.Size = CType(resources.GetObject("uiUserInfo.Size"), System.Drawing.Size)
        Me.uiUserInfo.TabIndex = CType(resources.GetObject("uiUserInfo.TabIndex"), Integer)
        Me.uiUserInfo.TabStop = False
        Me.uiUserInfo.Text = resources.GetString("uiUserInfo.Text")
        Me.uiUserInfo.Visible = CType(resources.GetObject("uiUserInfo.Visible"), Boolean)
        '
        'uiUserDescription
        '
        Me.uiUserDescription.AccessibleDescription = resources.GetString("uiUserDescription.AccessibleDescription")
        Me.uiUserDescription.AccessibleName = resources.GetString("uiUserDescription.AccessibleName")
        Me.uiUserDescription.Anchor = CType(resources.GetObject("uiUserDescription.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiUserDescription.AutoSize = CType(resources.GetObject("uiUserDescription.AutoSize"), Boolean)
        Me.uiUserDescription.BackgroundImage = CType(resources.GetObject("uiUserDescription.BackgroundImage"), System.Drawing.Image)
        Me.uiUserDescription.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.uiUserDescription.DeviceData = ""
        Me.uiUserDescription.Dock = CType(resources.GetObject("uiUserDescription.Dock"), System.Windows.Forms.DockStyle)
        Me.uiUserDescription.Enabled = CType(resources.GetObject("uiUserDescription.Enabled"), Boolean)
        Me.uiUserDescription.Font = CType(resources.GetObject("uiUserDescription.Font"), System.Drawing.Font)
        Me.uiUserDescription.ImeMode = CType(resources.GetObject("uiUserDescription.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiUserDescription.IsValidObject = False
        Me.uiUserDescription.Location = CType(resources.GetObject("uiUserDescription.Location"), System.Drawing.Point)
        Me.uiUserDescription.MaxLength = CType(resources.GetObject("uiUserDescription.MaxLength"), Integer)
        Me.uiUserDescription.Multiline = CType(resources.GetObject("uiUserDescription.Multiline"), Boolean)
        Me.uiUserDescription.Name = "uiUserDescription"
        Me.uiUserDescription.PasswordChar = CType(resources.GetObject("uiUserDescription.PasswordChar"), Char)
        Me.uiUserDescription.ReadOnly = True
        Me.uiUserDescription.RightToLeft = CType(resources.GetObject("uiUserDescription.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiUserDescription.ScrollBars = CType(resources.GetObject("uiUserDescription.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.uiUserDescription.Size = CType(resources.GetObject("uiUserDescription.Size"), System.Drawing.Size)
        Me.uiUserDescription.TabIndex = CType(resources.GetObject("uiUserDescription.TabIndex"), Integer)
        Me.uiUserDescription.Text = resources.GetString("uiUserDescription.Text")
        Me.uiUserDescription.TextAlign = CType(resources.GetObject("uiUserDescription.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.uiUserDescription.Visible = CType(resources.GetObject("uiUserDescription.Visible"), Boolean)
        Me.uiUserDescription.WordWrap = CType(resources.GetObject("uiUserDescription.WordWrap"), Boolean)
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
        'BaslerLabel3
        '
        Me.BaslerLabel3.AccessibleDescription = resources.GetString("BaslerLabel3.AccessibleDescription")
        Me.BaslerLabel3.AccessibleName = resources.GetString("BaslerLabel3.AccessibleName")
        Me.BaslerLabel3.Anchor = CType(resources.GetObject("BaslerLabel3.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerLabel3.AutoSize = CType(resources.GetObject("BaslerLabel3.AutoSize"), Boolean)
        Me.BaslerLabel3.Dock = CType(resources.GetObject("BaslerLabel3.Dock"), System.Windows.Forms.DockStyle)
        Me.BaslerLabel3.Enabled = CType(resources.GetObject("BaslerLabel3.Enabled"), Boolean)
        Me.BaslerLabel3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel3.Font = CType(resources.GetObject("BaslerLabel3.Font"), System.Drawing.Font)
        Me.BaslerLabel3.Image = CType(resources.GetObject("BaslerLabel3.Image"), System.Drawing.Image)
        Me.BaslerLabel3.ImageAlign = CType(resources.GetObject("BaslerLabel3.ImageAlign"), System.Drawing.ContentAlignment)
        Me.BaslerLabel3.ImageIndex = CType(resources.GetObject("BaslerLabel3.ImageIndex"), Integer)
        Me.BaslerLabel3.ImeMode = CType(resources.GetObject("BaslerLabel3.ImeMode"), System.Windows.Forms.ImeMode)
        Me.BaslerLabel3.Location = CType(resources.GetObject("BaslerLabel3.Location"), System.Drawing.Point)
        Me.BaslerLabel3.Name = "BaslerLabel3"
        Me.BaslerLabel3.RightToLeft = CType(resources.GetObject("BaslerLabel3.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.BaslerLabel3.Size = CType(resources.GetObject("BaslerLabel3.Size"), System.Drawing.Size)
        Me.BaslerLabel3.TabIndex = CType(resources.GetObject("BaslerLabel3.TabIndex"), Integer)
        Me.BaslerLabel3.Text = resources.GetString("BaslerLabel3.Text")
        Me.BaslerLabel3.TextAlign = CType(resources.GetObject("BaslerLabel3.TextAlign"), System.Drawing.ContentAlignment)
        Me.BaslerLabel3.Visible = CType(resources.GetObject("BaslerLabel3.Visible"), Boolean)
        '
        'uiSavePassword
        '
        Me.uiSavePassword.AccessibleDescription = resources.GetString("uiSavePassword.AccessibleDescription")
        Me.uiSavePassword.AccessibleName = resources.GetString("uiSavePassword.AccessibleName")
        Me.uiSavePassword.Anchor = CType(resources.GetObject("uiSavePassword.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSavePassword.BackgroundImage = CType(resources.GetObject("uiSavePassword.BackgroundImage"), System.Drawing.Image)
        Me.uiSavePassword.Dock = CType(resources.GetObject("uiSavePassword.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSavePassword.Enabled = CType(resources.GetObject("uiSavePassword.Enabled"), Boolean)
        Me.uiSavePassword.FailureCaption = resources.GetString("uiSavePassword.FailureCaption")
        Me.uiSavePassword.FailureMessage = resources.GetString("uiSavePassword.FailureMessage")
        Me.uiSavePassword.FlatStyle = CType(resources.GetObject("uiSavePassword.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiSavePassword.Font = CType(resources.GetObject("uiSavePassword.Font"), System.Drawing.Font)
        Me.uiSavePassword.Image = CType(resources.GetObject("uiSavePassword.Image"), System.Drawing.Image)
        Me.uiSavePassword.ImageAlign = CType(resources.GetObject("uiSavePassword.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiSavePassword.ImageIndex = CType(resources.GetObject("uiSavePassword.ImageIndex"), Integer)
        Me.uiSavePassword.ImeMode = CType(resources.GetObject("uiSavePassword.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSavePassword.Location = CType(resources.GetObject("uiSavePassword.Location"), System.Drawing.Point)
        Me.uiSavePassword.Name = "uiSavePassword"
        Me.uiSavePassword.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSavePassword.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSavePassword.PromptCaption = resources.GetString("uiSavePassword.PromptCaption")
        Me.uiSavePassword.PromptMessage = resources.GetString("uiSavePassword.PromptMessage")
        Me.uiSavePassword.PromptOnClick = False
        Me.uiSavePassword.RightToLeft = CType(resources.GetObject("uiSavePassword.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSavePassword.ShowFailureMessage = False
        Me.uiSavePassword.Size = CType(resources.GetObject("uiSavePassword.Size"), System.Drawing.Size)
        Me.uiSavePassword.TabIndex = CType(resources.GetObject("uiSavePassword.TabIndex"), Integer)
        Me.uiSavePassword.Text = resources.GetString("uiSavePassword.Text")
        Me.uiSavePassword.TextAlign = CType(resources.GetObject("uiSavePassword.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiSavePassword.Visible = CType(resources.GetObject("uiSavePassword.Visible"), Boolean)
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
        'uiPasswordLevels
        '
        Me.uiPasswordLevels.AccessibleDescription = resources.GetString("uiPasswordLevels.AccessibleDescription")
        Me.uiPasswordLevels.AccessibleName = resources.GetString("uiPasswordLevels.AccessibleName")
        Me.uiPasswordLevels.Alignment = CType(resources.GetObject("uiPasswordLevels.Alignment"), System.Windows.Forms.ListViewAlignment)
        Me.uiPasswordLevels.Anchor = CType(resources.GetObject("uiPasswordLevels.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiPasswordLevels.AutoArrange = False
        Me.uiPasswordLevels.BackgroundImage = CType(resources.GetObject("uiPasswordLevels.BackgroundImage"), System.Drawing.Image)
        Me.uiPasswordLevels.Dock = CType(resources.GetObject("uiPasswordLevels.Dock"), System.Windows.Forms.DockStyle)
        Me.uiPasswordLevels.Enabled = CType(resources.GetObject("uiPasswordLevels.Enabled"), Boolean)
        Me.uiPasswordLevels.Font = CType(resources.GetObject("uiPasswordLevels.Font"), System.Drawing.Font)
        Me.uiPasswordLevels.FullRowSelect = True
        Me.uiPasswordLevels.HideSelection = False
        Me.uiPasswordLevels.ImeMode = CType(resources.GetObject("uiPasswordLevels.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiPasswordLevels.LabelWrap = CType(resources.GetObject("uiPasswordLevels.LabelWrap"), Boolean)
        Me.uiPasswordLevels.Location = CType(resources.GetObject("uiPasswordLevels.Location"), System.Drawing.Point)
        Me.uiPasswordLevels.MultiSelect = False
        Me.uiPasswordLevels.Name = "uiPasswordLevels"
        Me.uiPasswordLevels.RightToLeft = CType(resources.GetObject("uiPasswordLevels.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiPasswordLevels.Size = CType(resources.GetObject("uiPasswordLevels.Size"), System.Drawing.Size)
        Me.uiPasswordLevels.TabIndex = CType(resources.GetObject("uiPasswordLevels.TabIndex"), Integer)
        Me.uiPasswordLevels.Text = resources.GetString("uiPasswordLevels.Text")
        Me.uiPasswordLevels.Visible = CType(resources.GetObject("uiPasswordLevels.Visible"), Boolean)
        '
        'uiTitle
        '
        Me.uiTitle.AccessibleDescription = resources.GetString("uiTitle.AccessibleDescription")
        Me.uiTitle.AccessibleName = resources.GetString("uiTitle.AccessibleName")
        Me.uiTitle.Anchor = CType(resources.GetObject("uiTitle.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiTitle.AutoSize = CType(resources.GetObject("uiTitle.AutoSize"), Boolean)
        Me.uiTitle.Dock = CType(resources.GetObject("uiTitle.Dock"), System.Windows.Forms.DockStyle)
        Me.uiTitle.Enabled = CType(resources.GetObject("uiTitle.Enabled"), Boolean)
        Me.uiTitle.Font = CType(resources.GetObject("uiTitle.Font"), System.Drawing.Font)
        Me.uiTitle.Image = CType(resources.GetObject("uiTitle.Image"), System.Drawing.Image)
        Me.uiTitle.ImageAlign = CType(resources.GetObject("uiTitle.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiTitle.ImageIndex = CType(resources.GetObject("uiTitle.ImageIndex"), Integer)
        Me.uiTitle.ImeMode = CType(resources.GetObject("uiTitle.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiTitle.Location = CType(resources.GetObject("uiTitle.Location"), System.Drawing.Point)
        Me.uiTitle.Name = "uiTitle"
        Me.uiTitle.RightToLeft = CType(resources.GetObject("uiTitle.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiTitle.Size = CType(resources.GetObject("uiTitle.Size"), System.Drawing.Size)
        Me.uiTitle.TabIndex = CType(resources.GetObject("uiTitle.TabIndex"), Integer)
        Me.uiTitle.Text = resources.GetString("uiTitle.Text")
        Me.uiTitle.TextAlign = CType(resources.GetObject("uiTitle.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiTitle.Visible = CType(resources.GetObject("uiTitle.Visible"), Boolean)
        '
        'SecurityView
        '
        Me.AcceptButton = Me.uiSavePassword
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.CancelButton = Me.uiClose
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.uiTitle)
        Me.Controls.Add(Me.uiPasswordLevels)
        Me.Controls.Add(Me.uiClose)
        Me.Controls.Add(Me.uiSavePassword)
        Me.Controls.Add(Me.uiUserInfo)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimizeBox = False
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "SecurityView"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ShowInTaskbar = False
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.TabText = resources.GetString("$this.TabText")
        Me.Text = resources.GetString("$this.Text")
        Me.ToolTipText = resources.GetString("$this.ToolTipText")
        Me.uiUserInfo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
