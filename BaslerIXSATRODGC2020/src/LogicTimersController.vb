Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls

Public Class LogicTimersController
    Inherits BaseSettingsController

    Const EMPTY_TIME_NAME As String = "0"

#Region "Overrided Methods"

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Public Sub TimerName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim timerNameCntrl As BaslerTextBoxAndLabel = CType(sender, BaslerTextBoxAndLabel)
        ' An empty or single-space name is replaced with "0" and validated again. Any other text
        ' is left untouched and e is not changed.
        If timerNameCntrl.Text = " " Or timerNameCntrl.Text = "" Then
            timerNameCntrl.Text = EMPTY_TIME_NAME
            timerNameCntrl.ValidateData(e)
        End If
    End Sub

    Protected Overrides Sub ControlValidating(ByVal sender As Object, ByVal e As ValidatingEventArgs)

        Select Case CType(sender, System.Windows.Forms.Control).Name
            Case "LogicTimersPanelTimer1Name", "LogicTimersPanelTimer2Name", "LogicTimersPanelTimer3Name", "LogicTimersPanelTimer4Name", "LogicTimersPanelTimer5Name", "LogicTimersPanelTimer6Name", "LogicTimersPanelTimer7Name", "LogicTimersPanelTimer8Name", "LogicTimersPanelTimer9Name", "LogicTimersPanelTimer10Name"
                ' TimerName_Validating takes a CancelEventArgs, so a separate one is made here and
                ' its Cancel result is copied back onto e.
                Dim evnt As New System.ComponentModel.CancelEventArgs
                TimerName_Validating(sender, evnt)
                e.Cancel = evnt.Cancel
            ' Every control other than the timer names keeps the base validation.
            Case Else
                MyBase.ControlValidating(sender, e)
        End Select

    End Sub


#End Region

#Region "Private Methods"

    Private Sub autogenadded() Handles MyBase.AutoGenControlsAdded
        'GetControl Text from the string table. This bypasses the ML controls created for the AutoGenLibrary..
        Dim note1 As BaslerLabel = CType(View.ControlTable.Item("NoteLabel1"), BaslerLabel)
        Dim note2 As BaslerLabel = CType(View.ControlTable.Item("NoteLabel2"), BaslerLabel)
        ' ml_string takes a string-table index and the default English text.
        note1.Text = MLString.ml_string(121, "**NOTE:  Values on this screen are not sent to the device with Logic.")
        note2.Text = MLString.ml_string(122, "These values must be sent using an Upload Settings method.")
    End Sub

#End Region

End Class
