Public Class LogicLabelController
    Inherits MainLibrary.BaseSettingsController

    Private Sub Me_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded

        Dim explanationLabel As New Windows.Forms.Label

        ' AutoSize lets the label grow to fit both localized lines joined by CRLF.
        explanationLabel.Text = MLString.ml_string(4299, "**NOTE:  Values on this screen are not sent to the device with Logic.") & vbCrLf _
                              & MLString.ml_string(4300, "These values must be sent using an Upload Settings method.")
        explanationLabel.AutoSize = True

        Try
            'Do this first to shift down 40 pixels before adding the note lable
            Dim Shift As Integer = 40
            ' The Title label is not moved, so the note can sit under it in the freed space.
            For Each loopControl As Windows.Forms.Control In View.Controls
                If loopControl.Name <> "Title" Then
                    loopControl.Top += Shift
                End If
            Next

            'Get a Reference to the new title label
            With View.ControlTable.Item("Title")
                'Position the note
                explanationLabel.Top = .Bottom + 10
                ' The note is left-aligned with Title, 10 pixels below it.
                explanationLabel.Left = .Left

            End With

            'Add Note to the View Controls
            View.Controls.Add(explanationLabel)
        Catch

        End Try


    End Sub

End Class
