' Turns the voltage and current limit controls on or off to match the selected "Type" option, and
' blocks the screen when the tie-breaker style disables it. CheckOutputType runs after every
' controls update and on each selection change. On a selection change it runs before the base
' handler, so the control states already match the new type when that handler runs.
Imports Basler.IXSATRO.MainLibrary

Public Class RemoteSysMgrController
    Inherits AppController

#Region " Fields "
    Private ReadOnly _voltageControls As String()
    Private ReadOnly _currentControls As String()
    Private ReadOnly _voltageCurrentControls As String()
#End Region

#Region " Constructor "
    Public Sub New()
        _voltageControls = New String() {"VoltMin", "VoltMax"}
        _currentControls = New String() {"CurrMin", "CurrMax"}
        _voltageCurrentControls = New String() {"CurrMin", "CurrMax", "VoltMin", "VoltMax"}

    End Sub
#End Region

#Region " Methods "

    Private Sub RemoteSysMgrController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        CheckOutputType()
    End Sub

    ''' <summary>
    ''' Enable states are updated first, so the base handling sees controls that match the newly
    ''' selected type.
    ''' </summary>
    Protected Overrides Sub ControlSelectedIndexChanged(sender As Object, e As EventArgs)
        CheckOutputType()
        MyBase.ControlSelectedIndexChanged(sender, e)
    End Sub

#Region "Set Mode Methods"
    ''' <summary>
    ''' Override to add Tie Breaker specific checks to the normal checks
    ''' </summary>
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.TieBreakerDisable)
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(DisabledForTieBreakerMessage, String.Empty, True)
    End Sub

#End Region

#End Region

#Region " Private Methods "
    ''' <summary>
    ''' All four limit controls are re-enabled first, so a disable left from an earlier type does
    ''' not linger. Index 0 then disables the current limits, 1 disables the voltage limits and 2
    ''' disables all four. Any other index leaves all four enabled.
    ''' </summary>
    Private Sub CheckOutputType()
        SetEnabled(_voltageCurrentControls, True)
        Select Case GetSelectedIndex("Type")
            Case 0
                SetEnabled(_currentControls, False)
            Case 1
                SetEnabled(_voltageControls, False)
            Case 2
                SetEnabled(_voltageCurrentControls, False)
        End Select

    End Sub
#End Region

End Class
