<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AutoExportMetering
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AutoExportMetering))
        Me.GroupControl1 = New System.Windows.Forms.GroupBox()
        Me.uiChangeDirectory = New System.Windows.Forms.Button()
        Me.uiFilter = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.LabelControl7 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiBaseFileName = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.LabelControl6 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiTotalProgress = New DevExpress.XtraEditors.ProgressBarControl()
        Me.uiUnlimited = New Basler.IXSATRO.CustomControls.BaslerCheckBox()
        Me.LabelControl5 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiExportProgress = New DevExpress.XtraEditors.ProgressBarControl()
        Me.LabelControl4 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.LabelControl3 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiStart = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiInterval = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.uiDirectoryName = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.LabelControl1 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiExport = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.LabelControl2 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiOK = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiDescritiptionLbl = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.GroupControl1.SuspendLayout()
        CType(Me.uiTotalProgress.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiExportProgress.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.uiChangeDirectory)
        Me.GroupControl1.Controls.Add(Me.uiFilter)
        Me.GroupControl1.Controls.Add(Me.LabelControl7)
        Me.GroupControl1.Controls.Add(Me.uiBaseFileName)
        Me.GroupControl1.Controls.Add(Me.LabelControl6)
        Me.GroupControl1.Controls.Add(Me.uiTotalProgress)
        Me.GroupControl1.Controls.Add(Me.uiUnlimited)
        Me.GroupControl1.Controls.Add(Me.LabelControl5)
        Me.GroupControl1.Controls.Add(Me.uiExportProgress)
        Me.GroupControl1.Controls.Add(Me.LabelControl4)
        Me.GroupControl1.Controls.Add(Me.LabelControl3)
        Me.GroupControl1.Controls.Add(Me.uiStart)
        Me.GroupControl1.Controls.Add(Me.uiInterval)
        Me.GroupControl1.Controls.Add(Me.uiDirectoryName)
        Me.GroupControl1.Controls.Add(Me.LabelControl1)
        Me.GroupControl1.Controls.Add(Me.uiExport)
        Me.GroupControl1.Controls.Add(Me.LabelControl2)
        Me.GroupControl1.FlatStyle = System.Windows.Forms.FlatStyle.[System]
        resources.ApplyResources(Me.GroupControl1, "GroupControl1")
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.TabStop = False
        '
        'uiChangeDirectory
        '
        resources.ApplyResources(Me.uiChangeDirectory, "uiChangeDirectory")
        Me.uiChangeDirectory.Name = "uiChangeDirectory"
        '
        'uiFilter
        '
        resources.ApplyResources(Me.uiFilter, "uiFilter")
        Me.uiFilter.Initialized = False
        Me.uiFilter.Name = "uiFilter"
        Me.uiFilter.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiFilter.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiFilter.PromptOnClick = False
        Me.uiFilter.ShowFailureMessage = False
        '
        'LabelControl7
        '
        resources.ApplyResources(Me.LabelControl7, "LabelControl7")
        Me.LabelControl7.Name = "LabelControl7"
        '
        'uiBaseFileName
        '
        Me.uiBaseFileName.Description = ""
        Me.uiBaseFileName.DeviceData = ""
        Me.uiBaseFileName.IsValidObject = False
        resources.ApplyResources(Me.uiBaseFileName, "uiBaseFileName")
        Me.uiBaseFileName.Name = "uiBaseFileName"
        '
        'LabelControl6
        '
        resources.ApplyResources(Me.LabelControl6, "LabelControl6")
        Me.LabelControl6.Name = "LabelControl6"
        '
        'uiTotalProgress
        '
        Me.uiTotalProgress.CausesValidation = False
        resources.ApplyResources(Me.uiTotalProgress, "uiTotalProgress")
        Me.uiTotalProgress.Name = "uiTotalProgress"
        Me.uiTotalProgress.Properties.PercentView = False
        Me.uiTotalProgress.Properties.ProgressViewStyle = DevExpress.XtraEditors.Controls.ProgressViewStyle.[Solid]
        Me.uiTotalProgress.Properties.ReadOnly = True
        Me.uiTotalProgress.Properties.ShowTitle = True
        Me.uiTotalProgress.Properties.Step = 1
        '
        'uiUnlimited
        '
        resources.ApplyResources(Me.uiUnlimited, "uiUnlimited")
        Me.uiUnlimited.Name = "uiUnlimited"
        Me.uiUnlimited.OldState = False
        '
        'LabelControl5
        '
        resources.ApplyResources(Me.LabelControl5, "LabelControl5")
        Me.LabelControl5.Name = "LabelControl5"
        '
        'uiExportProgress
        '
        Me.uiExportProgress.CausesValidation = False
        resources.ApplyResources(Me.uiExportProgress, "uiExportProgress")
        Me.uiExportProgress.Name = "uiExportProgress"
        Me.uiExportProgress.Properties.PercentView = False
        Me.uiExportProgress.Properties.ProgressViewStyle = DevExpress.XtraEditors.Controls.ProgressViewStyle.[Solid]
        Me.uiExportProgress.Properties.ReadOnly = True
        Me.uiExportProgress.Properties.ShowTitle = True
        Me.uiExportProgress.Properties.Step = 1
        '
        'LabelControl4
        '
        resources.ApplyResources(Me.LabelControl4, "LabelControl4")
        Me.LabelControl4.Name = "LabelControl4"
        '
        'LabelControl3
        '
        resources.ApplyResources(Me.LabelControl3, "LabelControl3")
        Me.LabelControl3.Name = "LabelControl3"
        '
        'uiStart
        '
        resources.ApplyResources(Me.uiStart, "uiStart")
        Me.uiStart.Initialized = False
        Me.uiStart.Name = "uiStart"
        Me.uiStart.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiStart.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiStart.PromptOnClick = False
        Me.uiStart.ShowFailureMessage = False
        '
        'uiInterval
        '
        Me.uiInterval.Description = ""
        Me.uiInterval.DeviceData = "30"
        Me.uiInterval.IsValidObject = False
        resources.ApplyResources(Me.uiInterval, "uiInterval")
        Me.uiInterval.Name = "uiInterval"
        '
        'uiDirectoryName
        '
        Me.uiDirectoryName.Description = ""
        Me.uiDirectoryName.DeviceData = ""
        Me.uiDirectoryName.IsValidObject = False
        resources.ApplyResources(Me.uiDirectoryName, "uiDirectoryName")
        Me.uiDirectoryName.Name = "uiDirectoryName"
        Me.uiDirectoryName.ReadOnly = True
        '
        'LabelControl1
        '
        resources.ApplyResources(Me.LabelControl1, "LabelControl1")
        Me.LabelControl1.Name = "LabelControl1"
        '
        'uiExport
        '
        Me.uiExport.Description = ""
        Me.uiExport.DeviceData = "10"
        Me.uiExport.IsValidObject = False
        resources.ApplyResources(Me.uiExport, "uiExport")
        Me.uiExport.Name = "uiExport"
        '
        'LabelControl2
        '
        resources.ApplyResources(Me.LabelControl2, "LabelControl2")
        Me.LabelControl2.Name = "LabelControl2"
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
        'uiDescritiptionLbl
        '
        resources.ApplyResources(Me.uiDescritiptionLbl, "uiDescritiptionLbl")
        Me.uiDescritiptionLbl.Name = "uiDescritiptionLbl"
        '
        'AutoExportMetering
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupControl1)
        Me.Controls.Add(Me.uiDescritiptionLbl)
        Me.Controls.Add(Me.uiOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "AutoExportMetering"
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.uiTotalProgress.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiExportProgress.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiOK As IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiDescritiptionLbl As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents GroupControl1 As System.Windows.Forms.GroupBox
    Friend WithEvents uiFilter As IXSATRO.CustomControls.BaslerButton
    Friend WithEvents LabelControl7 As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiBaseFileName As IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents LabelControl6 As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiTotalProgress As DevExpress.XtraEditors.ProgressBarControl
    Friend WithEvents uiUnlimited As IXSATRO.CustomControls.BaslerCheckBox
    Friend WithEvents LabelControl5 As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiExportProgress As DevExpress.XtraEditors.ProgressBarControl
    Friend WithEvents LabelControl4 As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents LabelControl3 As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiStart As IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiInterval As IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiDirectoryName As IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents LabelControl1 As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiExport As IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents LabelControl2 As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiChangeDirectory As System.Windows.Forms.Button
End Class
