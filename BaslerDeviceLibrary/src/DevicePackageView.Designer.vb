Imports Basler.IXSATRO.CustomControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DevicePackageView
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

    Friend WithEvents uiFileName As BaslerTextBox
    Friend WithEvents uiFileNameLabel As BaslerLabel
    Friend WithEvents uiOpenPackage As BaslerButton
    Friend WithEvents uiPackageGroup As System.Windows.Forms.GroupBox
    Friend WithEvents uiFileDetailsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents uiStatusGroup As System.Windows.Forms.GroupBox
    Friend WithEvents uiStatusList As System.Windows.Forms.ListBox
    Friend WithEvents uiUploadButton As BaslerButton
    Friend WithEvents uiClose As BaslerButton
    Friend WithEvents uiFileDetails As System.Windows.Forms.TreeView


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DevicePackageView))
        Me.uiFileName = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.uiFileNameLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiOpenPackage = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiPackageGroup = New System.Windows.Forms.GroupBox()
        Me.uiPackageFiles = New Basler.IXSATRO.CustomControls.HMICheckedTreeView()
        Me.uiFileDetailsGroup = New System.Windows.Forms.GroupBox()
        Me.uiFileDetails = New System.Windows.Forms.TreeView()
        Me.uiStatusGroup = New System.Windows.Forms.GroupBox()
        Me.uiStatusList = New System.Windows.Forms.ListBox()
        Me.uiUploadButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiClose = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiPackageGroup.SuspendLayout()
        Me.uiFileDetailsGroup.SuspendLayout()
        Me.uiStatusGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiFileName
        '
        resources.ApplyResources(Me.uiFileName, "uiFileName")
        Me.uiFileName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.uiFileName.Description = ""
        Me.uiFileName.DeviceData = ""
        Me.uiFileName.IsValidObject = False
        Me.uiFileName.Name = "uiFileName"
        Me.uiFileName.ReadOnly = True
        '
        'uiFileNameLabel
        '
        resources.ApplyResources(Me.uiFileNameLabel, "uiFileNameLabel")
        Me.uiFileNameLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiFileNameLabel.Name = "uiFileNameLabel"
        '
        'uiOpenPackage
        '
        resources.ApplyResources(Me.uiOpenPackage, "uiOpenPackage")
        Me.uiOpenPackage.Initialized = False
        Me.uiOpenPackage.Name = "uiOpenPackage"
        Me.uiOpenPackage.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiOpenPackage.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiOpenPackage.PromptOnClick = False
        Me.uiOpenPackage.ShowFailureMessage = False
        '
        'uiPackageGroup
        '
        resources.ApplyResources(Me.uiPackageGroup, "uiPackageGroup")
        Me.uiPackageGroup.Controls.Add(Me.uiPackageFiles)
        Me.uiPackageGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiPackageGroup.Name = "uiPackageGroup"
        Me.uiPackageGroup.TabStop = False
        '
        'uiPackageFiles
        '
        Me.uiPackageFiles.AllowSubNodeSelect = True
        resources.ApplyResources(Me.uiPackageFiles, "uiPackageFiles")
        Me.uiPackageFiles.Name = "uiPackageFiles"
        Me.uiPackageFiles.ProgramUpdating = False
        '
        'uiFileDetailsGroup
        '
        resources.ApplyResources(Me.uiFileDetailsGroup, "uiFileDetailsGroup")
        Me.uiFileDetailsGroup.Controls.Add(Me.uiFileDetails)
        Me.uiFileDetailsGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiFileDetailsGroup.Name = "uiFileDetailsGroup"
        Me.uiFileDetailsGroup.TabStop = False
        '
        'uiFileDetails
        '
        Me.uiFileDetails.BackColor = System.Drawing.SystemColors.Window
        Me.uiFileDetails.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.uiFileDetails, "uiFileDetails")
        Me.uiFileDetails.ItemHeight = 16
        Me.uiFileDetails.Name = "uiFileDetails"
        Me.uiFileDetails.PathSeparator = "."
        '
        'uiStatusGroup
        '
        resources.ApplyResources(Me.uiStatusGroup, "uiStatusGroup")
        Me.uiStatusGroup.Controls.Add(Me.uiStatusList)
        Me.uiStatusGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiStatusGroup.Name = "uiStatusGroup"
        Me.uiStatusGroup.TabStop = False
        '
        'uiStatusList
        '
        Me.uiStatusList.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.uiStatusList, "uiStatusList")
        Me.uiStatusList.Name = "uiStatusList"
        '
        'uiUploadButton
        '
        resources.ApplyResources(Me.uiUploadButton, "uiUploadButton")
        Me.uiUploadButton.Initialized = False
        Me.uiUploadButton.Name = "uiUploadButton"
        Me.uiUploadButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiUploadButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiUploadButton.PromptOnClick = False
        Me.uiUploadButton.ShowFailureMessage = False
        '
        'uiClose
        '
        resources.ApplyResources(Me.uiClose, "uiClose")
        Me.uiClose.Initialized = False
        Me.uiClose.Name = "uiClose"
        Me.uiClose.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiClose.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiClose.PromptOnClick = False
        Me.uiClose.ShowFailureMessage = False
        '
        'DevicePackageView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ControlBox = False
        Me.Controls.Add(Me.uiClose)
        Me.Controls.Add(Me.uiUploadButton)
        Me.Controls.Add(Me.uiStatusGroup)
        Me.Controls.Add(Me.uiFileDetailsGroup)
        Me.Controls.Add(Me.uiPackageGroup)
        Me.Controls.Add(Me.uiOpenPackage)
        Me.Controls.Add(Me.uiFileName)
        Me.Controls.Add(Me.uiFileNameLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "DevicePackageView"
        Me.ShowInTaskbar = False
        Me.uiPackageGroup.ResumeLayout(False)
        Me.uiFileDetailsGroup.ResumeLayout(False)
        Me.uiStatusGroup.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiPackageFiles As IXSATRO.CustomControls.HMICheckedTreeView
End Class
