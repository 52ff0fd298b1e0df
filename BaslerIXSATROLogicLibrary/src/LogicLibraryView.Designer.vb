Partial Class LogicLibraryView
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  Friend WithEvents uiExit As System.Windows.Forms.Button
  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(LogicLibraryView))
    Me.uiExit = New System.Windows.Forms.Button
    Me.SuspendLayout()
    '
    'uiExit
    '
    Me.uiExit.AccessibleDescription = resources.GetString("uiExit.AccessibleDescription")
    Me.uiExit.AccessibleName = resources.GetString("uiExit.AccessibleName")
    Me.uiExit.Anchor = CType(resources.GetObject("uiExit.Anchor"), System.Windows.Forms.AnchorStyles)
    Me.uiExit.BackgroundImage = CType(resources.GetObject("uiExit.BackgroundImage"), System.Drawing.Image)
    Me.uiExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.uiExit.Dock = CType(resources.GetObject("uiExit.Dock"), System.Windows.Forms.DockStyle)
    Me.uiExit.Enabled = CType(resources.GetObject("uiExit.Enabled"), Boolean)
    Me.uiExit.FlatStyle = CType(resources.GetObject("uiExit.FlatStyle"), System.Windows.Forms.FlatStyle)
    Me.uiExit.Font = CType(resources.GetObject("uiExit.Font"), System.Drawing.Font)
    Me.uiExit.Image = CType(resources.GetObject("uiExit.Image"), System.Drawing.Image)
    Me.uiExit.ImageAlign = CType(resources.GetObject("uiExit.ImageAlign"), System.Drawing.ContentAlignment)
    Me.uiExit.ImageIndex = CType(resources.GetObject("uiExit.ImageIndex"), Integer)
    Me.uiExit.ImeMode = CType(resources.GetObject("uiExit.ImeMode"), System.Windows.Forms.ImeMode)
    Me.uiExit.Location = CType(resources.GetObject("uiExit.Location"), System.Drawing.Point)
    Me.uiExit.Name = "uiExit"
    Me.uiExit.RightToLeft = CType(resources.GetObject("uiExit.RightToLeft"), System.Windows.Forms.RightToLeft)
    Me.uiExit.Size = CType(resources.GetObject("uiExit.Size"), System.Drawing.Size)
    Me.uiExit.TabIndex = CType(resources.GetObject("uiExit.TabIndex"), Integer)
    Me.uiExit.Text = resources.GetString("uiExit.Text")
    Me.uiExit.TextAlign = CType(resources.GetObject("uiExit.TextAlign"), System.Drawing.ContentAlignment)
    Me.uiExit.Visible = CType(resources.GetObject("uiExit.Visible"), Boolean)
    '
    'LogicLibraryView
    '
    Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
    Me.AccessibleName = resources.GetString("$this.AccessibleName")
    Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
    Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
    Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
    Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
    Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
    Me.CancelButton = Me.uiExit
    Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
    Me.Controls.Add(Me.uiExit)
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
    Me.Name = "LogicLibraryView"
    Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
    Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
    Me.Text = resources.GetString("$this.Text")
    Me.ResumeLayout(False)

  End Sub

End Class
