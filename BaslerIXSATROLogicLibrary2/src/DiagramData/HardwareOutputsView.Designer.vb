Namespace DiagramData
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HardwareOutputsView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HardwareOutputsView))
        Me.uiOutputPartID = New System.Windows.Forms.Label()
        Me.uiAutoPartID = New System.Windows.Forms.Label()
        Me.uiPartID = New System.Windows.Forms.Label()
        Me.uiOutputPartIDLabel = New System.Windows.Forms.Label()
        Me.uiAutoPartIDLabel = New System.Windows.Forms.Label()
        Me.uiPartIDLabel = New System.Windows.Forms.Label()
        Me.uiOrGateLabel = New System.Windows.Forms.Label()
        Me.uiConnectorsView = New System.Windows.Forms.ListView()
        Me.uiOutputView = New System.Windows.Forms.ListView()
        Me.uiOutputConnectorsLabel = New System.Windows.Forms.Label()
        Me.uiHardwareOutputLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'uiOutputPartID
        '
        resources.ApplyResources(Me.uiOutputPartID, "uiOutputPartID")
        Me.uiOutputPartID.Name = "uiOutputPartID"
        '
        'uiAutoPartID
        '
        resources.ApplyResources(Me.uiAutoPartID, "uiAutoPartID")
        Me.uiAutoPartID.Name = "uiAutoPartID"
        '
        'uiPartID
        '
        resources.ApplyResources(Me.uiPartID, "uiPartID")
        Me.uiPartID.Name = "uiPartID"
        '
        'uiOutputPartIDLabel
        '
        resources.ApplyResources(Me.uiOutputPartIDLabel, "uiOutputPartIDLabel")
        Me.uiOutputPartIDLabel.Name = "uiOutputPartIDLabel"
        '
        'uiAutoPartIDLabel
        '
        resources.ApplyResources(Me.uiAutoPartIDLabel, "uiAutoPartIDLabel")
        Me.uiAutoPartIDLabel.Name = "uiAutoPartIDLabel"
        '
        'uiPartIDLabel
        '
        resources.ApplyResources(Me.uiPartIDLabel, "uiPartIDLabel")
        Me.uiPartIDLabel.Name = "uiPartIDLabel"
        '
        'uiOrGateLabel
        '
        resources.ApplyResources(Me.uiOrGateLabel, "uiOrGateLabel")
        Me.uiOrGateLabel.Name = "uiOrGateLabel"
        '
        'uiConnectorsView
        '
        resources.ApplyResources(Me.uiConnectorsView, "uiConnectorsView")
        Me.uiConnectorsView.Name = "uiConnectorsView"
        Me.uiConnectorsView.UseCompatibleStateImageBehavior = False
        '
        'uiOutputView
        '
        resources.ApplyResources(Me.uiOutputView, "uiOutputView")
        Me.uiOutputView.Name = "uiOutputView"
        Me.uiOutputView.UseCompatibleStateImageBehavior = False
        '
        'uiOutputConnectorsLabel
        '
        resources.ApplyResources(Me.uiOutputConnectorsLabel, "uiOutputConnectorsLabel")
        Me.uiOutputConnectorsLabel.Name = "uiOutputConnectorsLabel"
        '
        'uiHardwareOutputLabel
        '
        resources.ApplyResources(Me.uiHardwareOutputLabel, "uiHardwareOutputLabel")
        Me.uiHardwareOutputLabel.Name = "uiHardwareOutputLabel"
        '
        'HardwareOutputsView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uiOutputPartID)
        Me.Controls.Add(Me.uiAutoPartID)
        Me.Controls.Add(Me.uiPartID)
        Me.Controls.Add(Me.uiOutputPartIDLabel)
        Me.Controls.Add(Me.uiAutoPartIDLabel)
        Me.Controls.Add(Me.uiPartIDLabel)
        Me.Controls.Add(Me.uiOrGateLabel)
        Me.Controls.Add(Me.uiConnectorsView)
        Me.Controls.Add(Me.uiOutputView)
        Me.Controls.Add(Me.uiOutputConnectorsLabel)
        Me.Controls.Add(Me.uiHardwareOutputLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "HardwareOutputsView"
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiOutputPartID As System.Windows.Forms.Label
    Friend WithEvents uiAutoPartID As System.Windows.Forms.Label
    Friend WithEvents uiPartID As System.Windows.Forms.Label
    Friend WithEvents uiOutputPartIDLabel As System.Windows.Forms.Label
    Friend WithEvents uiAutoPartIDLabel As System.Windows.Forms.Label
    Friend WithEvents uiPartIDLabel As System.Windows.Forms.Label
    Friend WithEvents uiOrGateLabel As System.Windows.Forms.Label
    Friend WithEvents uiConnectorsView As System.Windows.Forms.ListView
    Friend WithEvents uiOutputView As System.Windows.Forms.ListView
    Friend WithEvents uiOutputConnectorsLabel As System.Windows.Forms.Label
    Friend WithEvents uiHardwareOutputLabel As System.Windows.Forms.Label

End Class
End Namespace
