Partial Class PacketArchitectView
    Inherits System.Windows.Forms.Form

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents uiKey As System.Windows.Forms.ComboBox
    Friend WithEvents uiClose As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSend As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents BaslerLabel4 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiCommand As Basler.IXSATRO.CustomControls.BaslerComboBox
    Friend WithEvents BaslerLabel3 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiType As Basler.IXSATRO.CustomControls.BaslerComboBox
    Friend WithEvents uiValue As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents BaslerLabel2 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel1 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel5 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiPacketTextBox As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiOutput As System.Windows.Forms.RichTextBox
    Friend WithEvents uiAddKvpButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiNewButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents uiShowKvpButton As Basler.IXSATRO.CustomControls.BaslerButton
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(PacketArchitectView))
        Me.uiKey = New System.Windows.Forms.ComboBox
        Me.uiClose = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiSend = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.BaslerLabel4 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiCommand = New Basler.IXSATRO.CustomControls.BaslerComboBox
        Me.BaslerLabel3 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiType = New Basler.IXSATRO.CustomControls.BaslerComboBox
        Me.uiValue = New Basler.IXSATRO.CustomControls.BaslerTextBox
        Me.BaslerLabel2 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.BaslerLabel1 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiPacketTextBox = New Basler.IXSATRO.CustomControls.BaslerTextBox
        Me.BaslerLabel5 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiAddKvpButton = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiOutput = New System.Windows.Forms.RichTextBox
        Me.uiNewButton = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.uiShowKvpButton = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.SuspendLayout()
        '
        'uiKey
        '
        Me.uiKey.AccessibleDescription = resources.GetString("uiKey.AccessibleDescription")
        Me.uiKey.AccessibleName = resources.GetString("uiKey.AccessibleName")
        Me.uiKey.Anchor = CType(resources.GetObject("uiKey.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiKey.BackgroundImage = CType(resources.GetObject("uiKey.BackgroundImage"), System.Drawing.Image)
        Me.uiKey.Dock = CType(resources.GetObject("uiKey.Dock"), System.Windows.Forms.DockStyle)
        Me.uiKey.Enabled = CType(resources.GetObject("uiKey.Enabled"), Boolean)
        Me.uiKey.Font = CType(resources.GetObject("uiKey.Font"), System.Drawing.Font)
        Me.uiKey.ImeMode = CType(resources.GetObject("uiKey.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiKey.IntegralHeight = CType(resources.GetObject("uiKey.IntegralHeight"), Boolean)
        Me.uiKey.ItemHeight = CType(resources.GetObject("uiKey.ItemHeight"), Integer)
        Me.uiKey.Location = CType(resources.GetObject("uiKey.Location"), System.Drawing.Point)
        Me.uiKey.MaxDropDownItems = CType(resources.GetObject("uiKey.MaxDropDownItems"), Integer)
        Me.uiKey.MaxLength = CType(resources.GetObject("uiKey.MaxLength"), Integer)
        Me.uiKey.Name = "uiKey"
        Me.uiKey.RightToLeft = CType(resources.GetObject("uiKey.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiKey.Size = CType(resources.GetObject("uiKey.Size"), System.Drawing.Size)
        Me.uiKey.TabIndex = CType(resources.GetObject("uiKey.TabIndex"), Integer)
        Me.uiKey.Text = resources.GetString("uiKey.Text")
        Me.ToolTip.SetToolTip(Me.uiKey, resources.GetString("uiKey.ToolTip"))
        Me.uiKey.Visible = CType(resources.GetObject("uiKey.Visible"), Boolean)
        '
        'uiClose
        '
        Me.uiClose.AccessibleDescription = resources.GetString("uiClose.AccessibleDescription")
        Me.uiClose.AccessibleName = resources.GetString("uiClose.AccessibleName")
        Me.uiClose.Anchor = CType(resources.GetObject("uiClose.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiClose.BackgroundImage = CType(resources.GetObject("uiClose.BackgroundImage"), System.Drawing.Image)
        Me.uiClose.Dock = CType(resources.GetObject("uiClose.Dock"), System.Windows.Forms.DockStyle)
        Me.uiClose.Enabled = CType(resources.GetObject("uiClose.Enabled"), Boolean)
        Me.uiClose.FailureCaption = ""
        Me.uiClose.FailureMessage = ""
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
        Me.uiClose.PromptCaption = ""
        Me.uiClose.PromptMessage = ""
        Me.uiClose.PromptOnClick = False
        Me.uiClose.RightToLeft = CType(resources.GetObject("uiClose.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiClose.ShowFailureMessage = False
        Me.uiClose.Size = CType(resources.GetObject("uiClose.Size"), System.Drawing.Size)
        Me.uiClose.TabIndex = CType(resources.GetObject("uiClose.TabIndex"), Integer)
        Me.uiClose.Text = resources.GetString("uiClose.Text")
        Me.uiClose.TextAlign = CType(resources.GetObject("uiClose.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip.SetToolTip(Me.uiClose, resources.GetString("uiClose.ToolTip"))
        Me.uiClose.Visible = CType(resources.GetObject("uiClose.Visible"), Boolean)
        '
        'uiSend
        '
        Me.uiSend.AccessibleDescription = resources.GetString("uiSend.AccessibleDescription")
        Me.uiSend.AccessibleName = resources.GetString("uiSend.AccessibleName")
        Me.uiSend.Anchor = CType(resources.GetObject("uiSend.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiSend.BackgroundImage = CType(resources.GetObject("uiSend.BackgroundImage"), System.Drawing.Image)
        Me.uiSend.Dock = CType(resources.GetObject("uiSend.Dock"), System.Windows.Forms.DockStyle)
        Me.uiSend.Enabled = CType(resources.GetObject("uiSend.Enabled"), Boolean)
        Me.uiSend.FailureCaption = ""
        Me.uiSend.FailureMessage = ""
        Me.uiSend.FlatStyle = CType(resources.GetObject("uiSend.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiSend.Font = CType(resources.GetObject("uiSend.Font"), System.Drawing.Font)
        Me.uiSend.Image = CType(resources.GetObject("uiSend.Image"), System.Drawing.Image)
        Me.uiSend.ImageAlign = CType(resources.GetObject("uiSend.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiSend.ImageIndex = CType(resources.GetObject("uiSend.ImageIndex"), Integer)
        Me.uiSend.ImeMode = CType(resources.GetObject("uiSend.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiSend.Location = CType(resources.GetObject("uiSend.Location"), System.Drawing.Point)
        Me.uiSend.Name = "uiSend"
        Me.uiSend.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSend.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSend.PromptCaption = ""
        Me.uiSend.PromptMessage = ""
        Me.uiSend.PromptOnClick = False
        Me.uiSend.RightToLeft = CType(resources.GetObject("uiSend.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiSend.ShowFailureMessage = False
        Me.uiSend.Size = CType(resources.GetObject("uiSend.Size"), System.Drawing.Size)
        Me.uiSend.TabIndex = CType(resources.GetObject("uiSend.TabIndex"), Integer)
        Me.uiSend.Text = resources.GetString("uiSend.Text")
        Me.uiSend.TextAlign = CType(resources.GetObject("uiSend.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip.SetToolTip(Me.uiSend, resources.GetString("uiSend.ToolTip"))
        Me.uiSend.Visible = CType(resources.GetObject("uiSend.Visible"), Boolean)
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
        Me.ToolTip.SetToolTip(Me.BaslerLabel4, resources.GetString("BaslerLabel4.ToolTip"))
        Me.BaslerLabel4.Visible = CType(resources.GetObject("BaslerLabel4.Visible"), Boolean)
        '
        'uiCommand
        '
        Me.uiCommand.AccessibleDescription = resources.GetString("uiCommand.AccessibleDescription")
        Me.uiCommand.AccessibleName = resources.GetString("uiCommand.AccessibleName")
        Me.uiCommand.Anchor = CType(resources.GetObject("uiCommand.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiCommand.BackgroundImage = CType(resources.GetObject("uiCommand.BackgroundImage"), System.Drawing.Image)
        Me.uiCommand.Dock = CType(resources.GetObject("uiCommand.Dock"), System.Windows.Forms.DockStyle)
        Me.uiCommand.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uiCommand.Enabled = CType(resources.GetObject("uiCommand.Enabled"), Boolean)
        Me.uiCommand.Font = CType(resources.GetObject("uiCommand.Font"), System.Drawing.Font)
        Me.uiCommand.ImeMode = CType(resources.GetObject("uiCommand.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiCommand.IntegralHeight = CType(resources.GetObject("uiCommand.IntegralHeight"), Boolean)
        Me.uiCommand.ItemHeight = CType(resources.GetObject("uiCommand.ItemHeight"), Integer)
        Me.uiCommand.Location = CType(resources.GetObject("uiCommand.Location"), System.Drawing.Point)
        Me.uiCommand.MaxDropDownItems = CType(resources.GetObject("uiCommand.MaxDropDownItems"), Integer)
        Me.uiCommand.MaxLength = CType(resources.GetObject("uiCommand.MaxLength"), Integer)
        Me.uiCommand.Name = "uiCommand"
        Me.uiCommand.OldState = 0
        Me.uiCommand.RightToLeft = CType(resources.GetObject("uiCommand.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiCommand.Size = CType(resources.GetObject("uiCommand.Size"), System.Drawing.Size)
        Me.uiCommand.TabIndex = CType(resources.GetObject("uiCommand.TabIndex"), Integer)
        Me.uiCommand.Text = resources.GetString("uiCommand.Text")
        Me.ToolTip.SetToolTip(Me.uiCommand, resources.GetString("uiCommand.ToolTip"))
        Me.uiCommand.Visible = CType(resources.GetObject("uiCommand.Visible"), Boolean)
        '
        'BaslerLabel3
        '
        Me.BaslerLabel3.AccessibleDescription = resources.GetString("BaslerLabel3.AccessibleDescription")
        Me.BaslerLabel3.AccessibleName = resources.GetString("BaslerLabel3.AccessibleName")
        Me.BaslerLabel3.Anchor = CType(resources.GetObject("BaslerLabel3.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.BaslerLabel3.AutoSize = CType(resources.GetObject("BaslerLabel3.AutoSize"), Boolean)
        Me.BaslerLabel3.Dock = CType(resources.GetObject("BaslerLabel3.Dock"), System.Windows.Forms.DockStyle)
        Me.BaslerLabel3.Enabled = CType(resources.GetObject("BaslerLabel3.Enabled"), Boolean)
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
        Me.ToolTip.SetToolTip(Me.BaslerLabel3, resources.GetString("BaslerLabel3.ToolTip"))
        Me.BaslerLabel3.Visible = CType(resources.GetObject("BaslerLabel3.Visible"), Boolean)
        '
        'uiType
        '
        Me.uiType.AccessibleDescription = resources.GetString("uiType.AccessibleDescription")
        Me.uiType.AccessibleName = resources.GetString("uiType.AccessibleName")
        Me.uiType.Anchor = CType(resources.GetObject("uiType.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiType.BackgroundImage = CType(resources.GetObject("uiType.BackgroundImage"), System.Drawing.Image)
        Me.uiType.Dock = CType(resources.GetObject("uiType.Dock"), System.Windows.Forms.DockStyle)
        Me.uiType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uiType.Enabled = CType(resources.GetObject("uiType.Enabled"), Boolean)
        Me.uiType.Font = CType(resources.GetObject("uiType.Font"), System.Drawing.Font)
        Me.uiType.ImeMode = CType(resources.GetObject("uiType.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiType.IntegralHeight = CType(resources.GetObject("uiType.IntegralHeight"), Boolean)
        Me.uiType.ItemHeight = CType(resources.GetObject("uiType.ItemHeight"), Integer)
        Me.uiType.Location = CType(resources.GetObject("uiType.Location"), System.Drawing.Point)
        Me.uiType.MaxDropDownItems = CType(resources.GetObject("uiType.MaxDropDownItems"), Integer)
        Me.uiType.MaxLength = CType(resources.GetObject("uiType.MaxLength"), Integer)
        Me.uiType.Name = "uiType"
        Me.uiType.OldState = 0
        Me.uiType.RightToLeft = CType(resources.GetObject("uiType.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiType.Size = CType(resources.GetObject("uiType.Size"), System.Drawing.Size)
        Me.uiType.TabIndex = CType(resources.GetObject("uiType.TabIndex"), Integer)
        Me.uiType.Text = resources.GetString("uiType.Text")
        Me.ToolTip.SetToolTip(Me.uiType, resources.GetString("uiType.ToolTip"))
        Me.uiType.Visible = CType(resources.GetObject("uiType.Visible"), Boolean)
        '
        'uiValue
        '
        Me.uiValue.AccessibleDescription = resources.GetString("uiValue.AccessibleDescription")
        Me.uiValue.AccessibleName = resources.GetString("uiValue.AccessibleName")
        Me.uiValue.Anchor = CType(resources.GetObject("uiValue.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiValue.AutoSize = CType(resources.GetObject("uiValue.AutoSize"), Boolean)
        Me.uiValue.BackgroundImage = CType(resources.GetObject("uiValue.BackgroundImage"), System.Drawing.Image)
        Me.uiValue.DeviceData = ""
        Me.uiValue.Dock = CType(resources.GetObject("uiValue.Dock"), System.Windows.Forms.DockStyle)
        Me.uiValue.Enabled = CType(resources.GetObject("uiValue.Enabled"), Boolean)
        Me.uiValue.Font = CType(resources.GetObject("uiValue.Font"), System.Drawing.Font)
        Me.uiValue.ImeMode = CType(resources.GetObject("uiValue.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiValue.IsValidObject = False
        Me.uiValue.Location = CType(resources.GetObject("uiValue.Location"), System.Drawing.Point)
        Me.uiValue.MaxLength = CType(resources.GetObject("uiValue.MaxLength"), Integer)
        Me.uiValue.Multiline = CType(resources.GetObject("uiValue.Multiline"), Boolean)
        Me.uiValue.Name = "uiValue"
        Me.uiValue.PasswordChar = CType(resources.GetObject("uiValue.PasswordChar"), Char)
        Me.uiValue.RightToLeft = CType(resources.GetObject("uiValue.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiValue.ScrollBars = CType(resources.GetObject("uiValue.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.uiValue.Size = CType(resources.GetObject("uiValue.Size"), System.Drawing.Size)
        Me.uiValue.TabIndex = CType(resources.GetObject("uiValue.TabIndex"), Integer)
        Me.uiValue.Text = resources.GetString("uiValue.Text")
        Me.uiValue.TextAlign = CType(resources.GetObject("uiValue.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.ToolTip.SetToolTip(Me.uiValue, resources.GetString("uiValue.ToolTip"))
        Me.uiValue.Visible = CType(resources.GetObject("uiValue.Visible"), Boolean)
        Me.uiValue.WordWrap = CType(resources.GetObject("uiValue.WordWrap"), Boolean)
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
        Me.ToolTip.SetToolTip(Me.BaslerLabel2, resources.GetString("BaslerLabel2.ToolTip"))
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
        Me.ToolTip.SetToolTip(Me.BaslerLabel1, resources.GetString("BaslerLabel1.ToolTip"))
        Me.BaslerLabel1.Visible = CType(resources.GetObject("BaslerLabel1.Visible"), Boolean)
        '
        'uiPacketTextBox
        '
        Me.uiPacketTextBox.AccessibleDescription = resources.GetString("uiPacketTextBox.AccessibleDescription")
        Me.uiPacketTextBox.AccessibleName = resources.GetString("uiPacketTextBox.AccessibleName")
        Me.uiPacketTextBox.Anchor = CType(resources.GetObject("uiPacketTextBox.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiPacketTextBox.AutoSize = CType(resources.GetObject("uiPacketTextBox.AutoSize"), Boolean)
        Me.uiPacketTextBox.BackgroundImage = CType(resources.GetObject("uiPacketTextBox.BackgroundImage"), System.Drawing.Image)
        Me.uiPacketTextBox.DeviceData = ""
        Me.uiPacketTextBox.Dock = CType(resources.GetObject("uiPacketTextBox.Dock"), System.Windows.Forms.DockStyle)
        Me.uiPacketTextBox.Enabled = CType(resources.GetObject("uiPacketTextBox.Enabled"), Boolean)
        Me.uiPacketTextBox.Font = CType(resources.GetObject("uiPacketTextBox.Font"), System.Drawing.Font)
        Me.uiPacketTextBox.ImeMode = CType(resources.GetObject("uiPacketTextBox.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiPacketTextBox.IsValidObject = False
        Me.uiPacketTextBox.Location = CType(resources.GetObject("uiPacketTextBox.Location"), System.Drawing.Point)
        Me.uiPacketTextBox.MaxLength = CType(resources.GetObject("uiPacketTextBox.MaxLength"), Integer)
        Me.uiPacketTextBox.Multiline = CType(resources.GetObject("uiPacketTextBox.Multiline"), Boolean)
        Me.uiPacketTextBox.Name = "uiPacketTextBox"
        Me.uiPacketTextBox.PasswordChar = CType(resources.GetObject("uiPacketTextBox.PasswordChar"), Char)
        Me.uiPacketTextBox.ReadOnly = True
        Me.uiPacketTextBox.RightToLeft = CType(resources.GetObject("uiPacketTextBox.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiPacketTextBox.ScrollBars = CType(resources.GetObject("uiPacketTextBox.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.uiPacketTextBox.Size = CType(resources.GetObject("uiPacketTextBox.Size"), System.Drawing.Size)
        Me.uiPacketTextBox.TabIndex = CType(resources.GetObject("uiPacketTextBox.TabIndex"), Integer)
        Me.uiPacketTextBox.Text = resources.GetString("uiPacketTextBox.Text")
        Me.uiPacketTextBox.TextAlign = CType(resources.GetObject("uiPacketTextBox.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.ToolTip.SetToolTip(Me.uiPacketTextBox, resources.GetString("uiPacketTextBox.ToolTip"))
        Me.uiPacketTextBox.Visible = CType(resources.GetObject("uiPacketTextBox.Visible"), Boolean)
        Me.uiPacketTextBox.WordWrap = CType(resources.GetObject("uiPacketTextBox.WordWrap"), Boolean)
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
        Me.ToolTip.SetToolTip(Me.BaslerLabel5, resources.GetString("BaslerLabel5.ToolTip"))
        Me.BaslerLabel5.Visible = CType(resources.GetObject("BaslerLabel5.Visible"), Boolean)
        '
        'uiAddKvpButton
        '
        Me.uiAddKvpButton.AccessibleDescription = resources.GetString("uiAddKvpButton.AccessibleDescription")
        Me.uiAddKvpButton.AccessibleName = resources.GetString("uiAddKvpButton.AccessibleName")
        Me.uiAddKvpButton.Anchor = CType(resources.GetObject("uiAddKvpButton.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiAddKvpButton.BackgroundImage = CType(resources.GetObject("uiAddKvpButton.BackgroundImage"), System.Drawing.Image)
        Me.uiAddKvpButton.Dock = CType(resources.GetObject("uiAddKvpButton.Dock"), System.Windows.Forms.DockStyle)
        Me.uiAddKvpButton.Enabled = CType(resources.GetObject("uiAddKvpButton.Enabled"), Boolean)
        Me.uiAddKvpButton.FailureCaption = ""
        Me.uiAddKvpButton.FailureMessage = ""
        Me.uiAddKvpButton.FlatStyle = CType(resources.GetObject("uiAddKvpButton.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiAddKvpButton.Font = CType(resources.GetObject("uiAddKvpButton.Font"), System.Drawing.Font)
        Me.uiAddKvpButton.Image = CType(resources.GetObject("uiAddKvpButton.Image"), System.Drawing.Image)
        Me.uiAddKvpButton.ImageAlign = CType(resources.GetObject("uiAddKvpButton.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiAddKvpButton.ImageIndex = CType(resources.GetObject("uiAddKvpButton.ImageIndex"), Integer)
        Me.uiAddKvpButton.ImeMode = CType(resources.GetObject("uiAddKvpButton.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiAddKvpButton.Location = CType(resources.GetObject("uiAddKvpButton.Location"), System.Drawing.Point)
        Me.uiAddKvpButton.Name = "uiAddKvpButton"
        Me.uiAddKvpButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiAddKvpButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiAddKvpButton.PromptCaption = ""
        Me.uiAddKvpButton.PromptMessage = ""
        Me.uiAddKvpButton.PromptOnClick = False
        Me.uiAddKvpButton.RightToLeft = CType(resources.GetObject("uiAddKvpButton.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiAddKvpButton.ShowFailureMessage = False
        Me.uiAddKvpButton.Size = CType(resources.GetObject("uiAddKvpButton.Size"), System.Drawing.Size)
        Me.uiAddKvpButton.TabIndex = CType(resources.GetObject("uiAddKvpButton.TabIndex"), Integer)
        Me.uiAddKvpButton.Text = resources.GetString("uiAddKvpButton.Text")
        Me.uiAddKvpButton.TextAlign = CType(resources.GetObject("uiAddKvpButton.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip.SetToolTip(Me.uiAddKvpButton, resources.GetString("uiAddKvpButton.ToolTip"))
        Me.uiAddKvpButton.Visible = CType(resources.GetObject("uiAddKvpButton.Visible"), Boolean)
        '
        'uiOutput
        '
        Me.uiOutput.AccessibleDescription = resources.GetString("uiOutput.AccessibleDescription")
        Me.uiOutput.AccessibleName = resources.GetString("uiOutput.AccessibleName")
        Me.uiOutput.Anchor = CType(resources.GetObject("uiOutput.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiOutput.AutoSize = CType(resources.GetObject("uiOutput.AutoSize"), Boolean)
        Me.uiOutput.BackColor = System.Drawing.Color.DimGray
        Me.uiOutput.BackgroundImage = CType(resources.GetObject("uiOutput.BackgroundImage"), System.Drawing.Image)
        Me.uiOutput.BulletIndent = CType(resources.GetObject("uiOutput.BulletIndent"), Integer)
        Me.uiOutput.Dock = CType(resources.GetObject("uiOutput.Dock"), System.Windows.Forms.DockStyle)
        Me.uiOutput.Enabled = CType(resources.GetObject("uiOutput.Enabled"), Boolean)
        Me.uiOutput.Font = CType(resources.GetObject("uiOutput.Font"), System.Drawing.Font)
        Me.uiOutput.ForeColor = System.Drawing.Color.White
        Me.uiOutput.ImeMode = CType(resources.GetObject("uiOutput.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiOutput.Location = CType(resources.GetObject("uiOutput.Location"), System.Drawing.Point)
        Me.uiOutput.MaxLength = CType(resources.GetObject("uiOutput.MaxLength"), Integer)
        Me.uiOutput.Multiline = CType(resources.GetObject("uiOutput.Multiline"), Boolean)
        Me.uiOutput.Name = "uiOutput"
        Me.uiOutput.ReadOnly = True
        Me.uiOutput.RightMargin = CType(resources.GetObject("uiOutput.RightMargin"), Integer)
        Me.uiOutput.RightToLeft = CType(resources.GetObject("uiOutput.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiOutput.ScrollBars = CType(resources.GetObject("uiOutput.ScrollBars"), System.Windows.Forms.RichTextBoxScrollBars)
        Me.uiOutput.Size = CType(resources.GetObject("uiOutput.Size"), System.Drawing.Size)
        Me.uiOutput.TabIndex = CType(resources.GetObject("uiOutput.TabIndex"), Integer)
        Me.uiOutput.Text = resources.GetString("uiOutput.Text")
        Me.ToolTip.SetToolTip(Me.uiOutput, resources.GetString("uiOutput.ToolTip"))
        Me.uiOutput.Visible = CType(resources.GetObject("uiOutput.Visible"), Boolean)
        Me.uiOutput.WordWrap = CType(resources.GetObject("uiOutput.WordWrap"), Boolean)
        Me.uiOutput.ZoomFactor = CType(resources.GetObject("uiOutput.ZoomFactor"), Single)
        '
        'uiNewButton
        '
        Me.uiNewButton.AccessibleDescription = resources.GetString("uiNewButton.AccessibleDescription")
        Me.uiNewButton.AccessibleName = resources.GetString("uiNewButton.AccessibleName")
        Me.uiNewButton.Anchor = CType(resources.GetObject("uiNewButton.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiNewButton.BackgroundImage = CType(resources.GetObject("uiNewButton.BackgroundImage"), System.Drawing.Image)
        Me.uiNewButton.Dock = CType(resources.GetObject("uiNewButton.Dock"), System.Windows.Forms.DockStyle)
        Me.uiNewButton.Enabled = CType(resources.GetObject("uiNewButton.Enabled"), Boolean)
        Me.uiNewButton.FailureCaption = ""
        Me.uiNewButton.FailureMessage = ""
        Me.uiNewButton.FlatStyle = CType(resources.GetObject("uiNewButton.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiNewButton.Font = CType(resources.GetObject("uiNewButton.Font"), System.Drawing.Font)
        Me.uiNewButton.Image = CType(resources.GetObject("uiNewButton.Image"), System.Drawing.Image)
        Me.uiNewButton.ImageAlign = CType(resources.GetObject("uiNewButton.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiNewButton.ImageIndex = CType(resources.GetObject("uiNewButton.ImageIndex"), Integer)
        Me.uiNewButton.ImeMode = CType(resources.GetObject("uiNewButton.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiNewButton.Location = CType(resources.GetObject("uiNewButton.Location"), System.Drawing.Point)
        Me.uiNewButton.Name = "uiNewButton"
        Me.uiNewButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiNewButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiNewButton.PromptCaption = ""
        Me.uiNewButton.PromptMessage = ""
        Me.uiNewButton.PromptOnClick = False
        Me.uiNewButton.RightToLeft = CType(resources.GetObject("uiNewButton.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiNewButton.ShowFailureMessage = False
        Me.uiNewButton.Size = CType(resources.GetObject("uiNewButton.Size"), System.Drawing.Size)
        Me.uiNewButton.TabIndex = CType(resources.GetObject("uiNewButton.TabIndex"), Integer)
        Me.uiNewButton.Text = resources.GetString("uiNewButton.Text")
        Me.uiNewButton.TextAlign = CType(resources.GetObject("uiNewButton.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip.SetToolTip(Me.uiNewButton, resources.GetString("uiNewButton.ToolTip"))
        Me.uiNewButton.Visible = CType(resources.GetObject("uiNewButton.Visible"), Boolean)
        '
        'uiShowKvpButton
        '
        Me.uiShowKvpButton.AccessibleDescription = resources.GetString("uiShowKvpButton.AccessibleDescription")
        Me.uiShowKvpButton.AccessibleName = resources.GetString("uiShowKvpButton.AccessibleName")
        Me.uiShowKvpButton.Anchor = CType(resources.GetObject("uiShowKvpButton.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiShowKvpButton.BackgroundImage = CType(resources.GetObject("uiShowKvpButton.BackgroundImage"), System.Drawing.Image)
        Me.uiShowKvpButton.Dock = CType(resources.GetObject("uiShowKvpButton.Dock"), System.Windows.Forms.DockStyle)
        Me.uiShowKvpButton.Enabled = CType(resources.GetObject("uiShowKvpButton.Enabled"), Boolean)
        Me.uiShowKvpButton.FailureCaption = ""
        Me.uiShowKvpButton.FailureMessage = ""
        Me.uiShowKvpButton.FlatStyle = CType(resources.GetObject("uiShowKvpButton.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiShowKvpButton.Font = CType(resources.GetObject("uiShowKvpButton.Font"), System.Drawing.Font)
        Me.uiShowKvpButton.Image = CType(resources.GetObject("uiShowKvpButton.Image"), System.Drawing.Image)
        Me.uiShowKvpButton.ImageAlign = CType(resources.GetObject("uiShowKvpButton.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiShowKvpButton.ImageIndex = CType(resources.GetObject("uiShowKvpButton.ImageIndex"), Integer)
        Me.uiShowKvpButton.ImeMode = CType(resources.GetObject("uiShowKvpButton.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiShowKvpButton.Location = CType(resources.GetObject("uiShowKvpButton.Location"), System.Drawing.Point)
        Me.uiShowKvpButton.Name = "uiShowKvpButton"
        Me.uiShowKvpButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiShowKvpButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiShowKvpButton.PromptCaption = ""
        Me.uiShowKvpButton.PromptMessage = ""
        Me.uiShowKvpButton.PromptOnClick = False
        Me.uiShowKvpButton.RightToLeft = CType(resources.GetObject("uiShowKvpButton.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiShowKvpButton.ShowFailureMessage = False
        Me.uiShowKvpButton.Size = CType(resources.GetObject("uiShowKvpButton.Size"), System.Drawing.Size)
        Me.uiShowKvpButton.TabIndex = CType(resources.GetObject("uiShowKvpButton.TabIndex"), Integer)
        Me.uiShowKvpButton.Text = resources.GetString("uiShowKvpButton.Text")
        Me.uiShowKvpButton.TextAlign = CType(resources.GetObject("uiShowKvpButton.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip.SetToolTip(Me.uiShowKvpButton, resources.GetString("uiShowKvpButton.ToolTip"))
        Me.uiShowKvpButton.Visible = CType(resources.GetObject("uiShowKvpButton.Visible"), Boolean)
        '
        'PacketArchitectView
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.uiShowKvpButton)
        Me.Controls.Add(Me.uiNewButton)
        Me.Controls.Add(Me.uiOutput)
        Me.Controls.Add(Me.uiAddKvpButton)
        Me.Controls.Add(Me.uiPacketTextBox)
        Me.Controls.Add(Me.BaslerLabel5)
        Me.Controls.Add(Me.uiKey)
        Me.Controls.Add(Me.uiClose)
        Me.Controls.Add(Me.uiSend)
        Me.Controls.Add(Me.BaslerLabel4)
        Me.Controls.Add(Me.uiCommand)
        Me.Controls.Add(Me.BaslerLabel3)
        Me.Controls.Add(Me.uiType)
        Me.Controls.Add(Me.uiValue)
        Me.Controls.Add(Me.BaslerLabel2)
        Me.Controls.Add(Me.BaslerLabel1)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "PacketArchitectView"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.ToolTip.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.ResumeLayout(False)

    End Sub

End Class
