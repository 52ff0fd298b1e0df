Namespace DiagramData
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PLCCodeVerificationView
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PLCCodeVerificationView))
		Me.uiPLCCode = New System.Windows.Forms.TextBox()
		Me.uiVerification = New System.Windows.Forms.TextBox()
		Me.uiGenerate = New System.Windows.Forms.Button()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		'
		'uiPLCCode
		'
		resources.ApplyResources(Me.uiPLCCode, "uiPLCCode")
		Me.uiPLCCode.Name = "uiPLCCode"
		'
		'uiVerification
		'
		resources.ApplyResources(Me.uiVerification, "uiVerification")
		Me.uiVerification.Name = "uiVerification"
		Me.uiVerification.ReadOnly = True
		'
		'uiGenerate
		'
		resources.ApplyResources(Me.uiGenerate, "uiGenerate")
		Me.uiGenerate.Name = "uiGenerate"
		Me.uiGenerate.UseVisualStyleBackColor = True
		'
		'Label1
		'
		resources.ApplyResources(Me.Label1, "Label1")
		Me.Label1.Name = "Label1"
		'
		'PLCCodeVerificationView
		'
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.uiGenerate)
		Me.Controls.Add(Me.uiVerification)
		Me.Controls.Add(Me.uiPLCCode)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "PLCCodeVerificationView"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents uiPLCCode As System.Windows.Forms.TextBox
	Friend WithEvents uiVerification As System.Windows.Forms.TextBox
	Friend WithEvents uiGenerate As System.Windows.Forms.Button
	Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
End Namespace
