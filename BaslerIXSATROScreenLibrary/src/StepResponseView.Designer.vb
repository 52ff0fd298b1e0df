Partial Friend Class StepResponseView
    Inherits Basler.IXSATRO.MainLibrary.BaseMeterView

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents uiAVRLowerPercent As New CustomControls.NumericTextBox
    Friend WithEvents uiAVRRaisePercent As New CustomControls.NumericTextBox
    Friend WithEvents uiFCRLowerPercent As New CustomControls.NumericTextBox
    Friend WithEvents uiFCRRaisePercent As New CustomControls.NumericTextBox
    Friend WithEvents uiFVRLowerPercent As New CustomControls.NumericTextBox
    Friend WithEvents uiFVRRaisePercent As New CustomControls.NumericTextBox

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
