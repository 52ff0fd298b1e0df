<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogicGateSelector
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LogicGateSelector))
        Me.uiGroupBox = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.uiOK = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiCancel = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.SuspendLayout()
        '
        'uiGroupBox
        '
        Me.uiGroupBox.AccessibleDescription = Nothing
        Me.uiGroupBox.AccessibleName = Nothing
        resources.ApplyResources(Me.uiGroupBox, "uiGroupBox")
        Me.uiGroupBox.BackgroundImage = Nothing
        Me.uiGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiGroupBox.Name = "uiGroupBox"
        Me.uiGroupBox.TabStop = False
        '
        'uiOK
        '
        Me.uiOK.AccessibleDescription = Nothing
        Me.uiOK.AccessibleName = Nothing
        resources.ApplyResources(Me.uiOK, "uiOK")
        Me.uiOK.BackgroundImage = Nothing
        Me.uiOK.Font = Nothing
        Me.uiOK.Name = "uiOK"
        Me.uiOK.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiOK.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiOK.PromptOnClick = False
        Me.uiOK.ShowFailureMessage = False
        '
        'uiCancel
        '
        Me.uiCancel.AccessibleDescription = Nothing
        Me.uiCancel.AccessibleName = Nothing
        resources.ApplyResources(Me.uiCancel, "uiCancel")
        Me.uiCancel.BackgroundImage = Nothing
        Me.uiCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uiCancel.Font = Nothing
        Me.uiCancel.Name = "uiCancel"
        Me.uiCancel.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiCancel.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiCancel.PromptOnClick = False
        Me.uiCancel.ShowFailureMessage = False
        '
        'LogicGateSelector
        '
        Me.AcceptButton = Me.uiOK
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.CancelButton = Me.uiCancel
        Me.ControlBox = False
        Me.Controls.Add(Me.uiCancel)
        Me.Controls.Add(Me.uiOK)
        Me.Controls.Add(Me.uiGroupBox)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.Name = "LogicGateSelector"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uiGroupBox As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiOK As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiCancel As Basler.IXSATRO.CustomControls.BaslerButton

End Class
