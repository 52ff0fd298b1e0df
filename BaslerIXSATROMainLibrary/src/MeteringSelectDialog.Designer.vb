<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MeteringSelectDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeteringSelectDialog))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiOkButton = New System.Windows.Forms.Button()
        Me.uiCloseButton = New System.Windows.Forms.Button()
        Me.uiTreeView = New System.Windows.Forms.TreeView()
        Me.uiLabel = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.uiOkButton, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiCloseButton, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'uiOkButton
        '
        resources.ApplyResources(Me.uiOkButton, "uiOkButton")
        Me.uiOkButton.Name = "uiOkButton"
        '
        'uiCloseButton
        '
        resources.ApplyResources(Me.uiCloseButton, "uiCloseButton")
        Me.uiCloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uiCloseButton.Name = "uiCloseButton"
        '
        'uiTreeView
        '
        Me.uiTreeView.CheckBoxes = True
        resources.ApplyResources(Me.uiTreeView, "uiTreeView")
        Me.uiTreeView.Name = "uiTreeView"
        '
        'uiLabel
        '
        resources.ApplyResources(Me.uiLabel, "uiLabel")
        Me.uiLabel.Name = "uiLabel"
        '
        'MeteringSelectDialog
        '
        Me.AcceptButton = Me.uiOkButton
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.uiCloseButton
        Me.Controls.Add(Me.uiLabel)
        Me.Controls.Add(Me.uiTreeView)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MeteringSelectDialog"
        Me.ShowInTaskbar = False
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents uiOkButton As System.Windows.Forms.Button
    Friend WithEvents uiCloseButton As System.Windows.Forms.Button
    Friend WithEvents uiTreeView As System.Windows.Forms.TreeView
    Friend WithEvents uiLabel As System.Windows.Forms.Label

End Class
