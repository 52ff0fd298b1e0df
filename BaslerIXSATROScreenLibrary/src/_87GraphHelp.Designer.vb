<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class _87GraphHelp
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(_87GraphHelp))
    Me.uiClose = New System.Windows.Forms.Button()
    Me.SuspendLayout()
    '
    'uiClose
    '
    resources.ApplyResources(Me.uiClose, "uiClose")
    Me.uiClose.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.uiClose.Name = "uiClose"
    Me.uiClose.UseVisualStyleBackColor = True
    '
    '_87GraphHelp
    '
    Me.AcceptButton = Me.uiClose
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.uiClose
    Me.ControlBox = False
    Me.Controls.Add(Me.uiClose)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.Name = "_87GraphHelp"
    Me.ResumeLayout(False)

  End Sub
  Private WithEvents uiClose As System.Windows.Forms.Button
End Class
