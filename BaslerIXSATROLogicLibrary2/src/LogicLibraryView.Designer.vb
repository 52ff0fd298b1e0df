<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogicLibraryView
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
    Friend WithEvents uiExit As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LogicLibraryView))
        Me.uiExit = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'uiExit
        '
        resources.ApplyResources(Me.uiExit, "uiExit")
        Me.uiExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uiExit.Name = "uiExit"
        '
        'LogicLibraryView
        '
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.uiExit
        Me.Controls.Add(Me.uiExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LogicLibraryView"
        Me.ResumeLayout(False)

    End Sub
End Class
