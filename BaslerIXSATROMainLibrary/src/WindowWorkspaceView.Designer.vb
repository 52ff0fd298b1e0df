<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WindowWorkspaceView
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WindowWorkspaceView))
    Me.uiDeviceLabel = New System.Windows.Forms.Label
    Me.uiDevice = New System.Windows.Forms.TextBox
    Me.uiScreenResolution = New System.Windows.Forms.TextBox
    Me.uiScreenResolutionLabel = New System.Windows.Forms.Label
    Me.uiPanelsGroup = New System.Windows.Forms.GroupBox
    Me.uiSettingsPanelCheck = New System.Windows.Forms.CheckBox
    Me.uiMeteringPanelCheck = New System.Windows.Forms.CheckBox
    Me.uiSaveLoad = New System.Windows.Forms.Button
    Me.uiCancel = New System.Windows.Forms.Button
    Me.uiApply = New System.Windows.Forms.Button
    Me.uiCommentsLabel = New System.Windows.Forms.Label
    Me.uiComments = New System.Windows.Forms.TextBox
    Me.uiPanelsGroup.SuspendLayout()
    Me.SuspendLayout()
    '
    'uiDeviceLabel
    '
    resources.ApplyResources(Me.uiDeviceLabel, "uiDeviceLabel")
    Me.uiDeviceLabel.Name = "uiDeviceLabel"
    '
    'uiDevice
    '
    resources.ApplyResources(Me.uiDevice, "uiDevice")
    Me.uiDevice.Name = "uiDevice"
    Me.uiDevice.ReadOnly = True
    '
    'uiScreenResolution
    '
    resources.ApplyResources(Me.uiScreenResolution, "uiScreenResolution")
    Me.uiScreenResolution.Name = "uiScreenResolution"
    Me.uiScreenResolution.ReadOnly = True
    '
    'uiScreenResolutionLabel
    '
    resources.ApplyResources(Me.uiScreenResolutionLabel, "uiScreenResolutionLabel")
    Me.uiScreenResolutionLabel.Name = "uiScreenResolutionLabel"
    '
    'uiPanelsGroup
    '
    resources.ApplyResources(Me.uiPanelsGroup, "uiPanelsGroup")
    Me.uiPanelsGroup.Controls.Add(Me.uiSettingsPanelCheck)
    Me.uiPanelsGroup.Controls.Add(Me.uiMeteringPanelCheck)
    Me.uiPanelsGroup.Name = "uiPanelsGroup"
    Me.uiPanelsGroup.TabStop = False
    '
    'uiSettingsPanelCheck
    '
    resources.ApplyResources(Me.uiSettingsPanelCheck, "uiSettingsPanelCheck")
    Me.uiSettingsPanelCheck.Name = "uiSettingsPanelCheck"
    Me.uiSettingsPanelCheck.UseVisualStyleBackColor = True
    '
    'uiMeteringPanelCheck
    '
    resources.ApplyResources(Me.uiMeteringPanelCheck, "uiMeteringPanelCheck")
    Me.uiMeteringPanelCheck.Name = "uiMeteringPanelCheck"
    Me.uiMeteringPanelCheck.UseVisualStyleBackColor = True
    '
    'uiSaveLoad
    '
    resources.ApplyResources(Me.uiSaveLoad, "uiSaveLoad")
    Me.uiSaveLoad.Name = "uiSaveLoad"
    Me.uiSaveLoad.UseVisualStyleBackColor = True
    '
    'uiCancel
    '
    resources.ApplyResources(Me.uiCancel, "uiCancel")
    Me.uiCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.uiCancel.Name = "uiCancel"
    Me.uiCancel.UseVisualStyleBackColor = True
    '
    'uiApply
    '
    resources.ApplyResources(Me.uiApply, "uiApply")
    Me.uiApply.Name = "uiApply"
    Me.uiApply.UseVisualStyleBackColor = True
    '
    'uiCommentsLabel
    '
    resources.ApplyResources(Me.uiCommentsLabel, "uiCommentsLabel")
    Me.uiCommentsLabel.Name = "uiCommentsLabel"
    '
    'uiComments
    '
    resources.ApplyResources(Me.uiComments, "uiComments")
    Me.uiComments.Name = "uiComments"
    '
    'WindowWorkspaceView
    '
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.uiCancel
    Me.ControlBox = False
    Me.Controls.Add(Me.uiComments)
    Me.Controls.Add(Me.uiCommentsLabel)
    Me.Controls.Add(Me.uiApply)
    Me.Controls.Add(Me.uiCancel)
    Me.Controls.Add(Me.uiSaveLoad)
    Me.Controls.Add(Me.uiPanelsGroup)
    Me.Controls.Add(Me.uiScreenResolution)
    Me.Controls.Add(Me.uiScreenResolutionLabel)
    Me.Controls.Add(Me.uiDevice)
    Me.Controls.Add(Me.uiDeviceLabel)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "WindowWorkspaceView"
    Me.ShowInTaskbar = False
    Me.uiPanelsGroup.ResumeLayout(False)
    Me.uiPanelsGroup.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents uiDeviceLabel As System.Windows.Forms.Label
  Friend WithEvents uiDevice As System.Windows.Forms.TextBox
  Friend WithEvents uiScreenResolution As System.Windows.Forms.TextBox
  Friend WithEvents uiScreenResolutionLabel As System.Windows.Forms.Label
  Friend WithEvents uiPanelsGroup As System.Windows.Forms.GroupBox
  Friend WithEvents uiSettingsPanelCheck As System.Windows.Forms.CheckBox
  Friend WithEvents uiMeteringPanelCheck As System.Windows.Forms.CheckBox
  Friend WithEvents uiSaveLoad As System.Windows.Forms.Button
  Friend WithEvents uiCancel As System.Windows.Forms.Button
  Friend WithEvents uiApply As System.Windows.Forms.Button
  Friend WithEvents uiCommentsLabel As System.Windows.Forms.Label
  Friend WithEvents uiComments As System.Windows.Forms.TextBox
End Class
