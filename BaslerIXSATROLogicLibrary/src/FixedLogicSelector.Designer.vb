<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FixedLogicSelector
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
    Friend WithEvents uiGroupBox As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiFixed0 As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiOK As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiCancel As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiFixed1 As Basler.IXSATRO.CustomControls.BaslerRadioControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FixedLogicSelector))
        Me.uiGroupBox = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.uiFixed1 = New Basler.IXSATRO.CustomControls.BaslerRadioControl
        Me.uiFixed0 = New Basler.IXSATRO.CustomControls.BaslerRadioControl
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
        Me.uiGroupBox.Controls.Add(Me.uiFixed1)
        Me.uiGroupBox.Controls.Add(Me.uiFixed0)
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
        'uiFixed1
        '
        Me.uiFixed1.AccessibleDescription = resources.GetString("uiFixed1.AccessibleDescription")
        Me.uiFixed1.AccessibleName = resources.GetString("uiFixed1.AccessibleName")
        Me.uiFixed1.Anchor = CType(resources.GetObject("uiFixed1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiFixed1.Appearance = CType(resources.GetObject("uiFixed1.Appearance"), System.Windows.Forms.Appearance)
        Me.uiFixed1.BackgroundImage = CType(resources.GetObject("uiFixed1.BackgroundImage"), System.Drawing.Image)
        Me.uiFixed1.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.High
        Me.uiFixed1.CheckAlign = CType(resources.GetObject("uiFixed1.CheckAlign"), System.Drawing.ContentAlignment)
        Me.uiFixed1.Dock = CType(resources.GetObject("uiFixed1.Dock"), System.Windows.Forms.DockStyle)
        Me.uiFixed1.Enabled = CType(resources.GetObject("uiFixed1.Enabled"), Boolean)
        Me.uiFixed1.FlatStyle = CType(resources.GetObject("uiFixed1.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiFixed1.Font = CType(resources.GetObject("uiFixed1.Font"), System.Drawing.Font)
        Me.uiFixed1.Image = CType(resources.GetObject("uiFixed1.Image"), System.Drawing.Image)
        Me.uiFixed1.ImageAlign = CType(resources.GetObject("uiFixed1.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiFixed1.ImageIndex = CType(resources.GetObject("uiFixed1.ImageIndex"), Integer)
        Me.uiFixed1.ImeMode = CType(resources.GetObject("uiFixed1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiFixed1.Location = CType(resources.GetObject("uiFixed1.Location"), System.Drawing.Point)
        Me.uiFixed1.Name = "uiFixed1"
        Me.uiFixed1.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.Standard
        Me.uiFixed1.RightToLeft = CType(resources.GetObject("uiFixed1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiFixed1.Size = CType(resources.GetObject("uiFixed1.Size"), System.Drawing.Size)
        Me.uiFixed1.TabIndex = CType(resources.GetObject("uiFixed1.TabIndex"), Integer)
        Me.uiFixed1.TabStop = True
        Me.uiFixed1.Text = resources.GetString("uiFixed1.Text")
        Me.uiFixed1.TextAlign = CType(resources.GetObject("uiFixed1.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiFixed1.Visible = CType(resources.GetObject("uiFixed1.Visible"), Boolean)
        '
        'uiFixed0
        '
        Me.uiFixed0.AccessibleDescription = resources.GetString("uiFixed0.AccessibleDescription")
        Me.uiFixed0.AccessibleName = resources.GetString("uiFixed0.AccessibleName")
        Me.uiFixed0.Anchor = CType(resources.GetObject("uiFixed0.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiFixed0.Appearance = CType(resources.GetObject("uiFixed0.Appearance"), System.Windows.Forms.Appearance)
        Me.uiFixed0.BackgroundImage = CType(resources.GetObject("uiFixed0.BackgroundImage"), System.Drawing.Image)
        Me.uiFixed0.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.High
        Me.uiFixed0.CheckAlign = CType(resources.GetObject("uiFixed0.CheckAlign"), System.Drawing.ContentAlignment)
        Me.uiFixed0.Dock = CType(resources.GetObject("uiFixed0.Dock"), System.Windows.Forms.DockStyle)
        Me.uiFixed0.Enabled = CType(resources.GetObject("uiFixed0.Enabled"), Boolean)
        Me.uiFixed0.FlatStyle = CType(resources.GetObject("uiFixed0.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiFixed0.Font = CType(resources.GetObject("uiFixed0.Font"), System.Drawing.Font)
        Me.uiFixed0.Image = CType(resources.GetObject("uiFixed0.Image"), System.Drawing.Image)
        Me.uiFixed0.ImageAlign = CType(resources.GetObject("uiFixed0.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiFixed0.ImageIndex = CType(resources.GetObject("uiFixed0.ImageIndex"), Integer)
        Me.uiFixed0.ImeMode = CType(resources.GetObject("uiFixed0.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiFixed0.Location = CType(resources.GetObject("uiFixed0.Location"), System.Drawing.Point)
        Me.uiFixed0.Name = "uiFixed0"
        Me.uiFixed0.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.Standard
        Me.uiFixed0.RightToLeft = CType(resources.GetObject("uiFixed0.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiFixed0.Size = CType(resources.GetObject("uiFixed0.Size"), System.Drawing.Size)
        Me.uiFixed0.TabIndex = CType(resources.GetObject("uiFixed0.TabIndex"), Integer)
        Me.uiFixed0.TabStop = True
        Me.uiFixed0.Text = resources.GetString("uiFixed0.Text")
        Me.uiFixed0.TextAlign = CType(resources.GetObject("uiFixed0.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiFixed0.Visible = CType(resources.GetObject("uiFixed0.Visible"), Boolean)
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
        'FixedLogicSelector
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
        Me.Name = "FixedLogicSelector"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.uiGroupBox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
