' Declares a class with a parameterless event and a handler for its own KeyDown.
#Region " Imports "

Imports Basler.DeviceLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO

#End Region

Public Class StyleNumber

    Public Event DebugStyleNumberRequest()

    ''' <summary>
    ''' Handles Me.KeyDown wires this to the class's own key presses; the empty body takes no
    ''' action.
    ''' </summary>
    Private Sub StyleNumber_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    End Sub

End Class
