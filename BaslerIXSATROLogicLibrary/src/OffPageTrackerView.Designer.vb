<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OffPageTrackerView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OffPageTrackerView))
        Me.uiInputWhereUsed = New System.Windows.Forms.Label
        Me.uiOutputLabel = New System.Windows.Forms.Label
        Me.uiInputListView = New System.Windows.Forms.ListView
        Me.uiOutputListView = New System.Windows.Forms.ListView
        Me.SuspendLayout()
        '
        'uiInputWhereUsed
        '
        resources.ApplyResources(Me.uiInputWhereUsed, "uiInputWhereUsed")
        Me.uiInputWhereUsed.Name = "uiInputWhereUsed"
        '
        'uiOutputLabel
        '
        resources.ApplyResources(Me.uiOutputLabel, "uiOutputLabel")
        Me.uiOutputLabel.Name = "uiOutputLabel"
        '
        'uiInputListView
        '
        resources.ApplyResources(Me.uiInputListView, "uiInputListView")
        Me.uiInputListView.Name = "uiInputListView"
        Me.uiInputListView.UseCompatibleStateImageBehavior = False
        '
        'uiOutputListView
        '
        resources.ApplyResources(Me.uiOutputListView, "uiOutputListView")
        Me.uiOutputListView.Name = "uiOutputListView"
        Me.uiOutputListView.UseCompatibleStateImageBehavior = False
        '
        'OffPageTrackerView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uiInputWhereUsed)
        Me.Controls.Add(Me.uiOutputLabel)
        Me.Controls.Add(Me.uiInputListView)
        Me.Controls.Add(Me.uiOutputListView)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OffPageTrackerView"
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiInputWhereUsed As System.Windows.Forms.Label
    Friend WithEvents uiOutputLabel As System.Windows.Forms.Label
    Friend WithEvents uiInputListView As System.Windows.Forms.ListView
    Friend WithEvents uiOutputListView As System.Windows.Forms.ListView
End Class
