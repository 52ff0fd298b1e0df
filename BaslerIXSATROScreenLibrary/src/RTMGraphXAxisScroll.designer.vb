<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RTMGraphXAxisScroll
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

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents uiRange As System.Windows.Forms.Label
    Friend WithEvents uiXAxisLeftPoint As System.Windows.Forms.NumericUpDown

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RTMGraphXAxisScroll))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.uiRange = New System.Windows.Forms.Label()
        Me.uiXAxisLeftPoint = New System.Windows.Forms.NumericUpDown()
        CType(Me.uiXAxisLeftPoint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'uiRange
        '
        resources.ApplyResources(Me.uiRange, "uiRange")
        Me.uiRange.Name = "uiRange"
        '
        'uiXAxisLeftPoint
        '
        resources.ApplyResources(Me.uiXAxisLeftPoint, "uiXAxisLeftPoint")
        Me.uiXAxisLeftPoint.Name = "uiXAxisLeftPoint"
        '
        'RTMGraphXAxisScroll
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiXAxisLeftPoint)
        Me.Controls.Add(Me.uiRange)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "RTMGraphXAxisScroll"
        Me.ShowInTaskbar = False
        CType(Me.uiXAxisLeftPoint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
