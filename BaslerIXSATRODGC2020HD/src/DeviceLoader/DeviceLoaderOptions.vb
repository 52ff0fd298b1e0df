' Lets the user edit a wait time and a file-name display choice. Callers set the two properties
' before showing the dialog, the Shown handler copies them into the controls, and the Close
' handler writes the edited values back, closing with OK only when the wait text parses as an
' integer.
Imports Basler.IXSATRO.MainLibrary
Imports System.Resources
Imports Basler.IXSATRO.MainShellLibrary

Namespace DeviceLoader
Friend Class DeviceLoaderOptions

    Public Property WaitTime As Integer
    Public Property ShowFileNameOnly As Boolean

    Private Sub uiClose_Click(sender As Object, e As EventArgs) Handles uiClose.Click
        ' Empty or non-numeric text leaves DialogResult unset, so the dialog
        ' stays open.
        Dim waitValue As Integer
        If Not Integer.TryParse(uiWaitForComplete.Text, waitValue) Then Exit Sub
        WaitTime = waitValue
        ' Index 0 maps to False and any other index maps to True, mirroring the mapping in the
        ' Shown handler.
        If uiFileNameOptions.SelectedIndex = 0 Then
            ShowFileNameOnly = False
        Else
            ShowFileNameOnly = True
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' The controls are filled here rather than in the constructor, so property values set after
    ''' construction but before showing are the ones displayed.
    ''' </summary>
    Private Sub DeviceLoaderOptions_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        uiWaitForComplete.Text = WaitTime.ToString
        If ShowFileNameOnly = True Then
            uiFileNameOptions.SelectedIndex = 1
        Else
            uiFileNameOptions.SelectedIndex = 0
        End If
    End Sub
End Class
End Namespace
