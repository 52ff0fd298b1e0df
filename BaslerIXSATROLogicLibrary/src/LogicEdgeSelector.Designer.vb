<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogicEdgeSelector
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents uiGroupBox As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiOK As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiCancel As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiFallingEdge As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiRisingEdge As Basler.IXSATRO.CustomControls.BaslerRadioControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(LogicEdgeSelector))
        Me.uiGroupBox = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.uiFallingEdge = New Basler.IXSATRO.CustomControls.BaslerRadioControl
        Me.uiRisingEdge = New Basler.IXSATRO.CustomControls.BaslerRadioControl
        Me.uiOK = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiCancel = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiGroupBox
        '
        Me.uiGroupBox.AccessibleDescription = resources.GetString("uiGroupBox.AccessibleDescription")
        Me.uiGroupBox.AccessibleName = resources.GetString("uiGroupBox.AccessibleName")
        Me.uiGroupBox.Anchor = CType(resources.GetObject("uiGroupBox.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiGroupBox.BackgroundImage = CType(resources.GetObject("uiGroupBox.BackgroundImage"), System.Drawing.Image)
        Me.uiGroupBox.Controls.Add(Me.uiFallingEdge)
        Me.uiGroupBox.Controls.Add(Me.uiRisingEdge)
        Me.uiGroupBox.Dock = CType(resources.GetObject("uiGroupBox.Dock"), System.Windows.Forms.DockStyle)
        Me.uiGroupBox.Enabled = CType(resources.GetObject("uiGroupBox.Enabled"), Boolean)
        Me.uiGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiGroupBox.Font = CType(resources.GetObject("uiGroupBox.Font"), System.Drawing.Font)
        Me.uiGroupBox.ImeMode = CType(resources.GetObject("uiGroupBox.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiGroupBox.Location = CType(resources.GetObject("uiGroupBox.Location"), System.Drawing.Point)
        Me.uiGroupBox.Name = "uiGroupBox"
        Me.uiGroupBox.RightToLeft = CType(resources.GetObject("uiGroupBox.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiGroupBox.Size = CType(resources.GetObject("uiGroupBox.Size"), System.Drawing.Size)
        Me.uiGroupBox.TabIndex = CType(resources.GetObject("uiGroupBox.TabIndex"), Integer)
        Me.uiGroupBox.TabStop = False
        Me.uiGroupBox.Text = resources.GetString("uiGroupBox.Text")
        Me.uiGroupBox.Visible = CType(resources.GetObject("uiGroupBox.Visible"), Boolean)
        '
        'uiFallingEdge
        '
        Me.uiFallingEdge.AccessibleDescription = resources.GetString("uiFallingEdge.AccessibleDescription")
        Me.uiFallingEdge.AccessibleName = resources.GetString("uiFallingEdge.AccessibleName")
        Me.uiFallingEdge.Anchor = CType(resources.GetObject("uiFallingEdge.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiFallingEdge.Appearance = CType(resources.GetObject("uiFallingEdge.Appearance"), System.Windows.Forms.Appearance)
        Me.uiFallingEdge.BackgroundImage = CType(resources.GetObject("uiFallingEdge.BackgroundImage"), System.Drawing.Image)
        Me.uiFallingEdge.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.High
        Me.uiFallingEdge.CheckAlign = CType(resources.GetObject("uiFallingEdge.CheckAlign"), System.Drawing.ContentAlignment)
        Me.uiFallingEdge.Dock = CType(resources.GetObject("uiFallingEdge.Dock"), System.Windows.Forms.DockStyle)
        Me.uiFallingEdge.Enabled = CType(resources.GetObject("uiFallingEdge.Enabled"), Boolean)
        Me.uiFallingEdge.FlatStyle = CType(resources.GetObject("uiFallingEdge.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiFallingEdge.Font = CType(resources.GetObject("uiFallingEdge.Font"), System.Drawing.Font)
        Me.uiFallingEdge.Image = CType(resources.GetObject("uiFallingEdge.Image"), System.Drawing.Image)
        Me.uiFallingEdge.ImageAlign = CType(resources.GetObject("uiFallingEdge.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiFallingEdge.ImageIndex = CType(resources.GetObject("uiFallingEdge.ImageIndex"), Integer)
        Me.uiFallingEdge.ImeMode = CType(resources.GetObject("uiFallingEdge.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiFallingEdge.Location = CType(resources.GetObject("uiFallingEdge.Location"), System.Drawing.Point)
        Me.uiFallingEdge.Name = "uiFallingEdge"
        Me.uiFallingEdge.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.Standard
        Me.uiFallingEdge.RightToLeft = CType(resources.GetObject("uiFallingEdge.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiFallingEdge.Size = CType(resources.GetObject("uiFallingEdge.Size"), System.Drawing.Size)
        Me.uiFallingEdge.TabIndex = CType(resources.GetObject("uiFallingEdge.TabIndex"), Integer)
        Me.uiFallingEdge.TabStop = True
        Me.uiFallingEdge.Text = resources.GetString("uiFallingEdge.Text")
        Me.uiFallingEdge.TextAlign = CType(resources.GetObject("uiFallingEdge.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiFallingEdge.Visible = CType(resources.GetObject("uiFallingEdge.Visible"), Boolean)
        '
        'uiRisingEdge
        '
        Me.uiRisingEdge.AccessibleDescription = resources.GetString("uiRisingEdge.AccessibleDescription")
        Me.uiRisingEdge.AccessibleName = resources.GetString("uiRisingEdge.AccessibleName")
        Me.uiRisingEdge.Anchor = CType(resources.GetObject("uiRisingEdge.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiRisingEdge.Appearance = CType(resources.GetObject("uiRisingEdge.Appearance"), System.Windows.Forms.Appearance)
        Me.uiRisingEdge.BackgroundImage = CType(resources.GetObject("uiRisingEdge.BackgroundImage"), System.Drawing.Image)
        Me.uiRisingEdge.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.High
        Me.uiRisingEdge.CheckAlign = CType(resources.GetObject("uiRisingEdge.CheckAlign"), System.Drawing.ContentAlignment)
        Me.uiRisingEdge.Dock = CType(resources.GetObject("uiRisingEdge.Dock"), System.Windows.Forms.DockStyle)
        Me.uiRisingEdge.Enabled = CType(resources.GetObject("uiRisingEdge.Enabled"), Boolean)
        Me.uiRisingEdge.FlatStyle = CType(resources.GetObject("uiRisingEdge.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiRisingEdge.Font = CType(resources.GetObject("uiRisingEdge.Font"), System.Drawing.Font)
        Me.uiRisingEdge.Image = CType(resources.GetObject("uiRisingEdge.Image"), System.Drawing.Image)
        Me.uiRisingEdge.ImageAlign = CType(resources.GetObject("uiRisingEdge.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiRisingEdge.ImageIndex = CType(resources.GetObject("uiRisingEdge.ImageIndex"), Integer)
        Me.uiRisingEdge.ImeMode = CType(resources.GetObject("uiRisingEdge.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiRisingEdge.Location = CType(resources.GetObject("uiRisingEdge.Location"), System.Drawing.Point)
        Me.uiRisingEdge.Name = "uiRisingEdge"
        Me.uiRisingEdge.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.Standard
        Me.uiRisingEdge.RightToLeft = CType(resources.GetObject("uiRisingEdge.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiRisingEdge.Size = CType(resources.GetObject("uiRisingEdge.Size"), System.Drawing.Size)
        Me.uiRisingEdge.TabIndex = CType(resources.GetObject("uiRisingEdge.TabIndex"), Integer)
        Me.uiRisingEdge.TabStop = True
        Me.uiRisingEdge.Text = resources.GetString("uiRisingEdge.Text")
        Me.uiRisingEdge.TextAlign = CType(resources.GetObject("uiRisingEdge.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiRisingEdge.Visible = CType(resources.GetObject("uiRisingEdge.Visible"), Boolean)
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
        'LogicEdgeSelector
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
        Me.ControlBox = False
        Me.Controls.Add(Me.uiCancel)
        Me.Controls.Add(Me.uiOK)
        Me.Controls.Add(Me.uiGroupBox)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "LogicEdgeSelector"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.uiGroupBox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
