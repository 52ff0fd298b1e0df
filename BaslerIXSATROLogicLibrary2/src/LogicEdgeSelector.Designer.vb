<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogicEdgeSelector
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

    Friend WithEvents uiGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents uiOK As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiCancel As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiFallingEdge As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiRisingEdge As Basler.IXSATRO.CustomControls.BaslerRadioControl

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LogicEdgeSelector))
        Me.uiGroupBox = New System.Windows.Forms.GroupBox()
        Me.uiFallingEdge = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiRisingEdge = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiOK = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiCancel = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiGroupBox
        '
        Me.uiGroupBox.Controls.Add(Me.uiFallingEdge)
        Me.uiGroupBox.Controls.Add(Me.uiRisingEdge)
        Me.uiGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiGroupBox, "uiGroupBox")
        Me.uiGroupBox.Name = "uiGroupBox"
        Me.uiGroupBox.TabStop = False
        '
        'uiFallingEdge
        '
        resources.ApplyResources(Me.uiFallingEdge, "uiFallingEdge")
        Me.uiFallingEdge.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.High
        Me.uiFallingEdge.Description = ""
        Me.uiFallingEdge.Name = "uiFallingEdge"
        Me.uiFallingEdge.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.Standard
        Me.uiFallingEdge.TabStop = True
        '
        'uiRisingEdge
        '
        resources.ApplyResources(Me.uiRisingEdge, "uiRisingEdge")
        Me.uiRisingEdge.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.High
        Me.uiRisingEdge.Description = ""
        Me.uiRisingEdge.Name = "uiRisingEdge"
        Me.uiRisingEdge.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.Standard
        Me.uiRisingEdge.TabStop = True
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
        'LogicEdgeSelector
        '
        Me.AcceptButton = Me.uiOK
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.uiCancel
        Me.ControlBox = False
        Me.Controls.Add(Me.uiCancel)
        Me.Controls.Add(Me.uiOK)
        Me.Controls.Add(Me.uiGroupBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "LogicEdgeSelector"
        Me.uiGroupBox.ResumeLayout(False)
        Me.uiGroupBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
