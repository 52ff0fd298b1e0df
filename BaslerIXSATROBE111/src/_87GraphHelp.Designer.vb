<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class _87GraphHelp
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(_87GraphHelp))
        Me.uiClose = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.uiImg = New System.Windows.Forms.PictureBox()
        Me.uiImgM = New System.Windows.Forms.PictureBox()
        Me.Panel1.SuspendLayout()
        CType(Me.uiImg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiImgM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uiClose
        '
        Me.uiClose.DialogResult = System.Windows.Forms.DialogResult.OK
        resources.ApplyResources(Me.uiClose, "uiClose")
        Me.uiClose.Name = "uiClose"
        Me.uiClose.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.uiClose)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'uiImg
        '
        resources.ApplyResources(Me.uiImg, "uiImg")
        Me.uiImg.Name = "uiImg"
        Me.uiImg.TabStop = False
        '
        'uiImgM
        '
        resources.ApplyResources(Me.uiImgM, "uiImgM")
        Me.uiImgM.Name = "uiImgM"
        Me.uiImgM.TabStop = False
        '
        '_87GraphHelp
        '
        Me.AcceptButton = Me.uiClose
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ControlBox = False
        Me.Controls.Add(Me.uiImgM)
        Me.Controls.Add(Me.uiImg)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "_87GraphHelp"
        Me.Panel1.ResumeLayout(False)
        CType(Me.uiImg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiImgM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uiClose As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents uiImg As System.Windows.Forms.PictureBox
    Friend WithEvents uiImgM As System.Windows.Forms.PictureBox

End Class
