<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FileTransferView
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FileTransferView))
        Me.uiFileDialog = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiFileName = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.uiFileNameLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiSendFileButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiStatusMessage = New System.Windows.Forms.Label()
        Me.uiProgress = New System.Windows.Forms.ProgressBar()
        Me.uiCancelButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiCloseButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiStatusMessage2 = New System.Windows.Forms.Label()
        Me.uiKeyLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiKeyTextBox = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.SuspendLayout()
        '
        'uiFileDialog
        '
        resources.ApplyResources(Me.uiFileDialog, "uiFileDialog")
        Me.uiFileDialog.Initialized = False
        Me.uiFileDialog.Name = "uiFileDialog"
        Me.uiFileDialog.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiFileDialog.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiFileDialog.PromptOnClick = False
        Me.uiFileDialog.ShowFailureMessage = False
        '
        'uiFileName
        '
        resources.ApplyResources(Me.uiFileName, "uiFileName")
        Me.uiFileName.Description = ""
        Me.uiFileName.DeviceData = ""
        Me.uiFileName.IsValidObject = False
        Me.uiFileName.Name = "uiFileName"
        '
        'uiFileNameLabel
        '
        resources.ApplyResources(Me.uiFileNameLabel, "uiFileNameLabel")
        Me.uiFileNameLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiFileNameLabel.Name = "uiFileNameLabel"
        '
        'uiSendFileButton
        '
        resources.ApplyResources(Me.uiSendFileButton, "uiSendFileButton")
        Me.uiSendFileButton.Initialized = False
        Me.uiSendFileButton.Name = "uiSendFileButton"
        Me.uiSendFileButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSendFileButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSendFileButton.PromptOnClick = False
        Me.uiSendFileButton.ShowFailureMessage = False
        '
        'uiStatusMessage
        '
        resources.ApplyResources(Me.uiStatusMessage, "uiStatusMessage")
        Me.uiStatusMessage.Name = "uiStatusMessage"
        '
        'uiProgress
        '
        resources.ApplyResources(Me.uiProgress, "uiProgress")
        Me.uiProgress.Name = "uiProgress"
        '
        'uiCancelButton
        '
        resources.ApplyResources(Me.uiCancelButton, "uiCancelButton")
        Me.uiCancelButton.Initialized = False
        Me.uiCancelButton.Name = "uiCancelButton"
        Me.uiCancelButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiCancelButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiCancelButton.PromptOnClick = False
        Me.uiCancelButton.ShowFailureMessage = False
        '
        'uiCloseButton
        '
        resources.ApplyResources(Me.uiCloseButton, "uiCloseButton")
        Me.uiCloseButton.Initialized = False
        Me.uiCloseButton.Name = "uiCloseButton"
        Me.uiCloseButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiCloseButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiCloseButton.PromptOnClick = False
        Me.uiCloseButton.ShowFailureMessage = False
        '
        'uiStatusMessage2
        '
        resources.ApplyResources(Me.uiStatusMessage2, "uiStatusMessage2")
        Me.uiStatusMessage2.Name = "uiStatusMessage2"
        '
        'uiKeyLabel
        '
        resources.ApplyResources(Me.uiKeyLabel, "uiKeyLabel")
        Me.uiKeyLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiKeyLabel.Name = "uiKeyLabel"
        '
        'uiKeyTextBox
        '
        resources.ApplyResources(Me.uiKeyTextBox, "uiKeyTextBox")
        Me.uiKeyTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.uiKeyTextBox.Description = ""
        Me.uiKeyTextBox.DeviceData = ""
        Me.uiKeyTextBox.IsValidObject = False
        Me.uiKeyTextBox.Name = "uiKeyTextBox"
        '
        'FileTransferView
        '
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.uiStatusMessage2)
        Me.Controls.Add(Me.uiKeyTextBox)
        Me.Controls.Add(Me.uiFileName)
        Me.Controls.Add(Me.uiFileNameLabel)
        Me.Controls.Add(Me.uiKeyLabel)
        Me.Controls.Add(Me.uiCloseButton)
        Me.Controls.Add(Me.uiCancelButton)
        Me.Controls.Add(Me.uiProgress)
        Me.Controls.Add(Me.uiStatusMessage)
        Me.Controls.Add(Me.uiSendFileButton)
        Me.Controls.Add(Me.uiFileDialog)
        Me.MaximizeBox = False
        Me.Name = "FileTransferView"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents uiFileNameLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Private WithEvents uiFileName As Basler.IXSATRO.CustomControls.BaslerTextBox
    Private WithEvents uiStatusMessage As System.Windows.Forms.Label
    Private WithEvents uiProgress As System.Windows.Forms.ProgressBar
    Private WithEvents uiCancelButton As Basler.IXSATRO.CustomControls.BaslerButton
    Private WithEvents uiCloseButton As Basler.IXSATRO.CustomControls.BaslerButton
    Private WithEvents uiStatusMessage2 As System.Windows.Forms.Label
    Private WithEvents uiSendFileButton As Basler.IXSATRO.CustomControls.BaslerButton
    Private WithEvents uiKeyLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Private WithEvents uiKeyTextBox As Basler.IXSATRO.CustomControls.BaslerTextBox
    Private WithEvents uiFileDialog As Basler.IXSATRO.CustomControls.BaslerButton
End Class
