<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FunctionDisabledMessage
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FunctionDisabledMessage))
        Me.uiErrorMessage = New System.Windows.Forms.Label
        Me.uiMainFlow = New System.Windows.Forms.FlowLayoutPanel
        Me.uiHideButton = New System.Windows.Forms.Button
        Me.uiMainFlow.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiErrorMessage
        '
        resources.ApplyResources(Me.uiErrorMessage, "uiErrorMessage")
        Me.uiErrorMessage.MaximumSize = New System.Drawing.Size(380, 0)
        Me.uiErrorMessage.Name = "uiErrorMessage"
        '
        'uiMainFlow
        '
        resources.ApplyResources(Me.uiMainFlow, "uiMainFlow")
        Me.uiMainFlow.Controls.Add(Me.uiErrorMessage)
        Me.uiMainFlow.Controls.Add(Me.uiHideButton)
        Me.uiMainFlow.Name = "uiMainFlow"
        '
        'uiHideButton
        '
        resources.ApplyResources(Me.uiHideButton, "uiHideButton")
        Me.uiHideButton.Name = "uiHideButton"
        Me.uiHideButton.UseVisualStyleBackColor = True
        '
        'FunctionDisabledMessage
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.uiMainFlow)
        Me.MaximumSize = New System.Drawing.Size(400, 10000)
        Me.MinimumSize = New System.Drawing.Size(400, 60)
        Me.Name = "FunctionDisabledMessage"
        Me.uiMainFlow.ResumeLayout(False)
        Me.uiMainFlow.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiErrorMessage As System.Windows.Forms.Label
    Friend WithEvents uiMainFlow As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents uiHideButton As System.Windows.Forms.Button

End Class
