<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlSelecter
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlSelecter))
        Me.uiController = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.BaslerLabel1 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel2 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiScreenObject = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.uiOk = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.BaslerButton2 = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.SuspendLayout()
        '
        'uiController
        '
        resources.ApplyResources(Me.uiController, "uiController")
        Me.uiController.Name = "uiController"
        Me.uiController.OldState = 0
        '
        'BaslerLabel1
        '
        resources.ApplyResources(Me.BaslerLabel1, "BaslerLabel1")
        Me.BaslerLabel1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel1.Name = "BaslerLabel1"
        '
        'BaslerLabel2
        '
        resources.ApplyResources(Me.BaslerLabel2, "BaslerLabel2")
        Me.BaslerLabel2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel2.Name = "BaslerLabel2"
        '
        'uiScreenObject
        '
        resources.ApplyResources(Me.uiScreenObject, "uiScreenObject")
        Me.uiScreenObject.Name = "uiScreenObject"
        Me.uiScreenObject.OldState = 0
        '
        'uiOk
        '
        resources.ApplyResources(Me.uiOk, "uiOk")
        Me.uiOk.Name = "uiOk"
        Me.uiOk.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiOk.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiOk.PromptOnClick = False
        Me.uiOk.ShowFailureMessage = False
        '
        'BaslerButton2
        '
        resources.ApplyResources(Me.BaslerButton2, "BaslerButton2")
        Me.BaslerButton2.Name = "BaslerButton2"
        Me.BaslerButton2.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.BaslerButton2.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.BaslerButton2.PromptOnClick = False
        Me.BaslerButton2.ShowFailureMessage = False
        '
        'ControlSelecter
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.BaslerButton2)
        Me.Controls.Add(Me.uiOk)
        Me.Controls.Add(Me.BaslerLabel2)
        Me.Controls.Add(Me.uiScreenObject)
        Me.Controls.Add(Me.BaslerLabel1)
        Me.Controls.Add(Me.uiController)
        Me.Name = "ControlSelecter"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents BaslerLabel1 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel2 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiOk As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents BaslerButton2 As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiController As Basler.IXSATRO.CustomControls.BaslerComboBox
    Friend WithEvents uiScreenObject As Basler.IXSATRO.CustomControls.BaslerComboBox
End Class
