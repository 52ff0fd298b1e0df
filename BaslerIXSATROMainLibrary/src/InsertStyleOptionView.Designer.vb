<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InsertStyleOptionView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InsertStyleOptionView))
        Me.uiCancel = New System.Windows.Forms.Button()
        Me.uiOK = New System.Windows.Forms.Button()
        Me.uiOptionLabel = New System.Windows.Forms.Label()
        Me.uiOptionText = New System.Windows.Forms.TextBox()
        Me.ErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uiCancel
        '
        Me.uiCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.uiCancel, "uiCancel")
        Me.uiCancel.Name = "uiCancel"
        Me.uiCancel.UseVisualStyleBackColor = True
        '
        'uiOK
        '
        resources.ApplyResources(Me.uiOK, "uiOK")
        Me.uiOK.Name = "uiOK"
        Me.uiOK.UseVisualStyleBackColor = True
        '
        'uiOptionLabel
        '
        resources.ApplyResources(Me.uiOptionLabel, "uiOptionLabel")
        Me.uiOptionLabel.Name = "uiOptionLabel"
        '
        'uiOptionText
        '
        Me.uiOptionText.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        resources.ApplyResources(Me.uiOptionText, "uiOptionText")
        Me.uiOptionText.Name = "uiOptionText"
        '
        'ErrorProvider
        '
        Me.ErrorProvider.BlinkRate = 500
        Me.ErrorProvider.ContainerControl = Me
        '
        'InsertStyleOptionView
        '
        Me.AcceptButton = Me.uiOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.uiCancel
        Me.ControlBox = False
        Me.Controls.Add(Me.uiOptionText)
        Me.Controls.Add(Me.uiOptionLabel)
        Me.Controls.Add(Me.uiOK)
        Me.Controls.Add(Me.uiCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "InsertStyleOptionView"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiCancel As System.Windows.Forms.Button
    Friend WithEvents uiOK As System.Windows.Forms.Button
    Friend WithEvents uiOptionLabel As System.Windows.Forms.Label
    Friend WithEvents uiOptionText As System.Windows.Forms.TextBox
    Friend WithEvents ErrorProvider As System.Windows.Forms.ErrorProvider
End Class
