Option Strict On
Option Explicit On 

Partial Class BaslerResizingRadioControlContainer
    Inherits CustomControls.BaslerRadioControlContainer


    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()

    End Sub

End Class
