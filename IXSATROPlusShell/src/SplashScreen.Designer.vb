<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SplashScreen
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
        Me.uiProductName = New System.Windows.Forms.Label()
        Me.uiVersion = New System.Windows.Forms.Label()
        Me.uiCopyright = New System.Windows.Forms.Label()
        Me.uiStatus = New System.Windows.Forms.Label()
        CType(Me.uiLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uiLogo
        '
        Me.uiLogo.Location = New System.Drawing.Point(20, 20)
        Me.uiLogo.Name = "uiLogo"
        Me.uiLogo.Size = New System.Drawing.Size(100, 75)
        Me.uiLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'uiProductName
        '
        Me.uiProductName.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold)
        Me.uiProductName.Location = New System.Drawing.Point(140, 20)
        Me.uiProductName.Name = "uiProductName"
        Me.uiProductName.Size = New System.Drawing.Size(280, 40)
        '
        'uiVersion
        '
        Me.uiVersion.Location = New System.Drawing.Point(140, 70)
        Me.uiVersion.Name = "uiVersion"
        Me.uiVersion.Size = New System.Drawing.Size(280, 20)
        '
        'uiCopyright
        '
        Me.uiCopyright.Location = New System.Drawing.Point(20, 150)
        Me.uiCopyright.Name = "uiCopyright"
        Me.uiCopyright.Size = New System.Drawing.Size(400, 20)
        '
        'uiStatus
        '
        Me.uiStatus.Location = New System.Drawing.Point(20, 180)
        Me.uiStatus.Name = "uiStatus"
        Me.uiStatus.Size = New System.Drawing.Size(400, 20)
        '
        'SplashScreen
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(440, 220)
        Me.Controls.Add(Me.uiLogo)
        Me.Controls.Add(Me.uiProductName)
        Me.Controls.Add(Me.uiVersion)
        Me.Controls.Add(Me.uiCopyright)
        Me.Controls.Add(Me.uiStatus)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "SplashScreen"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        CType(Me.uiLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uiLogo As System.Windows.Forms.PictureBox
    Friend WithEvents uiProductName As System.Windows.Forms.Label
    Friend WithEvents uiVersion As System.Windows.Forms.Label
    Friend WithEvents uiCopyright As System.Windows.Forms.Label
    Friend WithEvents uiStatus As System.Windows.Forms.Label
End Class
