' Runs the local output meter. Status outputs 5 to 12 are greyed out in relay outputs mode A. Each
' status output is described from the application's output labels.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.ScreenLibrary

Imports System.Resources

Public Class MeterOutputsController
    Inherits BaseMeterOutputsGenController

    ''' <summary>
    ''' The application cast to IDGC2020. It is needed to read the relay outputs mode while enable
    ''' states are being set.
    ''' </summary>
    Private _dgc As IDGC2020

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' This is stored before the base Initialize runs, so _dgc is already set for any work that
        ' follows.
        _dgc = DirectCast(app, IDGC2020)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As System.Windows.Forms.Control)
        Select Case ctl.Name
            Case "StatusOutput5", "StatusOutput6", "StatusOutput7", "StatusOutput8", "StatusOutput9", "StatusOutput10", "StatusOutput11", "StatusOutput12"
                ' Mode A disables outputs 5 through 12 outright. In any other mode these outputs
                ' follow the base enable rule, like outputs 1 to 4.
                If _dgc.MeterRelayOutputs = IDGC2020.RelayOutputsModes.A Then
                    ctl.Enabled = False
                Else
                    MyBase.SetCtlEnabledState_Handler(ctl)
                End If
            Case Else
                MyBase.SetCtlEnabledState_Handler(ctl)
        End Select
    End Sub

    Protected Overrides Sub SetOutputDescriptions(ByVal outputNum As Integer)
        ' outputNum 0 gives StatusOutput1, and its text comes from IoGenApp.OutputLabels at the
        ' same index.
        SetDescription(String.Format("StatusOutput{0}", outputNum + 1), outputNum, IoGenApp.OutputLabels)
    End Sub

End Class
