<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogicLayerNameEditor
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
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LogicLayerNameEditor))
      Me.uiExitButton = New System.Windows.Forms.Button
      Me.uiNote = New System.Windows.Forms.Label
      Me.uiTabLabel = New System.Windows.Forms.Label
      Me.uiUserTabLabel = New System.Windows.Forms.Label
      Me.SuspendLayout()
      '
      'uiExitButton
      '
      resources.ApplyResources(Me.uiExitButton, "uiExitButton")
      Me.uiExitButton.Name = "uiExitButton"
      Me.uiExitButton.UseVisualStyleBackColor = True
      '
      'uiNote
      '
      resources.ApplyResources(Me.uiNote, "uiNote")
      Me.uiNote.Name = "uiNote"
      '
      'uiTabLabel
      '
      resources.ApplyResources(Me.uiTabLabel, "uiTabLabel")
      Me.uiTabLabel.Name = "uiTabLabel"
      '
      'uiUserTabLabel
      '
      resources.ApplyResources(Me.uiUserTabLabel, "uiUserTabLabel")
      Me.uiUserTabLabel.Name = "uiUserTabLabel"
      '
      'LogicLayerNameEditor
      '
      Me.AcceptButton = Me.uiExitButton
      resources.ApplyResources(Me, "$this")
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.ControlBox = False
      Me.Controls.Add(Me.uiUserTabLabel)
      Me.Controls.Add(Me.uiTabLabel)
      Me.Controls.Add(Me.uiNote)
      Me.Controls.Add(Me.uiExitButton)
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
      Me.Name = "LogicLayerNameEditor"
      Me.ShowInTaskbar = False
      Me.ResumeLayout(False)
      Me.PerformLayout()

    End Sub
    Friend WithEvents uiExitButton As System.Windows.Forms.Button
    Friend WithEvents uiNote As System.Windows.Forms.Label
    Friend WithEvents uiTabLabel As System.Windows.Forms.Label
    Friend WithEvents uiUserTabLabel As System.Windows.Forms.Label
End Class
