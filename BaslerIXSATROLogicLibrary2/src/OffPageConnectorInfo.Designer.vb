<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OffPageConnectorInfo
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing AndAlso Not components Is Nothing Then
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OffPageConnectorInfo))
		Me.uiDetails = New System.Windows.Forms.TextBox
		Me.uiDetailsLabel = New System.Windows.Forms.Label
		Me.uiCurrentName = New System.Windows.Forms.Label
		Me.uiNameLabel = New System.Windows.Forms.Label
		Me.uiCurrentLabel = New System.Windows.Forms.Label
		Me.uiCancel = New System.Windows.Forms.Button
		Me.uiOK = New System.Windows.Forms.Button
		Me.uiOPName = New System.Windows.Forms.TextBox
		Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
		Me.TableLayoutPanel1.SuspendLayout()
		Me.SuspendLayout()
		'
		'uiDetails
		'
		Me.TableLayoutPanel1.SetColumnSpan(Me.uiDetails, 2)
		resources.ApplyResources(Me.uiDetails, "uiDetails")
		Me.uiDetails.Name = "uiDetails"
		'
		'uiDetailsLabel
		'
		resources.ApplyResources(Me.uiDetailsLabel, "uiDetailsLabel")
		Me.uiDetailsLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.uiDetailsLabel.Name = "uiDetailsLabel"
		'
		'uiCurrentName
		'
		resources.ApplyResources(Me.uiCurrentName, "uiCurrentName")
		Me.uiCurrentName.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.uiCurrentName.Name = "uiCurrentName"
		'
		'uiNameLabel
		'
		resources.ApplyResources(Me.uiNameLabel, "uiNameLabel")
		Me.uiNameLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.uiNameLabel.Name = "uiNameLabel"
		'
		'uiCurrentLabel
		'
		resources.ApplyResources(Me.uiCurrentLabel, "uiCurrentLabel")
		Me.uiCurrentLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.uiCurrentLabel.Name = "uiCurrentLabel"
		'
		'uiCancel
		'
		Me.uiCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		resources.ApplyResources(Me.uiCancel, "uiCancel")
		Me.uiCancel.Name = "uiCancel"
		'
		'uiOK
		'
		resources.ApplyResources(Me.uiOK, "uiOK")
		Me.uiOK.Name = "uiOK"
		'
		'uiOPName
		'
		Me.TableLayoutPanel1.SetColumnSpan(Me.uiOPName, 2)
		resources.ApplyResources(Me.uiOPName, "uiOPName")
		Me.uiOPName.Name = "uiOPName"
		'
		'TableLayoutPanel1
		'
		resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
		Me.TableLayoutPanel1.Controls.Add(Me.uiCurrentLabel, 0, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.uiDetails, 0, 6)
		Me.TableLayoutPanel1.Controls.Add(Me.uiCurrentName, 0, 1)
		Me.TableLayoutPanel1.Controls.Add(Me.uiDetailsLabel, 0, 5)
		Me.TableLayoutPanel1.Controls.Add(Me.uiNameLabel, 0, 2)
		Me.TableLayoutPanel1.Controls.Add(Me.uiCancel, 1, 4)
		Me.TableLayoutPanel1.Controls.Add(Me.uiOPName, 0, 3)
		Me.TableLayoutPanel1.Controls.Add(Me.uiOK, 0, 4)
		Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
		'
		'OffPageConnectorInfo
		'
		Me.AcceptButton = Me.uiOK
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.CancelButton = Me.uiCancel
		Me.ControlBox = False
		Me.Controls.Add(Me.TableLayoutPanel1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "OffPageConnectorInfo"
		Me.ShowInTaskbar = False
		Me.TableLayoutPanel1.ResumeLayout(False)
		Me.TableLayoutPanel1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents uiDetails As System.Windows.Forms.TextBox
	Friend WithEvents uiDetailsLabel As System.Windows.Forms.Label
	Friend WithEvents uiCurrentName As System.Windows.Forms.Label
	Friend WithEvents uiNameLabel As System.Windows.Forms.Label
	Friend WithEvents uiCurrentLabel As System.Windows.Forms.Label
	Friend WithEvents uiCancel As System.Windows.Forms.Button
	Friend WithEvents uiOK As System.Windows.Forms.Button
	Friend WithEvents uiOPName As System.Windows.Forms.TextBox
	Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
End Class
