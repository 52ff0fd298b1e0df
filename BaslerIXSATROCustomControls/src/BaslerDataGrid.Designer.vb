<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class BaslerDataGrid
    Inherits DataGridView

#Region " Component Designer generated code "

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            _disposing = disposing
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        '
        'BaslerDataGrid
        '
        Me.BackgroundColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.White
        Me.AlternatingRowsDefaultCellStyle.ForeColor = System.Drawing.Color.Black
        Me.GridColor = System.Drawing.Color.Black
        Me.RowHeadersDefaultCellStyle.BackColor = System.Drawing.Color.White
        Me.RowHeadersDefaultCellStyle.ForeColor = System.Drawing.Color.Black
        Me.RowHeadersDefaultCellStyle.BackColor = System.Drawing.Color.White
        Me.RowHeadersDefaultCellStyle.ForeColor = System.Drawing.Color.Black
        Me.RowHeadersVisible = False
        Me.EnableHeadersVisualStyles = False
    End Sub

#End Region

End Class
