Partial Class AppMeterView

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AppMeterView))
        Me.SuspendLayout()
        '
        'AppMeterView
        '
        resources.ApplyResources(Me, "$this")
        Me.Name = "AppMeterView"
        Me.ResumeLayout(False)

    End Sub

End Class
