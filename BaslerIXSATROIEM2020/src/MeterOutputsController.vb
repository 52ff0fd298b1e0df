' Adapts the generic outputs screen. When the relay output mode is A, status outputs 5 to 12 are
' disabled, and each output's status LED is labeled from OutputLabels. Initialize must run first
' because it sets _dgc, which the enabling rule reads.
Imports Basler.IXSATRO.ScreenLibrary

Public Class MeterOutputsController
    Inherits BaseMeterOutputsGenController

#Region "Instance Data"

    Private _dgc As IIEM2020

#End Region

#Region "Constructor"

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Methods Overridden"

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _dgc = DirectCast(app, IIEM2020)
        MyBase.Initialize(app, viewNameSuffix, viewText)

    End Sub

    Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As System.Windows.Forms.Control)
        Select Case ctl.Name
            Case "StatusOutput5", "StatusOutput6", "StatusOutput7", "StatusOutput8", "StatusOutput9", "StatusOutput10", "StatusOutput11", "StatusOutput12"

                ' In any other mode these outputs follow the base rule like the rest.
                If _dgc.MeterRelayOutputs = IIEM2020.RelayOutputsModes.A Then
                    ctl.Enabled = False
                Else
                    MyBase.SetCtlEnabledState_Handler(ctl)
                End If
            Case Else
                MyBase.SetCtlEnabledState_Handler(ctl)
        End Select
    End Sub

    Protected Overrides Sub SetOutputDescriptions(ByVal outputNum As Integer)
        ' Zero-based outputNum 0 labels StatusOutput1 with OutputLabels(0).
        SetDescription(String.Format("StatusOutput{0}", outputNum + 1), outputNum, IoGenApp.OutputLabels)
    End Sub

#End Region

End Class
