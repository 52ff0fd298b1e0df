<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FilePropertiesView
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

    Friend WithEvents uiDeviceID As CustomControls.BaslerTextBox
    Friend WithEvents uiStationName As CustomControls.BaslerTextBox
    Friend WithEvents uiUserID As CustomControls.BaslerTextBox
    Friend WithEvents uiAdditionalInfo As CustomControls.BaslerTextBox
    Friend WithEvents uiFileComments As System.Windows.Forms.TextBox
    Friend WithEvents uiNameLabel As CustomControls.BaslerLabel
    Friend WithEvents uiDeviceIDLabel As CustomControls.BaslerLabel
    Friend WithEvents uiStationNameLabel As CustomControls.BaslerLabel
    Friend WithEvents uiUserIDLabel As CustomControls.BaslerLabel
    Friend WithEvents uiAdditionalInfoLabel As CustomControls.BaslerLabel
    Friend WithEvents uiFileCommentLabel As CustomControls.BaslerLabel
    Friend WithEvents uiSettingsFile As CustomControls.BaslerTextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FilePropertiesView))
        Me.uiNameLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiSettingsFile = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.uiDeviceID = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.uiDeviceIDLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiStationName = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.uiStationNameLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiUserID = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.uiUserIDLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiAdditionalInfo = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.uiAdditionalInfoLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiFileCommentLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiFileComments = New System.Windows.Forms.TextBox()
        Me.uiOK = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiCancel = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiButtonPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.uiButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiNameLabel
        '
        resources.ApplyResources(Me.uiNameLabel, "uiNameLabel")
        Me.uiNameLabel.Name = "uiNameLabel"
        '
        'uiSettingsFile
        '
        resources.ApplyResources(Me.uiSettingsFile, "uiSettingsFile")
        Me.uiSettingsFile.Description = ""
        Me.uiSettingsFile.DeviceData = ""
        Me.uiSettingsFile.IsValidObject = False
        Me.uiSettingsFile.Name = "uiSettingsFile"
        Me.uiSettingsFile.ReadOnly = True
        Me.uiSettingsFile.TabStop = False
        '
        'uiDeviceID
        '
        resources.ApplyResources(Me.uiDeviceID, "uiDeviceID")
        Me.uiDeviceID.Description = ""
        Me.uiDeviceID.DeviceData = ""
        Me.uiDeviceID.IsValidObject = False
        Me.uiDeviceID.Name = "uiDeviceID"
        Me.uiDeviceID.ReadOnly = True
        Me.uiDeviceID.TabStop = False
        '
        'uiDeviceIDLabel
        '
        resources.ApplyResources(Me.uiDeviceIDLabel, "uiDeviceIDLabel")
        Me.uiDeviceIDLabel.Name = "uiDeviceIDLabel"
        '
        'uiStationName
        '
        resources.ApplyResources(Me.uiStationName, "uiStationName")
        Me.uiStationName.Description = ""
        Me.uiStationName.DeviceData = ""
        Me.uiStationName.IsValidObject = False
        Me.uiStationName.Name = "uiStationName"
        Me.uiStationName.ReadOnly = True
        Me.uiStationName.TabStop = False
        '
        'uiStationNameLabel
        '
        resources.ApplyResources(Me.uiStationNameLabel, "uiStationNameLabel")
        Me.uiStationNameLabel.Name = "uiStationNameLabel"
        '
        'uiUserID
        '
        resources.ApplyResources(Me.uiUserID, "uiUserID")
        Me.uiUserID.Description = ""
        Me.uiUserID.DeviceData = ""
        Me.uiUserID.IsValidObject = False
        Me.uiUserID.Name = "uiUserID"
        Me.uiUserID.ReadOnly = True
        Me.uiUserID.TabStop = False
        '
        'uiUserIDLabel
        '
        resources.ApplyResources(Me.uiUserIDLabel, "uiUserIDLabel")
        Me.uiUserIDLabel.Name = "uiUserIDLabel"
        '
        'uiAdditionalInfo
        '
        resources.ApplyResources(Me.uiAdditionalInfo, "uiAdditionalInfo")
        Me.uiAdditionalInfo.Description = ""
        Me.uiAdditionalInfo.DeviceData = ""
        Me.uiAdditionalInfo.IsValidObject = False
        Me.uiAdditionalInfo.Name = "uiAdditionalInfo"
        '
        'uiAdditionalInfoLabel
        '
        resources.ApplyResources(Me.uiAdditionalInfoLabel, "uiAdditionalInfoLabel")
        Me.uiAdditionalInfoLabel.Name = "uiAdditionalInfoLabel"
        '
        'uiFileCommentLabel
        '
        resources.ApplyResources(Me.uiFileCommentLabel, "uiFileCommentLabel")
        Me.uiFileCommentLabel.Name = "uiFileCommentLabel"
        '
        'uiFileComments
        '
        Me.uiFileComments.AcceptsReturn = True
        resources.ApplyResources(Me.uiFileComments, "uiFileComments")
        Me.uiFileComments.Name = "uiFileComments"
        '
        'uiOK
        '
        resources.ApplyResources(Me.uiOK, "uiOK")
        Me.uiOK.Initialized = False
        Me.uiOK.Name = "uiOK"
        Me.uiOK.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiOK.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiOK.PromptOnClick = False
        Me.uiOK.ShowFailureMessage = False
        '
        'uiCancel
        '
        resources.ApplyResources(Me.uiCancel, "uiCancel")
        Me.uiCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uiCancel.Initialized = False
        Me.uiCancel.Name = "uiCancel"
        Me.uiCancel.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiCancel.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiCancel.PromptOnClick = False
        Me.uiCancel.ShowFailureMessage = False
        '
        'uiButtonPanel
        '
        resources.ApplyResources(Me.uiButtonPanel, "uiButtonPanel")
        Me.uiButtonPanel.Controls.Add(Me.uiOK, 0, 0)
        Me.uiButtonPanel.Controls.Add(Me.uiCancel, 1, 0)
        Me.uiButtonPanel.Name = "uiButtonPanel"
        '
        'FilePropertiesView
        '
        Me.AcceptButton = Me.uiOK
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.uiCancel
        Me.Controls.Add(Me.uiButtonPanel)
        Me.Controls.Add(Me.uiFileComments)
        Me.Controls.Add(Me.uiFileCommentLabel)
        Me.Controls.Add(Me.uiAdditionalInfo)
        Me.Controls.Add(Me.uiAdditionalInfoLabel)
        Me.Controls.Add(Me.uiUserID)
        Me.Controls.Add(Me.uiUserIDLabel)
        Me.Controls.Add(Me.uiStationName)
        Me.Controls.Add(Me.uiStationNameLabel)
        Me.Controls.Add(Me.uiDeviceID)
        Me.Controls.Add(Me.uiDeviceIDLabel)
        Me.Controls.Add(Me.uiSettingsFile)
        Me.Controls.Add(Me.uiNameLabel)
        Me.MinimizeBox = False
        Me.Name = "FilePropertiesView"
        Me.uiButtonPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents uiOK As CustomControls.BaslerButton
    Friend WithEvents uiCancel As CustomControls.BaslerButton
    Friend WithEvents uiButtonPanel As System.Windows.Forms.TableLayoutPanel
End Class
