' Validates the ten logic-timer name fields and fills in the screen's two note labels.
' ControlValidating picks out those fields by name and sends them to TimerName_Validating, which
' turns a blank name into "0" and reruns the control's own validation. All other controls go to
' the base class.
Imports Basler.IXSATRO.MainLibrary

Public Class LogicTimersController
    Inherits BaseSettingsController

#Region " Constants "

    Const EMPTY_TIME_NAME As String = "0"

#End Region

#Region " Constructor and Initialization "

    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

#End Region

#Region " Event Handlers "
    Public Sub TimerName_Validating(ByVal sender As Object, ByVal e As ComponentModel.CancelEventArgs)
        Dim control As CustomControls.BaslerTextBoxAndLabel = CType(sender, CustomControls.BaslerTextBoxAndLabel)
        ' Only empty text or exactly one space counts as blank. Two spaces or other whitespace are
        ' left as typed.
        If (control.Text = " ") Or control.Text = "" Then
            control.Text = EMPTY_TIME_NAME
            control.ValidateData(e)
        End If

    End Sub

    Protected Overrides Sub ControlValidating(ByVal sender As Object, ByVal e As Basler.IXSATRO.MainLibrary.ValidatingEventArgs)
        Select Case CType(sender, System.Windows.Forms.Control).Name
            Case "LogicTimersPanelTimer1Name", "LogicTimersPanelTimer2Name", "LogicTimersPanelTimer3Name", "LogicTimersPanelTimer4Name", "LogicTimersPanelTimer5Name", _
                  "LogicTimersPanelTimer6Name", "LogicTimersPanelTimer7Name", "LogicTimersPanelTimer8Name", "LogicTimersPanelTimer9Name", "LogicTimersPanelTimer10Name"
                ' A new CancelEventArgs starts uncancelled, so only ValidateData on a blank name
                ' can cancel. A non-blank name always sets e.Cancel to False.
                Dim cancelArgs As New System.ComponentModel.CancelEventArgs
                Me.TimerName_Validating(sender, cancelArgs)
                e.Cancel = cancelArgs.Cancel
            Case Else
                MyBase.ControlValidating(sender, e)
        End Select
    End Sub

    Private Sub autogenadded() Handles MyBase.AutoGenControlsAdded
        Dim NoteLabel1 As CustomControls.BaslerLabel = CType(View.ControlTable().Item("NoteLabel1"), CustomControls.BaslerLabel)
        Dim NoteLabel2 As CustomControls.BaslerLabel = CType(View.ControlTable().Item("NoteLabel2"), CustomControls.BaslerLabel)
        NoteLabel1.Text = ml_string(121, "**NOTE:  Values on this screen are not sent to the device with Logic.")
        NoteLabel2.Text = ml_string(122, "These values must be sent using an Upload Settings method.")

    End Sub
#End Region

End Class
