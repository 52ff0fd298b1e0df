Partial Class BaslerLine
    Inherits System.Windows.Forms.UserControl

    'Overrides of designer functions
    'UserControl overrides dispose to clean up the component list
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required for Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following routine is required for designer
    'Do not modify it with code editor
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BaslerLine))
        Me.SuspendLayout()
        '
        'BaslerLine
        '
        Me.Name = "BaslerLine"
        resources.ApplyResources(Me, "$this")
        Me.ResumeLayout(False)
    End Sub

End Class
