<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BaslerComboBoxAndLabel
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

    Friend WithEvents uiComboBox As BaslerComboBox
    Friend WithEvents uiLabel As System.Windows.Forms.Label


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BaslerComboBoxAndLabel))
        Me.uiComboBox = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.uiLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'uiComboBox
        '
        resources.ApplyResources(Me.uiComboBox, "uiComboBox")
        Me.uiComboBox.Name = "uiComboBox"
        Me.uiComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'uiLabel
        '
        resources.ApplyResources(Me.uiLabel, "uiLabel")
        Me.uiLabel.Name = "uiLabel"
        '
        'BaslerComboBoxAndLabel
        '
        Me.Controls.Add(Me.uiComboBox)
        Me.Controls.Add(Me.uiLabel)
        Me.Name = "BaslerComboBoxAndLabel"
        resources.ApplyResources(Me, "$this")
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
