<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WindowWorkspaceSetDefault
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WindowWorkspaceSetDefault))
        Me.uiUseDefault = New System.Windows.Forms.RadioButton()
        Me.uiUseSelected = New System.Windows.Forms.RadioButton()
        Me.uiSelectFile = New System.Windows.Forms.Button()
        Me.uiFilename = New System.Windows.Forms.TextBox()
        Me.uiSet = New System.Windows.Forms.Button()
        Me.uiCancel = New System.Windows.Forms.Button()
        Me.uiToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'uiUseDefault
        '
        resources.ApplyResources(Me.uiUseDefault, "uiUseDefault")
        Me.uiUseDefault.Name = "uiUseDefault"
        Me.uiUseDefault.TabStop = True
        Me.uiUseDefault.UseVisualStyleBackColor = True
        '
        'uiUseSelected
        '
        resources.ApplyResources(Me.uiUseSelected, "uiUseSelected")
        Me.uiUseSelected.Name = "uiUseSelected"
        Me.uiUseSelected.TabStop = True
        Me.uiUseSelected.UseVisualStyleBackColor = True
        '
        'uiSelectFile
        '
        resources.ApplyResources(Me.uiSelectFile, "uiSelectFile")
        Me.uiSelectFile.Name = "uiSelectFile"
        Me.uiSelectFile.UseVisualStyleBackColor = True
        '
        'uiFilename
        '
        resources.ApplyResources(Me.uiFilename, "uiFilename")
        Me.uiFilename.Name = "uiFilename"
        Me.uiFilename.ReadOnly = True
        '
        'uiSet
        '
        resources.ApplyResources(Me.uiSet, "uiSet")
        Me.uiSet.Name = "uiSet"
        Me.uiSet.UseVisualStyleBackColor = True
        '
        'uiCancel
        '
        Me.uiCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.uiCancel, "uiCancel")
        Me.uiCancel.Name = "uiCancel"
        Me.uiCancel.UseVisualStyleBackColor = True
        '
        'WindowWorkspaceSetDefault
        '
        Me.AcceptButton = Me.uiSet
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.uiCancel
        Me.ControlBox = False
        Me.Controls.Add(Me.uiCancel)
        Me.Controls.Add(Me.uiSet)
        Me.Controls.Add(Me.uiFilename)
        Me.Controls.Add(Me.uiSelectFile)
        Me.Controls.Add(Me.uiUseSelected)
        Me.Controls.Add(Me.uiUseDefault)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "WindowWorkspaceSetDefault"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiUseDefault As System.Windows.Forms.RadioButton
    Friend WithEvents uiUseSelected As System.Windows.Forms.RadioButton
    Friend WithEvents uiSelectFile As System.Windows.Forms.Button
    Friend WithEvents uiFilename As System.Windows.Forms.TextBox
    Friend WithEvents uiSet As System.Windows.Forms.Button
    Friend WithEvents uiCancel As System.Windows.Forms.Button
    Friend WithEvents uiToolTip As System.Windows.Forms.ToolTip
End Class
