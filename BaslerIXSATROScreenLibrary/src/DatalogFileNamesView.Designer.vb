Imports Basler.IXSATRO.CustomControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DatalogFileNamesView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DatalogFileNamesView))
        Me.uiBaseFileName = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.uiCFGFileName1 = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.uiDATFileName1 = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.BaslerLabel1 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiOK = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiCancel = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.SuspendLayout()
        '
        'uiBaseFileName
        '
        resources.ApplyResources(Me.uiBaseFileName, "uiBaseFileName")
        Me.uiBaseFileName.Description = ""
        Me.uiBaseFileName.DeviceData = ""
        Me.uiBaseFileName.IsValidObject = False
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
        resources.ApplyResources(Me.uiCFGFileName1, "uiCFGFileName1")
        Me.uiCFGFileName1.Description = ""
        Me.uiCFGFileName1.DeviceData = ""
        Me.uiCFGFileName1.IsValidObject = False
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
        resources.ApplyResources(Me.uiDATFileName1, "uiDATFileName1")
        Me.uiDATFileName1.Description = ""
        Me.uiDATFileName1.DeviceData = ""
        Me.uiDATFileName1.IsValidObject = False
        Me.uiDATFileName1.Name = "uiDATFileName1"
        Me.uiDATFileName1.ReadOnly = True
        Me.uiDATFileName1.TabStop = False
        '
        'BaslerLabel1
        '
        resources.ApplyResources(Me.BaslerLabel1, "BaslerLabel1")
        Me.BaslerLabel1.Name = "BaslerLabel1"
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
        'DatalogFileNamesView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ControlBox = False
        Me.Controls.Add(Me.uiCancel)
        Me.Controls.Add(Me.uiOK)
        Me.Controls.Add(Me.BaslerLabel1)
        Me.Controls.Add(Me.uiDATFileName1)
        Me.Controls.Add(Me.uiCFGFileName1)
        Me.Controls.Add(Me.uiBaseFileName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "DatalogFileNamesView"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BaslerLabel1 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiOK As BaslerButton
    Friend WithEvents uiCancel As BaslerButton
    Friend WithEvents uiBaseFileName As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiCFGFileName1 As BaslerTextBox
    Friend WithEvents uiDATFileName1 As BaslerTextBox
End Class
