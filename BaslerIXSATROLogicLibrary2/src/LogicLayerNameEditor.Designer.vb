<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogicLayerNameEditor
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LogicLayerNameEditor))
        Me.uiSaveButton = New System.Windows.Forms.Button()
        Me.uiNote = New System.Windows.Forms.Label()
        Me.uiTabLabel = New System.Windows.Forms.Label()
        Me.uiUserTabLabel = New System.Windows.Forms.Label()
        Me.uiCancelButton = New System.Windows.Forms.Button()
        Me.ErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uiSaveButton
        '
        resources.ApplyResources(Me.uiSaveButton, "uiSaveButton")
        Me.uiSaveButton.Name = "uiSaveButton"
        Me.uiSaveButton.UseVisualStyleBackColor = True
        '
        'uiNote
        '
        resources.ApplyResources(Me.uiNote, "uiNote")
        Me.uiNote.Name = "uiNote"
        '
        'uiTabLabel
        '
        resources.ApplyResources(Me.uiTabLabel, "uiTabLabel")
        Me.uiTabLabel.Name = "uiTabLabel"
        '
        'uiUserTabLabel
        '
        resources.ApplyResources(Me.uiUserTabLabel, "uiUserTabLabel")
        Me.uiUserTabLabel.Name = "uiUserTabLabel"
        '
        'uiCancelButton
        '
        Me.uiCancelButton.CausesValidation = False
        Me.uiCancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.uiCancelButton, "uiCancelButton")
        Me.uiCancelButton.Name = "uiCancelButton"
        Me.uiCancelButton.UseVisualStyleBackColor = True
        '
        'ErrorProvider
        '
        Me.ErrorProvider.ContainerControl = Me
        '
        'LogicLayerNameEditor
        '
        Me.AcceptButton = Me.uiSaveButton
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.uiCancelButton
        Me.ControlBox = False
        Me.Controls.Add(Me.uiCancelButton)
        Me.Controls.Add(Me.uiUserTabLabel)
        Me.Controls.Add(Me.uiTabLabel)
        Me.Controls.Add(Me.uiNote)
        Me.Controls.Add(Me.uiSaveButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "LogicLayerNameEditor"
        Me.ShowInTaskbar = False
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiSaveButton As System.Windows.Forms.Button
    Friend WithEvents uiNote As System.Windows.Forms.Label
    Friend WithEvents uiTabLabel As System.Windows.Forms.Label
    Friend WithEvents uiUserTabLabel As System.Windows.Forms.Label
    Friend WithEvents uiCancelButton As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider As System.Windows.Forms.ErrorProvider
End Class
