Partial Class LogicView
    Inherits MainLibrary.BaseSettingsView

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents uiLogicDesigner As LogicLibrary.LogicDesigner
    Friend WithEvents uiInitializing As Basler.IXSATRO.CustomControls.BaslerLabel
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(LogicView))
        Me.uiLogicDesigner = New Basler.IXSATRO.LogicLibrary.LogicDesigner
        Me.uiInitializing = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.SuspendLayout()
        '
        'uiLogicDesigner
        '
        Me.uiLogicDesigner.AccessibleDescription = resources.GetString("uiLogicDesigner.AccessibleDescription")
        Me.uiLogicDesigner.AccessibleName = resources.GetString("uiLogicDesigner.AccessibleName")
        Me.uiLogicDesigner.Anchor = CType(resources.GetObject("uiLogicDesigner.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiLogicDesigner.AutoScroll = CType(resources.GetObject("uiLogicDesigner.AutoScroll"), Boolean)
        Me.uiLogicDesigner.AutoScrollMargin = CType(resources.GetObject("uiLogicDesigner.AutoScrollMargin"), System.Drawing.Size)
        Me.uiLogicDesigner.AutoScrollMinSize = CType(resources.GetObject("uiLogicDesigner.AutoScrollMinSize"), System.Drawing.Size)
        Me.uiLogicDesigner.BackgroundImage = CType(resources.GetObject("uiLogicDesigner.BackgroundImage"), System.Drawing.Image)
        Me.uiLogicDesigner.Dock = CType(resources.GetObject("uiLogicDesigner.Dock"), System.Windows.Forms.DockStyle)
        Me.uiLogicDesigner.Enabled = CType(resources.GetObject("uiLogicDesigner.Enabled"), Boolean)
        Me.uiLogicDesigner.Font = CType(resources.GetObject("uiLogicDesigner.Font"), System.Drawing.Font)
        Me.uiLogicDesigner.ImeMode = CType(resources.GetObject("uiLogicDesigner.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiLogicDesigner.Location = CType(resources.GetObject("uiLogicDesigner.Location"), System.Drawing.Point)
        Me.uiLogicDesigner.Name = "uiLogicDesigner"
        Me.uiLogicDesigner.RightToLeft = CType(resources.GetObject("uiLogicDesigner.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiLogicDesigner.Size = CType(resources.GetObject("uiLogicDesigner.Size"), System.Drawing.Size)
        Me.uiLogicDesigner.TabIndex = CType(resources.GetObject("uiLogicDesigner.TabIndex"), Integer)
        Me.uiLogicDesigner.Visible = CType(resources.GetObject("uiLogicDesigner.Visible"), Boolean)
        '
        'uiInitializing
        '
        Me.uiInitializing.AccessibleDescription = resources.GetString("uiInitializing.AccessibleDescription")
        Me.uiInitializing.AccessibleName = resources.GetString("uiInitializing.AccessibleName")
        Me.uiInitializing.Anchor = CType(resources.GetObject("uiInitializing.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiInitializing.AutoSize = CType(resources.GetObject("uiInitializing.AutoSize"), Boolean)
        Me.uiInitializing.Dock = CType(resources.GetObject("uiInitializing.Dock"), System.Windows.Forms.DockStyle)
        Me.uiInitializing.Enabled = CType(resources.GetObject("uiInitializing.Enabled"), Boolean)
        Me.uiInitializing.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiInitializing.Font = CType(resources.GetObject("uiInitializing.Font"), System.Drawing.Font)
        Me.uiInitializing.Image = CType(resources.GetObject("uiInitializing.Image"), System.Drawing.Image)
        Me.uiInitializing.ImageAlign = CType(resources.GetObject("uiInitializing.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiInitializing.ImageIndex = CType(resources.GetObject("uiInitializing.ImageIndex"), Integer)
        Me.uiInitializing.ImeMode = CType(resources.GetObject("uiInitializing.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiInitializing.Location = CType(resources.GetObject("uiInitializing.Location"), System.Drawing.Point)
        Me.uiInitializing.Name = "uiInitializing"
        Me.uiInitializing.RightToLeft = CType(resources.GetObject("uiInitializing.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiInitializing.Size = CType(resources.GetObject("uiInitializing.Size"), System.Drawing.Size)
        Me.uiInitializing.TabIndex = CType(resources.GetObject("uiInitializing.TabIndex"), Integer)
        Me.uiInitializing.Text = resources.GetString("uiInitializing.Text")
        Me.uiInitializing.TextAlign = CType(resources.GetObject("uiInitializing.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiInitializing.Visible = CType(resources.GetObject("uiInitializing.Visible"), Boolean)
        '
        'LogicView
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.uiInitializing)
        Me.Controls.Add(Me.uiLogicDesigner)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "LogicView"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.TabText = resources.GetString("$this.TabText")
        Me.Text = resources.GetString("$this.Text")
        Me.ToolTipText = resources.GetString("$this.ToolTipText")
        Me.ResumeLayout(False)

    End Sub

End Class
