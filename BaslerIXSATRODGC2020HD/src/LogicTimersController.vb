' Validates the sixteen logic timer name boxes, replacing a blank or whitespace-only name with "0"
' and revalidating it. Every other control goes through the base validation.
Imports System.ComponentModel
Imports Basler.IXSATRO.MainLibrary

Public Class LogicTimersController
    Inherits AppController

    ''' <summary>
    ''' Name substituted when the user leaves a timer name empty.
    ''' </summary>
    Private Const EMPTY_TIME_NAME As String = "0"

    
    Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    #Region " Control Settings "

    Private Sub TimerName_Validating(sender As Object, e As CancelEventArgs)

        Dim textBox As CustomControls.BaslerTextBoxAndLabel = DirectCast(sender, CustomControls.BaslerTextBoxAndLabel)
        If String.IsNullOrWhiteSpace(textBox.Text) Then
            textBox.Text = EMPTY_TIME_NAME
            ' Revalidates the substituted text so the control applies its own checks, and any
            ' cancel it sets flows back through e.
            textBox.ValidateData(e)
        End If
    End Sub

    
    Protected Overrides Sub ControlValidating(sender As Object, e As ValidatingEventArgs)
        Select Case CType(sender, Control).Name
            Case "TimerPnlTimer1Name", "TimerPnlTimer2Name", "TimerPnlTimer3Name", "TimerPnlTimer4Name", "TimerPnlTimer5Name", _
                "TimerPnlTimer6Name", "TimerPnlTimer7Name", "TimerPnlTimer8Name", "TimerPnlTimer9Name", "TimerPnlTimer10Name", _
                "TimerPnlTimer11Name", "TimerPnlTimer12Name", "TimerPnlTimer13Name", "TimerPnlTimer14Name", "TimerPnlTimer15Name", _
                "TimerPnlTimer16Name"

                ' A separate CancelEventArgs fits the helper's signature, and copying its Cancel
                ' back means a failed name check still cancels the original validation.
                Dim c As CancelEventArgs = New CancelEventArgs
                TimerName_Validating(sender, c)
                e.Cancel = c.Cancel

            Case Else
                MyBase.ControlValidating(sender, e)
        End Select
    End Sub

    
    #End Region

End Class
