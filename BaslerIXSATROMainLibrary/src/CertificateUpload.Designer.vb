<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CertificateUpload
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CertificateUpload))
        Me.uiCertificateFileGroupBox = New System.Windows.Forms.GroupBox()
        Me.uiPasswordLabel = New System.Windows.Forms.Label()
        Me.uiPassword = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.uiCertificateFileOpen = New System.Windows.Forms.Button()
        Me.uiCertificateFileName = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.uiPrivateKeyGroupBox = New System.Windows.Forms.GroupBox()
        Me.uiPasswordLabel2 = New System.Windows.Forms.Label()
        Me.uiPassword2 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.uiPrivateKeyFileOpen = New System.Windows.Forms.Button()
        Me.uiPrivateKeyFileName = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.uiUpload = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiClose = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiCertFileSelectionGroupBox = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiCertType = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.uiCertificateFileGroupBox.SuspendLayout()
        Me.uiPrivateKeyGroupBox.SuspendLayout()
        Me.uiCertFileSelectionGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiCertificateFileGroupBox
        '
        Me.uiCertificateFileGroupBox.Controls.Add(Me.uiPasswordLabel)
        Me.uiCertificateFileGroupBox.Controls.Add(Me.uiPassword)
        Me.uiCertificateFileGroupBox.Controls.Add(Me.Label1)
        Me.uiCertificateFileGroupBox.Controls.Add(Me.uiCertificateFileOpen)
        Me.uiCertificateFileGroupBox.Controls.Add(Me.uiCertificateFileName)
        Me.uiCertificateFileGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiCertificateFileGroupBox, "uiCertificateFileGroupBox")
        Me.uiCertificateFileGroupBox.Name = "uiCertificateFileGroupBox"
        Me.uiCertificateFileGroupBox.TabStop = False
        '
        'uiPasswordLabel
        '
        resources.ApplyResources(Me.uiPasswordLabel, "uiPasswordLabel")
        Me.uiPasswordLabel.Name = "uiPasswordLabel"
        '
        'uiPassword
        '
        resources.ApplyResources(Me.uiPassword, "uiPassword")
        Me.uiPassword.Name = "uiPassword"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'uiCertificateFileOpen
        '
        resources.ApplyResources(Me.uiCertificateFileOpen, "uiCertificateFileOpen")
        Me.uiCertificateFileOpen.Name = "uiCertificateFileOpen"
        '
        'uiCertificateFileName
        '
        Me.uiCertificateFileName.BackColor = System.Drawing.Color.White
        Me.uiCertificateFileName.Description = ""
        Me.uiCertificateFileName.DeviceData = ""
        Me.uiCertificateFileName.IsValidObject = False
        resources.ApplyResources(Me.uiCertificateFileName, "uiCertificateFileName")
        Me.uiCertificateFileName.Name = "uiCertificateFileName"
        Me.uiCertificateFileName.ReadOnly = True
        '
        'uiPrivateKeyGroupBox
        '
        Me.uiPrivateKeyGroupBox.Controls.Add(Me.uiPasswordLabel2)
        Me.uiPrivateKeyGroupBox.Controls.Add(Me.uiPassword2)
        Me.uiPrivateKeyGroupBox.Controls.Add(Me.Label3)
        Me.uiPrivateKeyGroupBox.Controls.Add(Me.uiPrivateKeyFileOpen)
        Me.uiPrivateKeyGroupBox.Controls.Add(Me.uiPrivateKeyFileName)
        Me.uiPrivateKeyGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiPrivateKeyGroupBox, "uiPrivateKeyGroupBox")
        Me.uiPrivateKeyGroupBox.Name = "uiPrivateKeyGroupBox"
        Me.uiPrivateKeyGroupBox.TabStop = False
        '
        'uiPasswordLabel2
        '
        resources.ApplyResources(Me.uiPasswordLabel2, "uiPasswordLabel2")
        Me.uiPasswordLabel2.Name = "uiPasswordLabel2"
        '
        'uiPassword2
        '
        resources.ApplyResources(Me.uiPassword2, "uiPassword2")
        Me.uiPassword2.Name = "uiPassword2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'uiPrivateKeyFileOpen
        '
        resources.ApplyResources(Me.uiPrivateKeyFileOpen, "uiPrivateKeyFileOpen")
        Me.uiPrivateKeyFileOpen.Name = "uiPrivateKeyFileOpen"
        '
        'uiPrivateKeyFileName
        '
        Me.uiPrivateKeyFileName.BackColor = System.Drawing.Color.White
        Me.uiPrivateKeyFileName.Description = ""
        Me.uiPrivateKeyFileName.DeviceData = ""
        Me.uiPrivateKeyFileName.IsValidObject = False
        resources.ApplyResources(Me.uiPrivateKeyFileName, "uiPrivateKeyFileName")
        Me.uiPrivateKeyFileName.Name = "uiPrivateKeyFileName"
        Me.uiPrivateKeyFileName.ReadOnly = True
        '
        'uiUpload
        '
        resources.ApplyResources(Me.uiUpload, "uiUpload")
        Me.uiUpload.Initialized = False
        Me.uiUpload.Name = "uiUpload"
        Me.uiUpload.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiUpload.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiUpload.PromptOnClick = False
        Me.uiUpload.ShowFailureMessage = False
        '
        'uiClose
        '
        Me.uiClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.uiClose, "uiClose")
        Me.uiClose.Initialized = False
        Me.uiClose.Name = "uiClose"
        Me.uiClose.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiClose.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiClose.PromptOnClick = False
        Me.uiClose.ShowFailureMessage = False
        '
        'uiCertFileSelectionGroupBox
        '
        Me.uiCertFileSelectionGroupBox.Controls.Add(Me.uiCertType)
        Me.uiCertFileSelectionGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiCertFileSelectionGroupBox, "uiCertFileSelectionGroupBox")
        Me.uiCertFileSelectionGroupBox.Name = "uiCertFileSelectionGroupBox"
        Me.uiCertFileSelectionGroupBox.TabStop = False
        '
        'uiCertType
        '
        Me.uiCertType.AutoResize = True
        resources.ApplyResources(Me.uiCertType, "uiCertType")
        Me.uiCertType.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiCertType.ComboBoxMinWidth = 100
        Me.uiCertType.ComboBoxSize = New System.Drawing.Size(120, 21)
        Me.uiCertType.DisabledWhileUpdatingDevice = False
        Me.uiCertType.Name = "uiCertType"
        Me.uiCertType.OldState = Basler.IXSATRO.CustomControls.BaslerControlState.NeverRead
        Me.uiCertType.SelectedIndex = -1
        Me.uiCertType.SelectedItem = Nothing
        Me.uiCertType.Tag1 = Nothing
        '
        'CertificateUpload
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.uiCertFileSelectionGroupBox)
        Me.Controls.Add(Me.uiClose)
        Me.Controls.Add(Me.uiUpload)
        Me.Controls.Add(Me.uiPrivateKeyGroupBox)
        Me.Controls.Add(Me.uiCertificateFileGroupBox)
        Me.Name = "CertificateUpload"
        Me.uiCertificateFileGroupBox.ResumeLayout(False)
        Me.uiCertificateFileGroupBox.PerformLayout()
        Me.uiPrivateKeyGroupBox.ResumeLayout(False)
        Me.uiPrivateKeyGroupBox.PerformLayout()
        Me.uiCertFileSelectionGroupBox.ResumeLayout(False)
        Me.uiCertFileSelectionGroupBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uiCertificateFileGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents uiPasswordLabel As System.Windows.Forms.Label
    Public WithEvents uiPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents uiCertificateFileOpen As System.Windows.Forms.Button
    Friend WithEvents uiCertificateFileName As CustomControls.BaslerTextBox
    Friend WithEvents uiPrivateKeyGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents uiPrivateKeyFileOpen As System.Windows.Forms.Button
    Friend WithEvents uiPrivateKeyFileName As CustomControls.BaslerTextBox
    Friend WithEvents uiUpload As CustomControls.BaslerButton
    Friend WithEvents uiClose As CustomControls.BaslerButton
    Friend WithEvents uiPasswordLabel2 As System.Windows.Forms.Label
    Public WithEvents uiPassword2 As System.Windows.Forms.TextBox
    Friend WithEvents uiCertFileSelectionGroupBox As CustomControls.BaslerGroupBox
    Friend WithEvents uiCertType As CustomControls.BaslerComboBoxAndLabel
End Class
