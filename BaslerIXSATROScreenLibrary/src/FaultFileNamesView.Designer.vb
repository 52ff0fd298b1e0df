<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FaultFileNamesView
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FaultFileNamesView))
        Me.uiBaseFileName = New CustomControls.BaslerTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.uiCFGFileName1 = New CustomControls.BaslerTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.uiDATFileName1 = New CustomControls.BaslerTextBox()
        Me.lblCFGFileName2 = New System.Windows.Forms.Label()
        Me.uiCFGFileName2 = New CustomControls.BaslerTextBox()
        Me.lblDATFileName2 = New System.Windows.Forms.Label()
        Me.uiDATFileName2 = New CustomControls.BaslerTextBox()
        Me.lblFaultSeqFileName = New System.Windows.Forms.Label()
        Me.uiFaultSeqFileName = New CustomControls.BaslerTextBox()
        Me.lblFaultSummaryFileName = New System.Windows.Forms.Label()
        Me.uiFaultSummaryFileName = New CustomControls.BaslerTextBox()
        Me.lblHeaderFileName = New System.Windows.Forms.Label()
        Me.uiHeaderFileName = New CustomControls.BaslerTextBox()
        Me.lblBaseFileNameTitle = New CustomControls.BaslerLabel()
        Me.uiOK = New CustomControls.BaslerButton()
        Me.uiCancel = New CustomControls.BaslerButton()
        Me.SuspendLayout()
        '
        'uiBaseFileName
        '
        Me.uiBaseFileName.Description = ""
        Me.uiBaseFileName.DeviceData = ""
        Me.uiBaseFileName.IsValidObject = False
        resources.ApplyResources(Me.uiBaseFileName, "uiBaseFileName")
        Me.uiBaseFileName.Name = "uiBaseFileName"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'uiCFGFileName1
        '
        Me.uiCFGFileName1.Description = ""
        Me.uiCFGFileName1.DeviceData = ""
        Me.uiCFGFileName1.IsValidObject = False
        resources.ApplyResources(Me.uiCFGFileName1, "uiCFGFileName1")
        Me.uiCFGFileName1.Name = "uiCFGFileName1"
        Me.uiCFGFileName1.ReadOnly = True
        Me.uiCFGFileName1.TabStop = False
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'uiDATFileName1
        '
        Me.uiDATFileName1.Description = ""
        Me.uiDATFileName1.DeviceData = ""
        Me.uiDATFileName1.IsValidObject = False
        resources.ApplyResources(Me.uiDATFileName1, "uiDATFileName1")
        Me.uiDATFileName1.Name = "uiDATFileName1"
        Me.uiDATFileName1.ReadOnly = True
        Me.uiDATFileName1.TabStop = False
        '
        'lblCFGFileName2
        '
        resources.ApplyResources(Me.lblCFGFileName2, "lblCFGFileName2")
        Me.lblCFGFileName2.Name = "lblCFGFileName2"
        '
        'uiCFGFileName2
        '
        Me.uiCFGFileName2.Description = ""
        Me.uiCFGFileName2.DeviceData = ""
        Me.uiCFGFileName2.IsValidObject = False
        resources.ApplyResources(Me.uiCFGFileName2, "uiCFGFileName2")
        Me.uiCFGFileName2.Name = "uiCFGFileName2"
        Me.uiCFGFileName2.ReadOnly = True
        Me.uiCFGFileName2.TabStop = False
        '
        'lblDATFileName2
        '
        resources.ApplyResources(Me.lblDATFileName2, "lblDATFileName2")
        Me.lblDATFileName2.Name = "lblDATFileName2"
        '
        'uiDATFileName2
        '
        Me.uiDATFileName2.Description = ""
        Me.uiDATFileName2.DeviceData = ""
        Me.uiDATFileName2.IsValidObject = False
        resources.ApplyResources(Me.uiDATFileName2, "uiDATFileName2")
        Me.uiDATFileName2.Name = "uiDATFileName2"
        Me.uiDATFileName2.ReadOnly = True
        Me.uiDATFileName2.TabStop = False
        '
        'lblFaultSeqFileName
        '
        resources.ApplyResources(Me.lblFaultSeqFileName, "lblFaultSeqFileName")
        Me.lblFaultSeqFileName.Name = "lblFaultSeqFileName"
        '
        'uiFaultSeqFileName
        '
        Me.uiFaultSeqFileName.Description = ""
        Me.uiFaultSeqFileName.DeviceData = ""
        Me.uiFaultSeqFileName.IsValidObject = False
        resources.ApplyResources(Me.uiFaultSeqFileName, "uiFaultSeqFileName")
        Me.uiFaultSeqFileName.Name = "uiFaultSeqFileName"
        Me.uiFaultSeqFileName.ReadOnly = True
        Me.uiFaultSeqFileName.TabStop = False
        '
        'lblFaultSummaryFileName
        '
        resources.ApplyResources(Me.lblFaultSummaryFileName, "lblFaultSummaryFileName")
        Me.lblFaultSummaryFileName.Name = "lblFaultSummaryFileName"
        '
        'uiFaultSummaryFileName
        '
        Me.uiFaultSummaryFileName.Description = ""
        Me.uiFaultSummaryFileName.DeviceData = ""
        Me.uiFaultSummaryFileName.IsValidObject = False
        resources.ApplyResources(Me.uiFaultSummaryFileName, "uiFaultSummaryFileName")
        Me.uiFaultSummaryFileName.Name = "uiFaultSummaryFileName"
        Me.uiFaultSummaryFileName.ReadOnly = True
        Me.uiFaultSummaryFileName.TabStop = False
        '
        'lblHeaderFileName
        '
        resources.ApplyResources(Me.lblHeaderFileName, "lblHeaderFileName")
        Me.lblHeaderFileName.Name = "lblHeaderFileName"
        '
        'uiHeaderFileName
        '
        Me.uiHeaderFileName.Description = ""
        Me.uiHeaderFileName.DeviceData = ""
        Me.uiHeaderFileName.IsValidObject = False
        resources.ApplyResources(Me.uiHeaderFileName, "uiHeaderFileName")
        Me.uiHeaderFileName.Name = "uiHeaderFileName"
        Me.uiHeaderFileName.ReadOnly = True
        Me.uiHeaderFileName.TabStop = False
        '
        'lblBaseFileNameTitle
        '
        resources.ApplyResources(Me.lblBaseFileNameTitle, "lblBaseFileNameTitle")
        Me.lblBaseFileNameTitle.Name = "lblBaseFileNameTitle"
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
        Me.uiCancel.Initialized = False
        Me.uiCancel.Name = "uiCancel"
        Me.uiCancel.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiCancel.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiCancel.PromptOnClick = False
        Me.uiCancel.ShowFailureMessage = False
        '
        'FaultFileNamesView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ControlBox = False
        Me.Controls.Add(Me.uiCancel)
        Me.Controls.Add(Me.uiOK)
        Me.Controls.Add(Me.lblBaseFileNameTitle)
        Me.Controls.Add(Me.uiFaultSeqFileName)
        Me.Controls.Add(Me.uiFaultSummaryFileName)
        Me.Controls.Add(Me.uiHeaderFileName)
        Me.Controls.Add(Me.uiDATFileName2)
        Me.Controls.Add(Me.uiCFGFileName2)
        Me.Controls.Add(Me.uiDATFileName1)
        Me.Controls.Add(Me.uiCFGFileName1)
        Me.Controls.Add(Me.uiBaseFileName)
        Me.Controls.Add(Me.lblFaultSeqFileName)
        Me.Controls.Add(Me.lblFaultSummaryFileName)
        Me.Controls.Add(Me.lblHeaderFileName)
        Me.Controls.Add(Me.lblDATFileName2)
        Me.Controls.Add(Me.lblCFGFileName2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FaultFileNamesView"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblCFGFileName2 As System.Windows.Forms.Label
    Friend WithEvents lblDATFileName2 As System.Windows.Forms.Label
    Friend WithEvents lblFaultSeqFileName As System.Windows.Forms.Label
    Friend WithEvents lblFaultSummaryFileName As System.Windows.Forms.Label
    Friend WithEvents lblHeaderFileName As System.Windows.Forms.Label
    Friend WithEvents lblBaseFileNameTitle As CustomControls.BaslerLabel
    Friend WithEvents uiOK As CustomControls.BaslerButton
    Friend WithEvents uiCancel As CustomControls.BaslerButton
    Friend WithEvents uiBaseFileName As CustomControls.BaslerTextBox
    Friend WithEvents uiCFGFileName1 As CustomControls.BaslerTextBox
    Friend WithEvents uiDATFileName1 As CustomControls.BaslerTextBox
    Friend WithEvents uiCFGFileName2 As CustomControls.BaslerTextBox
    Friend WithEvents uiDATFileName2 As CustomControls.BaslerTextBox
    Friend WithEvents uiFaultSeqFileName As CustomControls.BaslerTextBox
    Friend WithEvents uiFaultSummaryFileName As CustomControls.BaslerTextBox
    Friend WithEvents uiHeaderFileName As CustomControls.BaslerTextBox
End Class
