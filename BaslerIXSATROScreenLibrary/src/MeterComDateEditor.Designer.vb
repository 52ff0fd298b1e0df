<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MeterComDateEditor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents uiClose As System.Windows.Forms.Button
    Friend WithEvents uiUploadData As System.Windows.Forms.Button
    Friend WithEvents uiComDate As System.Windows.Forms.DateTimePicker

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MeterComDateEditor))
        Me.uiClose = New System.Windows.Forms.Button
        Me.uiUploadData = New System.Windows.Forms.Button
        Me.uiComDate = New System.Windows.Forms.DateTimePicker
        Me.SuspendLayout()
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
        'uiComDate
        '
        Me.uiComDate.AccessibleDescription = resources.GetString("uiComDate.AccessibleDescription")
        Me.uiComDate.AccessibleName = resources.GetString("uiComDate.AccessibleName")
        Me.uiComDate.Anchor = CType(resources.GetObject("uiComDate.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiComDate.BackgroundImage = CType(resources.GetObject("uiComDate.BackgroundImage"), System.Drawing.Image)
        Me.uiComDate.CalendarFont = CType(resources.GetObject("uiComDate.CalendarFont"), System.Drawing.Font)
        Me.uiComDate.CustomFormat = "yyyy-MM-dd"
        Me.uiComDate.Dock = CType(resources.GetObject("uiComDate.Dock"), System.Windows.Forms.DockStyle)
        Me.uiComDate.DropDownAlign = CType(resources.GetObject("uiComDate.DropDownAlign"), System.Windows.Forms.LeftRightAlignment)
        Me.uiComDate.Enabled = CType(resources.GetObject("uiComDate.Enabled"), Boolean)
        Me.uiComDate.Font = CType(resources.GetObject("uiComDate.Font"), System.Drawing.Font)
        Me.uiComDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.uiComDate.ImeMode = CType(resources.GetObject("uiComDate.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiComDate.Location = CType(resources.GetObject("uiComDate.Location"), System.Drawing.Point)
        Me.uiComDate.MaxDate = New Date(2099, 12, 31, 0, 0, 0, 0)
        Me.uiComDate.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.uiComDate.Name = "uiComDate"
        Me.uiComDate.RightToLeft = CType(resources.GetObject("uiComDate.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiComDate.ShowUpDown = True
        Me.uiComDate.Size = CType(resources.GetObject("uiComDate.Size"), System.Drawing.Size)
        Me.uiComDate.TabIndex = CType(resources.GetObject("uiComDate.TabIndex"), Integer)
        Me.uiComDate.Visible = CType(resources.GetObject("uiComDate.Visible"), Boolean)
        '
        'MeterComDateEditor
        '
        Me.AcceptButton = Me.uiUploadData
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.CancelButton = Me.uiClose
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.uiComDate)
        Me.Controls.Add(Me.uiClose)
        Me.Controls.Add(Me.uiUploadData)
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
        Me.Name = "MeterComDateEditor"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ShowInTaskbar = False
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.ResumeLayout(False)

    End Sub

End Class
