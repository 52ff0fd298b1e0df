Imports Basler.IXSATRO.CustomControls
Partial Class FormUpdates
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
    Friend WithEvents WhereToSaveFolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents uiDownload As System.Windows.Forms.Button
    Friend WithEvents uiCheckForUpdates As System.Windows.Forms.Button
    Friend WithEvents uiStatusfoo As System.Windows.Forms.StatusBar
    Friend WithEvents uiStatusPanel As System.Windows.Forms.StatusBarPanel
    Friend WithEvents uiMessageLbl As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiShowDetails As System.Windows.Forms.LinkLabel
    Friend WithEvents uiDetails As System.Windows.Forms.RichTextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormUpdates))
        Me.uiDownload = New System.Windows.Forms.Button
        Me.uiCheckForUpdates = New System.Windows.Forms.Button
        Me.WhereToSaveFolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog
        Me.uiStatusfoo = New System.Windows.Forms.StatusBar
        Me.uiStatusPanel = New System.Windows.Forms.StatusBarPanel
        Me.uiMessageLbl = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiDetails = New System.Windows.Forms.RichTextBox
        Me.uiShowDetails = New System.Windows.Forms.LinkLabel
        CType(Me.uiStatusPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uiDownload
        '
        Me.uiDownload.AccessibleDescription = resources.GetString("uiDownload.AccessibleDescription")
        Me.uiDownload.AccessibleName = resources.GetString("uiDownload.AccessibleName")
        Me.uiDownload.Anchor = CType(resources.GetObject("uiDownload.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiDownload.BackgroundImage = CType(resources.GetObject("uiDownload.BackgroundImage"), System.Drawing.Image)
        Me.uiDownload.Dock = CType(resources.GetObject("uiDownload.Dock"), System.Windows.Forms.DockStyle)
        Me.uiDownload.Enabled = CType(resources.GetObject("uiDownload.Enabled"), Boolean)
        Me.uiDownload.FlatStyle = CType(resources.GetObject("uiDownload.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiDownload.Font = CType(resources.GetObject("uiDownload.Font"), System.Drawing.Font)
        Me.uiDownload.Image = CType(resources.GetObject("uiDownload.Image"), System.Drawing.Image)
        Me.uiDownload.ImageAlign = CType(resources.GetObject("uiDownload.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiDownload.ImageIndex = CType(resources.GetObject("uiDownload.ImageIndex"), Integer)
        Me.uiDownload.ImeMode = CType(resources.GetObject("uiDownload.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiDownload.Location = CType(resources.GetObject("uiDownload.Location"), System.Drawing.Point)
        Me.uiDownload.Name = "uiDownload"
        Me.uiDownload.RightToLeft = CType(resources.GetObject("uiDownload.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiDownload.Size = CType(resources.GetObject("uiDownload.Size"), System.Drawing.Size)
        Me.uiDownload.TabIndex = CType(resources.GetObject("uiDownload.TabIndex"), Integer)
        Me.uiDownload.Text = resources.GetString("uiDownload.Text")
        Me.uiDownload.TextAlign = CType(resources.GetObject("uiDownload.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiDownload.Visible = CType(resources.GetObject("uiDownload.Visible"), Boolean)
        '
        'uiCheckForUpdates
        '
        Me.uiCheckForUpdates.AccessibleDescription = resources.GetString("uiCheckForUpdates.AccessibleDescription")
        Me.uiCheckForUpdates.AccessibleName = resources.GetString("uiCheckForUpdates.AccessibleName")
        Me.uiCheckForUpdates.Anchor = CType(resources.GetObject("uiCheckForUpdates.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiCheckForUpdates.BackgroundImage = CType(resources.GetObject("uiCheckForUpdates.BackgroundImage"), System.Drawing.Image)
        Me.uiCheckForUpdates.Dock = CType(resources.GetObject("uiCheckForUpdates.Dock"), System.Windows.Forms.DockStyle)
        Me.uiCheckForUpdates.Enabled = CType(resources.GetObject("uiCheckForUpdates.Enabled"), Boolean)
        Me.uiCheckForUpdates.FlatStyle = CType(resources.GetObject("uiCheckForUpdates.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.uiCheckForUpdates.Font = CType(resources.GetObject("uiCheckForUpdates.Font"), System.Drawing.Font)
        Me.uiCheckForUpdates.Image = CType(resources.GetObject("uiCheckForUpdates.Image"), System.Drawing.Image)
        Me.uiCheckForUpdates.ImageAlign = CType(resources.GetObject("uiCheckForUpdates.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiCheckForUpdates.ImageIndex = CType(resources.GetObject("uiCheckForUpdates.ImageIndex"), Integer)
        Me.uiCheckForUpdates.ImeMode = CType(resources.GetObject("uiCheckForUpdates.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiCheckForUpdates.Location = CType(resources.GetObject("uiCheckForUpdates.Location"), System.Drawing.Point)
        Me.uiCheckForUpdates.Name = "uiCheckForUpdates"
        Me.uiCheckForUpdates.RightToLeft = CType(resources.GetObject("uiCheckForUpdates.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiCheckForUpdates.Size = CType(resources.GetObject("uiCheckForUpdates.Size"), System.Drawing.Size)
        Me.uiCheckForUpdates.TabIndex = CType(resources.GetObject("uiCheckForUpdates.TabIndex"), Integer)
        Me.uiCheckForUpdates.Text = resources.GetString("uiCheckForUpdates.Text")
        Me.uiCheckForUpdates.TextAlign = CType(resources.GetObject("uiCheckForUpdates.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiCheckForUpdates.Visible = CType(resources.GetObject("uiCheckForUpdates.Visible"), Boolean)
        '
        'WhereToSaveFolderBrowserDialog
        '
        Me.WhereToSaveFolderBrowserDialog.Description = resources.GetString("WhereToSaveFolderBrowserDialog.Description")
        Me.WhereToSaveFolderBrowserDialog.SelectedPath = resources.GetString("WhereToSaveFolderBrowserDialog.SelectedPath")
        '
        'uiStatusfoo
        '
        Me.uiStatusfoo.AccessibleDescription = resources.GetString("uiStatusfoo.AccessibleDescription")
        Me.uiStatusfoo.AccessibleName = resources.GetString("uiStatusfoo.AccessibleName")
        Me.uiStatusfoo.Anchor = CType(resources.GetObject("uiStatusfoo.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiStatusfoo.BackgroundImage = CType(resources.GetObject("uiStatusfoo.BackgroundImage"), System.Drawing.Image)
        Me.uiStatusfoo.Dock = CType(resources.GetObject("uiStatusfoo.Dock"), System.Windows.Forms.DockStyle)
        Me.uiStatusfoo.Enabled = CType(resources.GetObject("uiStatusfoo.Enabled"), Boolean)
        Me.uiStatusfoo.Font = CType(resources.GetObject("uiStatusfoo.Font"), System.Drawing.Font)
        Me.uiStatusfoo.ImeMode = CType(resources.GetObject("uiStatusfoo.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiStatusfoo.Location = CType(resources.GetObject("uiStatusfoo.Location"), System.Drawing.Point)
        Me.uiStatusfoo.Name = "uiStatusfoo"
        Me.uiStatusfoo.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.uiStatusPanel})
        Me.uiStatusfoo.RightToLeft = CType(resources.GetObject("uiStatusfoo.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiStatusfoo.ShowPanels = True
        Me.uiStatusfoo.Size = CType(resources.GetObject("uiStatusfoo.Size"), System.Drawing.Size)
        Me.uiStatusfoo.TabIndex = CType(resources.GetObject("uiStatusfoo.TabIndex"), Integer)
        Me.uiStatusfoo.Text = resources.GetString("uiStatusfoo.Text")
        Me.uiStatusfoo.Visible = CType(resources.GetObject("uiStatusfoo.Visible"), Boolean)
        '
        'uiStatusPanel
        '
        Me.uiStatusPanel.Alignment = CType(resources.GetObject("uiStatusPanel.Alignment"), System.Windows.Forms.HorizontalAlignment)
        Me.uiStatusPanel.Icon = CType(resources.GetObject("uiStatusPanel.Icon"), System.Drawing.Icon)
        Me.uiStatusPanel.MinWidth = CType(resources.GetObject("uiStatusPanel.MinWidth"), Integer)
        Me.uiStatusPanel.Text = resources.GetString("uiStatusPanel.Text")
        Me.uiStatusPanel.ToolTipText = resources.GetString("uiStatusPanel.ToolTipText")
        Me.uiStatusPanel.Width = CType(resources.GetObject("uiStatusPanel.Width"), Integer)
        '
        'uiMessageLbl
        '
        Me.uiMessageLbl.AccessibleDescription = resources.GetString("uiMessageLbl.AccessibleDescription")
        Me.uiMessageLbl.AccessibleName = resources.GetString("uiMessageLbl.AccessibleName")
        Me.uiMessageLbl.Anchor = CType(resources.GetObject("uiMessageLbl.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiMessageLbl.AutoSize = CType(resources.GetObject("uiMessageLbl.AutoSize"), Boolean)
        Me.uiMessageLbl.Dock = CType(resources.GetObject("uiMessageLbl.Dock"), System.Windows.Forms.DockStyle)
        Me.uiMessageLbl.Enabled = CType(resources.GetObject("uiMessageLbl.Enabled"), Boolean)
        Me.uiMessageLbl.Font = CType(resources.GetObject("uiMessageLbl.Font"), System.Drawing.Font)
        Me.uiMessageLbl.Image = CType(resources.GetObject("uiMessageLbl.Image"), System.Drawing.Image)
        Me.uiMessageLbl.ImageAlign = CType(resources.GetObject("uiMessageLbl.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiMessageLbl.ImageIndex = CType(resources.GetObject("uiMessageLbl.ImageIndex"), Integer)
        Me.uiMessageLbl.ImeMode = CType(resources.GetObject("uiMessageLbl.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiMessageLbl.Location = CType(resources.GetObject("uiMessageLbl.Location"), System.Drawing.Point)
        Me.uiMessageLbl.Name = "uiMessageLbl"
        Me.uiMessageLbl.RightToLeft = CType(resources.GetObject("uiMessageLbl.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiMessageLbl.Size = CType(resources.GetObject("uiMessageLbl.Size"), System.Drawing.Size)
        Me.uiMessageLbl.TabIndex = CType(resources.GetObject("uiMessageLbl.TabIndex"), Integer)
        Me.uiMessageLbl.Text = resources.GetString("uiMessageLbl.Text")
        Me.uiMessageLbl.TextAlign = CType(resources.GetObject("uiMessageLbl.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiMessageLbl.Visible = CType(resources.GetObject("uiMessageLbl.Visible"), Boolean)
        '
        'uiDetails
        '
        Me.uiDetails.AccessibleDescription = resources.GetString("uiDetails.AccessibleDescription")
        Me.uiDetails.AccessibleName = resources.GetString("uiDetails.AccessibleName")
        Me.uiDetails.Anchor = CType(resources.GetObject("uiDetails.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiDetails.AutoSize = CType(resources.GetObject("uiDetails.AutoSize"), Boolean)
        Me.uiDetails.BackgroundImage = CType(resources.GetObject("uiDetails.BackgroundImage"), System.Drawing.Image)
        Me.uiDetails.BulletIndent = CType(resources.GetObject("uiDetails.BulletIndent"), Integer)
        Me.uiDetails.Dock = CType(resources.GetObject("uiDetails.Dock"), System.Windows.Forms.DockStyle)
        Me.uiDetails.Enabled = CType(resources.GetObject("uiDetails.Enabled"), Boolean)
        Me.uiDetails.Font = CType(resources.GetObject("uiDetails.Font"), System.Drawing.Font)
        Me.uiDetails.ImeMode = CType(resources.GetObject("uiDetails.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiDetails.Location = CType(resources.GetObject("uiDetails.Location"), System.Drawing.Point)
        Me.uiDetails.MaxLength = CType(resources.GetObject("uiDetails.MaxLength"), Integer)
        Me.uiDetails.Multiline = CType(resources.GetObject("uiDetails.Multiline"), Boolean)
        Me.uiDetails.Name = "uiDetails"
        Me.uiDetails.ReadOnly = True
        Me.uiDetails.RightMargin = CType(resources.GetObject("uiDetails.RightMargin"), Integer)
        Me.uiDetails.RightToLeft = CType(resources.GetObject("uiDetails.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiDetails.ScrollBars = CType(resources.GetObject("uiDetails.ScrollBars"), System.Windows.Forms.RichTextBoxScrollBars)
        Me.uiDetails.Size = CType(resources.GetObject("uiDetails.Size"), System.Drawing.Size)
        Me.uiDetails.TabIndex = CType(resources.GetObject("uiDetails.TabIndex"), Integer)
        Me.uiDetails.Text = resources.GetString("uiDetails.Text")
        Me.uiDetails.Visible = CType(resources.GetObject("uiDetails.Visible"), Boolean)
        Me.uiDetails.WordWrap = CType(resources.GetObject("uiDetails.WordWrap"), Boolean)
        Me.uiDetails.ZoomFactor = CType(resources.GetObject("uiDetails.ZoomFactor"), Single)
        '
        'uiShowDetails
        '
        Me.uiShowDetails.AccessibleDescription = resources.GetString("uiShowDetails.AccessibleDescription")
        Me.uiShowDetails.AccessibleName = resources.GetString("uiShowDetails.AccessibleName")
        Me.uiShowDetails.Anchor = CType(resources.GetObject("uiShowDetails.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.uiShowDetails.AutoSize = CType(resources.GetObject("uiShowDetails.AutoSize"), Boolean)
        Me.uiShowDetails.Dock = CType(resources.GetObject("uiShowDetails.Dock"), System.Windows.Forms.DockStyle)
        Me.uiShowDetails.Enabled = CType(resources.GetObject("uiShowDetails.Enabled"), Boolean)
        Me.uiShowDetails.Font = CType(resources.GetObject("uiShowDetails.Font"), System.Drawing.Font)
        Me.uiShowDetails.Image = CType(resources.GetObject("uiShowDetails.Image"), System.Drawing.Image)
        Me.uiShowDetails.ImageAlign = CType(resources.GetObject("uiShowDetails.ImageAlign"), System.Drawing.ContentAlignment)
        Me.uiShowDetails.ImageIndex = CType(resources.GetObject("uiShowDetails.ImageIndex"), Integer)
        Me.uiShowDetails.ImeMode = CType(resources.GetObject("uiShowDetails.ImeMode"), System.Windows.Forms.ImeMode)
        Me.uiShowDetails.LinkArea = CType(resources.GetObject("uiShowDetails.LinkArea"), System.Windows.Forms.LinkArea)
        Me.uiShowDetails.Location = CType(resources.GetObject("uiShowDetails.Location"), System.Drawing.Point)
        Me.uiShowDetails.Name = "uiShowDetails"
        Me.uiShowDetails.RightToLeft = CType(resources.GetObject("uiShowDetails.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.uiShowDetails.Size = CType(resources.GetObject("uiShowDetails.Size"), System.Drawing.Size)
        Me.uiShowDetails.TabIndex = CType(resources.GetObject("uiShowDetails.TabIndex"), Integer)
        Me.uiShowDetails.TabStop = True
        Me.uiShowDetails.Text = resources.GetString("uiShowDetails.Text")
        Me.uiShowDetails.TextAlign = CType(resources.GetObject("uiShowDetails.TextAlign"), System.Drawing.ContentAlignment)
        Me.uiShowDetails.Visible = CType(resources.GetObject("uiShowDetails.Visible"), Boolean)
        '
        'FormUpdates
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.uiMessageLbl)
        Me.Controls.Add(Me.uiStatusfoo)
        Me.Controls.Add(Me.uiCheckForUpdates)
        Me.Controls.Add(Me.uiDownload)
        Me.Controls.Add(Me.uiDetails)
        Me.Controls.Add(Me.uiShowDetails)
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
        Me.Name = "FormUpdates"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ShowInTaskbar = False
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        CType(Me.uiStatusPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
