<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OffPageConnectorInfo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OffPageConnectorInfo))
        Me.uiDetails = New System.Windows.Forms.TextBox
        Me.uiDetailsLabel = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiCurrentName = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiNameLabel = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiCurrentLabel = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiCancel = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiOK = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiOPName = New Basler.IXSATRO.CustomControls.BaslerTextBox
        Me.SuspendLayout()
        '
        'uiDetails
        '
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
        Me.uiCancel.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiCancel.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiCancel.PromptOnClick = False
        Me.uiCancel.ShowFailureMessage = False
        '
        'uiOK
        '
        resources.ApplyResources(Me.uiOK, "uiOK")
        Me.uiOK.Name = "uiOK"
        Me.uiOK.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiOK.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiOK.PromptOnClick = False
        Me.uiOK.ShowFailureMessage = False
        '
        'uiOPName
        '
        Me.uiOPName.DeviceData = ""
        Me.uiOPName.IsValidObject = False
        resources.ApplyResources(Me.uiOPName, "uiOPName")
        Me.uiOPName.Name = "uiOPName"
        '
        'OffPageConnectorInfo
        '
        Me.AcceptButton = Me.uiOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.uiCancel
        Me.ControlBox = False
        Me.Controls.Add(Me.uiDetails)
        Me.Controls.Add(Me.uiDetailsLabel)
        Me.Controls.Add(Me.uiCurrentName)
        Me.Controls.Add(Me.uiNameLabel)
        Me.Controls.Add(Me.uiCurrentLabel)
        Me.Controls.Add(Me.uiCancel)
        Me.Controls.Add(Me.uiOK)
        Me.Controls.Add(Me.uiOPName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Name = "OffPageConnectorInfo"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiDetails As System.Windows.Forms.TextBox
    Friend WithEvents uiDetailsLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiCurrentName As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiNameLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiCurrentLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiCancel As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiOK As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiOPName As Basler.IXSATRO.CustomControls.BaslerTextBox
End Class
