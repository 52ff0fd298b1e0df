<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserEventLogFileNameView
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

    Friend WithEvents uiCreateFileName As System.Windows.Forms.Button
    Friend WithEvents uiSave As System.Windows.Forms.Button
    Friend WithEvents uiClose As System.Windows.Forms.Button
    Friend WithEvents uiFileName As System.Windows.Forms.TextBox
    Friend WithEvents uiTempFileWarningLabel As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UserEventLogFileNameView))
        Me.uiCreateFileName = New System.Windows.Forms.Button()
        Me.uiSave = New System.Windows.Forms.Button()
        Me.uiClose = New System.Windows.Forms.Button()
        Me.uiFileName = New System.Windows.Forms.TextBox()
        Me.uiTempFileWarningLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'uiCreateFileName
        '
        resources.ApplyResources(Me.uiCreateFileName, "uiCreateFileName")
        Me.uiCreateFileName.Name = "uiCreateFileName"
        '
        'uiSave
        '
        resources.ApplyResources(Me.uiSave, "uiSave")
        Me.uiSave.Name = "uiSave"
        '
        'uiClose
        '
        resources.ApplyResources(Me.uiClose, "uiClose")
        Me.uiClose.Name = "uiClose"
        '
        'uiFileName
        '
        resources.ApplyResources(Me.uiFileName, "uiFileName")
        Me.uiFileName.Name = "uiFileName"
        '
        'uiTempFileWarningLabel
        '
        resources.ApplyResources(Me.uiTempFileWarningLabel, "uiTempFileWarningLabel")
        Me.uiTempFileWarningLabel.ForeColor = System.Drawing.Color.Red
        Me.uiTempFileWarningLabel.Name = "uiTempFileWarningLabel"
        '
        'UserEventLogFileNameView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.uiTempFileWarningLabel)
        Me.Controls.Add(Me.uiFileName)
        Me.Controls.Add(Me.uiClose)
        Me.Controls.Add(Me.uiSave)
        Me.Controls.Add(Me.uiCreateFileName)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UserEventLogFileNameView"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
