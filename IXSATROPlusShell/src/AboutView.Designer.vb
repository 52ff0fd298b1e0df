<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutView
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.uiLogo = New System.Windows.Forms.PictureBox()
        Me.uiProduct = New System.Windows.Forms.Label()
        Me.uiDescription = New System.Windows.Forms.Label()
        Me.uiCopyright = New System.Windows.Forms.Label()
        Me.uiCompany = New System.Windows.Forms.Label()
        Me.uiWebsite = New System.Windows.Forms.LinkLabel()
        Me.uiBuildInfo = New System.Windows.Forms.TextBox()
        Me.uiShowDetails = New System.Windows.Forms.CheckBox()
        Me.uiShowFullVersions = New System.Windows.Forms.CheckBox()
        Me.uiOK = New System.Windows.Forms.Button()
        CType(Me.uiLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uiLogo
        '
        Me.uiLogo.Location = New System.Drawing.Point(12, 12)
        Me.uiLogo.Name = "uiLogo"
        Me.uiLogo.Size = New System.Drawing.Size(100, 75)
        Me.uiLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'uiProduct
        '
        Me.uiProduct.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.uiProduct.Location = New System.Drawing.Point(124, 12)
        Me.uiProduct.Name = "uiProduct"
        Me.uiProduct.Size = New System.Drawing.Size(400, 24)
        '
        'uiDescription
        '
        Me.uiDescription.Location = New System.Drawing.Point(124, 40)
        Me.uiDescription.Name = "uiDescription"
        Me.uiDescription.Size = New System.Drawing.Size(400, 20)
        '
        'uiCopyright
        '
        Me.uiCopyright.Location = New System.Drawing.Point(124, 64)
        Me.uiCopyright.Name = "uiCopyright"
        Me.uiCopyright.Size = New System.Drawing.Size(400, 20)
        '
        'uiCompany
        '
        Me.uiCompany.Location = New System.Drawing.Point(12, 96)
        Me.uiCompany.Name = "uiCompany"
        Me.uiCompany.Size = New System.Drawing.Size(512, 80)
        '
        'uiWebsite
        '
        Me.uiWebsite.Location = New System.Drawing.Point(12, 178)
        Me.uiWebsite.Name = "uiWebsite"
        Me.uiWebsite.Size = New System.Drawing.Size(512, 20)
        '
        'uiBuildInfo
        '
        Me.uiBuildInfo.Location = New System.Drawing.Point(12, 202)
        Me.uiBuildInfo.Multiline = True
        Me.uiBuildInfo.Name = "uiBuildInfo"
        Me.uiBuildInfo.ReadOnly = True
        Me.uiBuildInfo.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.uiBuildInfo.Size = New System.Drawing.Size(512, 190)
        Me.uiBuildInfo.WordWrap = False
        '
        'uiShowDetails
        '
        Me.uiShowDetails.Location = New System.Drawing.Point(12, 400)
        Me.uiShowDetails.Name = "uiShowDetails"
        Me.uiShowDetails.Size = New System.Drawing.Size(160, 24)
        Me.uiShowDetails.Text = "Show components"
        '
        'uiShowFullVersions
        '
        Me.uiShowFullVersions.Location = New System.Drawing.Point(180, 400)
        Me.uiShowFullVersions.Name = "uiShowFullVersions"
        Me.uiShowFullVersions.Size = New System.Drawing.Size(160, 24)
        Me.uiShowFullVersions.Text = "Show full versions"
        '
        'uiOK
        '
        Me.uiOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.uiOK.Location = New System.Drawing.Point(444, 400)
        Me.uiOK.Name = "uiOK"
        Me.uiOK.Size = New System.Drawing.Size(80, 24)
        Me.uiOK.Text = "OK"
        '
        'AboutView
        '
        Me.AcceptButton = Me.uiOK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.uiOK
        Me.ClientSize = New System.Drawing.Size(536, 436)
        Me.Controls.Add(Me.uiLogo)
        Me.Controls.Add(Me.uiProduct)
        Me.Controls.Add(Me.uiDescription)
        Me.Controls.Add(Me.uiCopyright)
        Me.Controls.Add(Me.uiCompany)
        Me.Controls.Add(Me.uiWebsite)
        Me.Controls.Add(Me.uiBuildInfo)
        Me.Controls.Add(Me.uiShowDetails)
        Me.Controls.Add(Me.uiShowFullVersions)
        Me.Controls.Add(Me.uiOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutView"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.uiLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiLogo As System.Windows.Forms.PictureBox
    Friend WithEvents uiProduct As System.Windows.Forms.Label
    Friend WithEvents uiDescription As System.Windows.Forms.Label
    Friend WithEvents uiCopyright As System.Windows.Forms.Label
    Friend WithEvents uiCompany As System.Windows.Forms.Label
    Friend WithEvents uiWebsite As System.Windows.Forms.LinkLabel
    Friend WithEvents uiBuildInfo As System.Windows.Forms.TextBox
    Friend WithEvents uiShowDetails As System.Windows.Forms.CheckBox
    Friend WithEvents uiShowFullVersions As System.Windows.Forms.CheckBox
    Friend WithEvents uiOK As System.Windows.Forms.Button
End Class
