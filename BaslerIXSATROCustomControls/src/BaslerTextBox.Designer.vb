Imports System.Diagnostics.CodeAnalysis

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BaslerTextBox
    Inherits System.Windows.Forms.TextBox

    'Control overrides dispose to clean up the component list.
    <DebuggerNonUserCode()> _
    <SuppressMessage("Microsoft.Usage", "CA2213:DisposableFieldsShouldBeDisposed")> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <SuppressMessage("Microsoft.Reliability", "CA2213:DisposableFieldsShouldBeDisposed")> _
    Private components As System.ComponentModel.IContainer

    'Required by the Windows Form Designer
    <DebuggerStepThrough()> _
    <SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")> _
    Private Sub InitializeComponent()
        'You can get to this point and your control will still work with the standard controls. 
        'Then add the objects you need. 
        'IMPORTANT! Set the Text attribute to something
        'Visual studio uses this for things like the wizard button. If it does
        'not have a name, you will throw a meaningful error at the developer.
        Me.Text = "Basler Text Box"
    End Sub

End Class
