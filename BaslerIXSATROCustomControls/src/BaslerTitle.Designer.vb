Imports System.Diagnostics.CodeAnalysis

Partial Class BaslerTitle
    Inherits BaslerLabel

    Private components As System.ComponentModel.IContainer

    ''' <summary> Overrides dispose to clean up any components </summary>
    <DebuggerNonUserCode()> _
    <SuppressMessage("Microsoft.Usage", "CA2213:DisposableFieldsShouldBeDisposed")> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary> Required by the Windows Form Designer </summary>
    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()

    End Sub

End Class
