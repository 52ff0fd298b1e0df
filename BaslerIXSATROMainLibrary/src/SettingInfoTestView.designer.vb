Partial Class SettingInfoTestView
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents uiOutput As System.Windows.Forms.RichTextBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingInfoTestView))
        Me.uiOutput = New System.Windows.Forms.RichTextBox()
        Me.SuspendLayout()
        '
        'uiOutput
        '
        Me.uiOutput.BackColor = System.Drawing.Color.DimGray
        Me.uiOutput.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.uiOutput, "uiOutput")
        Me.uiOutput.ForeColor = System.Drawing.Color.White
        Me.uiOutput.Name = "uiOutput"
        '
        'SettingInfoTestView
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiOutput)
        Me.DockAreas = CType(((((WeifenLuo.WinFormsUI.Docking.DockAreas.Float Or WeifenLuo.WinFormsUI.Docking.DockAreas.DockLeft) _
            Or WeifenLuo.WinFormsUI.Docking.DockAreas.DockRight) _
            Or WeifenLuo.WinFormsUI.Docking.DockAreas.DockTop) _
            Or WeifenLuo.WinFormsUI.Docking.DockAreas.DockBottom), WeifenLuo.WinFormsUI.Docking.DockAreas)
        Me.Name = "SettingInfoTestView"
        Me.ResumeLayout(False)

    End Sub
End Class
