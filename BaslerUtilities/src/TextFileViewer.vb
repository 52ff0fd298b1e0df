''' <summary>
''' Appends text to, or replaces the text of, uiOutput from any thread. When called off the UI
''' thread, each method posts itself back through BeginInvoke with a ModifyOutputText delegate and
''' returns before the text changes.
''' </summary>
Public Class TextFileViewer


    Public Delegate Sub ModifyOutputText(value As String)

    Sub AppendToOutput(value As String)

        If Not Me.InvokeRequired Then

            Me.uiOutput.Text = String.Format("{0}{1}", Me.uiOutput.Text, value)

        Else

            Dim modify As New ModifyOutputText(AddressOf AppendToOutput)
            Me.BeginInvoke(modify, New Object() {value})

        End If

    End Sub

    Sub WriteToOutput(value As String)

        If Not Me.InvokeRequired Then

            Me.uiOutput.Text = value

        Else
            Dim modify As New ModifyOutputText(AddressOf WriteToOutput)
            Me.BeginInvoke(modify, New Object() {value})
        End If

    End Sub

End Class
