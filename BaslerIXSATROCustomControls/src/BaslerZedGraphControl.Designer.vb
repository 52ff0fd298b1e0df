<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BaslerZedGraphControl
    Inherits ZedGraph.ZedGraphControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BaslerZedGraphControl))
        Me.SuspendLayout()
        '
        'BaslerZedGraphControl
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.IsEnableHPan = False
        Me.IsEnableHZoom = False
        Me.IsEnableVPan = False
        Me.IsEnableVZoom = False
        Me.IsShowContextMenu = False
        Me.Name = "BaslerZedGraphControl"
        Me.ResumeLayout(False)

    End Sub

End Class
