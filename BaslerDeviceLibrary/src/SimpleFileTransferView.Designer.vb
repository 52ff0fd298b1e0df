<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SimpleFileTransferView
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents uiStatusMessage As System.Windows.Forms.Label
    Friend WithEvents uiProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents uiCancelButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiCloseButton As Basler.IXSATRO.CustomControls.BaslerButton
    Public WithEvents uiStatusMessage2 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SimpleFileTransferView))
        Me.uiStatusMessage = New System.Windows.Forms.Label()
        Me.uiProgress = New System.Windows.Forms.ProgressBar()
        Me.uiCancelButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiCloseButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiStatusMessage2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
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
        Me.uiCancelButton.Name = "uiCancelButton"
        Me.uiCancelButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiCancelButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiCancelButton.PromptOnClick = False
        Me.uiCancelButton.ShowFailureMessage = False
        '
        'uiCloseButton
        '
        resources.ApplyResources(Me.uiCloseButton, "uiCloseButton")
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
        'SimpleFileTransferView
        '
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.uiCloseButton)
        Me.Controls.Add(Me.uiCancelButton)
        Me.Controls.Add(Me.uiProgress)
        Me.Controls.Add(Me.uiStatusMessage)
        Me.Controls.Add(Me.uiStatusMessage2)
        Me.MaximizeBox = False
        Me.Name = "SimpleFileTransferView"
        Me.ShowInTaskbar = False
        Me.TabText = "File Transfer Status"
        Me.ResumeLayout(False)

    End Sub

End Class
