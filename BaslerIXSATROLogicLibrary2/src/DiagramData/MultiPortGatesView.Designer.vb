Namespace DiagramData
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MultiPortGatesView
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MultiPortGatesView))
		Me.uiMPGListLabel = New System.Windows.Forms.Label()
		Me.uiMPGListView = New System.Windows.Forms.ListView()
		Me.SuspendLayout()
		'
		'uiMPGListLabel
		'
		resources.ApplyResources(Me.uiMPGListLabel, "uiMPGListLabel")
		Me.uiMPGListLabel.Name = "uiMPGListLabel"
		'
		'uiMPGListView
		'
		resources.ApplyResources(Me.uiMPGListView, "uiMPGListView")
		Me.uiMPGListView.Name = "uiMPGListView"
		Me.uiMPGListView.UseCompatibleStateImageBehavior = False
		'
		'MultiPortGatesView
		'
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.Controls.Add(Me.uiMPGListLabel)
		Me.Controls.Add(Me.uiMPGListView)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "MultiPortGatesView"
		Me.ShowInTaskbar = False
		Me.TopMost = True
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents uiMPGListLabel As System.Windows.Forms.Label
	Friend WithEvents uiMPGListView As System.Windows.Forms.ListView

End Class
End Namespace
