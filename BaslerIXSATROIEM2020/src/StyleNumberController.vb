' Adds device-specific confirmation prompts to the shared style number screen and refreshes its
' controls when the application connection is destroyed.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports System.ComponentModel


Public Class StyleNumberController
    Inherits BaseStyleNumberController

#Region " Construction "

    Public Sub New()

    End Sub

#End Region

#Region " Custom Handlers for MainLibrary StyleNumberController Overrides "

    Protected Overrides ReadOnly Property StyleNumberFirstIndex() As Integer
        Get
            Return 9
        End Get
    End Property

    ''' <summary>
    ''' Only the RS485 and Modem options prompt. Answering No sets e.Cancel so the change can be
    ''' rejected; a Yes answer leaves e as received.
    ''' </summary>
    Protected Overrides Sub StyleComboIndexChanged(ByVal workControl As StyleOptionComboBox, ByVal e As CancelEventArgs)
        Try
            Dim msg As String = String.Empty
            Dim hdr As String = String.Empty
            Dim btn As MessageBoxButtons = MessageBoxButtons.YesNo
            Select Case workControl.OptionName
                Case "RS485"
                    msg = ml_string(1264, "Changing this style option will affect Modbus communications. Verify these settings are still acceptable.")
                    hdr = ml_string(1265, "Internal RS485 Port Change")
                Case "Modem"
                    msg = ml_string(1266, "Changing this style option will affect the Dialout Modem settings.  Verify these settings are still acceptable.")
                    hdr = ml_string(1267, "Internal Dial-Out Modem Port Change")
                ' Any other option returns before the prompt, so no confirmation is asked and
                ' e.Cancel keeps its incoming value.
                Case Else
                    Exit Sub
            End Select

            If msg <> String.Empty AndAlso MessageBox.Show(StyleView, msg, hdr, btn, MessageBoxIcon.Exclamation) = DialogResult.No Then
                e.Cancel = True
            End If

        Catch ex As Exception
            ' Exceptions are logged and swallowed, so a failure while building or showing the
            ' prompt leaves e.Cancel unchanged instead of propagating to the caller.
            Log.Error(ex)
        End Try
    End Sub

    Protected Overrides Sub StyleNumberController_ControlsUpdated(ByVal initializedState As Boolean)
        MyBase.StyleNumberController_ControlsUpdated(initializedState)
    End Sub

    Private Sub App_ConnectionDestroyed() Handles MyBase.AppConnectionDestroyed
        ' Reruns the controls-updated logic with the current Initialized flag so the style
        ' controls are refreshed after the connection is destroyed.
        StyleNumberController_ControlsUpdated(Initialized)
    End Sub

#End Region

End Class
