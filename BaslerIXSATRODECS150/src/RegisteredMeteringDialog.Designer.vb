<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RegisteredMeteringDialog
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RegisteredMeteringDialog))
        Me.uichkEnable = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.uiClose = New System.Windows.Forms.Button()
        Me.uiCancel = New System.Windows.Forms.Button()
        Me.uichkRegisterBinaryPoints = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'uichkEnable
        '
        resources.ApplyResources(Me.uichkEnable, "uichkEnable")
        Me.uichkEnable.Name = "uichkEnable"
        Me.uichkEnable.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'uiClose
        '
        Me.uiClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.uiClose, "uiClose")
        Me.uiClose.Name = "uiClose"
        Me.uiClose.UseVisualStyleBackColor = True
        '
        'uiCancel
        '
        Me.uiCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.uiCancel, "uiCancel")
        Me.uiCancel.Name = "uiCancel"
        Me.uiCancel.UseVisualStyleBackColor = True
        '
        'uichkRegisterBinaryPoints
        '
        resources.ApplyResources(Me.uichkRegisterBinaryPoints, "uichkRegisterBinaryPoints")
        Me.uichkRegisterBinaryPoints.Name = "uichkRegisterBinaryPoints"
        Me.uichkRegisterBinaryPoints.UseVisualStyleBackColor = True
        '
        'RegisteredMeteringDialog
        '
        Me.AcceptButton = Me.uiClose
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.uiCancel
        Me.Controls.Add(Me.uichkRegisterBinaryPoints)
        Me.Controls.Add(Me.uiCancel)
        Me.Controls.Add(Me.uiClose)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.uichkEnable)
        Me.Name = "RegisteredMeteringDialog"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uichkEnable As System.Windows.Forms.CheckBox
    Private WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents uiClose As System.Windows.Forms.Button
    Friend WithEvents uiCancel As System.Windows.Forms.Button
    Private WithEvents uichkRegisterBinaryPoints As System.Windows.Forms.CheckBox
End Class
