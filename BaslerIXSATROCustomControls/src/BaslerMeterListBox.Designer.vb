<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class BaslerMeterListBox
    Inherits ListBox

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows.Forms Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows.Forms Form Designer
    'It can be modified using the Windows.Forms Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        '
        'BaslerMeterListBox
        '
        Me.SuspendLayout()
        Me.BackColor = System.Drawing.Color.Black
        Me.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Bold)
        Me.ForeColor = System.Drawing.Color.Red
        Me.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.Size = New System.Drawing.Size(318, 264)
        Me.HorizontalScrollbar = True
        Me.ResumeLayout(False)

    End Sub
End Class
