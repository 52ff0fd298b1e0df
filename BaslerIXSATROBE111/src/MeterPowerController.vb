' Runs the power metering view. Power factor controls are set not to use display range units. On
' each update, each phase's power factor and the total get a LAG or LEAD unit from the sign of the
' matching var reading. The VarPM control is disabled online and offline alike, and every other
' control takes its state from the base controller.
Imports System.Collections.Generic
Imports Basler.IXSATRO.CustomControls
Imports System.Windows.Forms
Imports System.Linq
Public Class MeterPowerController
    Inherits MainLibrary.BaseMeterController
    
#Region "Constants"

    Private Const VarPMA As String = "VarPMA"
    Private Const VarPMB As String = "VarPMB"
    Private Const VarPMC As String = "VarPMC"
    Private Const VarPMTotal As String = "VarPMTotal"
    Private Const VarPM As String = "VarPM"
    Private Const PfA As String = "PfA"
    Private Const PfB As String = "PfB"
    Private Const PfC As String = "PfC"
    Private Const PfTotal As String = "PfTotal"
#End Region ' Constants

    Public Sub New()
        MyBase.New()
    End Sub

#Region "Event Handlers"

    Private Sub AutoGenControlsAdded_Handler() Handles MyBase.AutoGenControlsAdded
        ' Power factor is dimensionless, so these controls skip display range units; the LAG or
        ' LEAD unit is set separately on each update.
        CType(View.ControlTable(PfA), BaslerMeterValue).UseDisplayRangeUnits = False
        CType(View.ControlTable(PfB), BaslerMeterValue).UseDisplayRangeUnits = False
        CType(View.ControlTable(PfC), BaslerMeterValue).UseDisplayRangeUnits = False
        CType(View.ControlTable(PfTotal), BaslerMeterValue).UseDisplayRangeUnits = False
    End Sub

    Private Sub Me_ControlsUpdate(ByVal init As Boolean) Handles MyBase.ControlsUpdated
        UpdateAllPFUnits()     
    End Sub

    Private Sub UpdateAllPFUnits()
        ' Each pair is a power factor control and the var control of the same phase, or the
        ' totals.
        Dim pfCtrsList As New List(Of Tuple(Of Control, Control))
        pfCtrsList.Add(Tuple.Create(View.ControlTable(PfA), View.ControlTable(VarPMA)))
        pfCtrsList.Add(Tuple.Create(View.ControlTable(PfB), View.ControlTable(VarPMB)))
        pfCtrsList.Add(Tuple.Create(View.ControlTable(PfC), View.ControlTable(VarPMC)))
        pfCtrsList.Add(Tuple.Create(View.ControlTable(PfTotal), View.ControlTable(VarPMTotal)))

        For Each item In pfCtrsList
            UpdatePFUnit(item)
        Next
    End Sub

    Private Shared Sub UpdatePFUnit(ByVal item As Tuple(Of Control, Control))
        Dim pf As BaslerMeterValue = CType(item.Item1, BaslerMeterValue)
        Dim varPmMeter As BaslerMeterValue = CType(item.Item2, BaslerMeterValue)

        ' "---" leaves the value at 0, which falls outside the range below, so the unit is
        ' cleared.
        Dim pfvalue As Double = 0
        If pf.Value <> "---" Then
            ' Text with a space, such as "0.85 LAG", is cut to its first token, 0.85. Text that
            ' does not convert to Double throws InvalidCastException.
            If pf.Value.trim.Contains(" ") Then
                pfValue = CType(pf.Value.Split(" "c)(0), Double)
            Else
                pfValue = CType(pf.Value, Double)
            End If
        End If

        Dim Varpmvalue As Double = 0
        If varPmMeter.Value <> "---" Then
            If varPmMeter.Value.trim.Contains(" ") Then
                Varpmvalue = CType(varPmMeter.Value.Split(" "c)(0), Double)
            Else
                Varpmvalue = CType(varPmMeter.Value, Double)
            End If
        End If

        ' Example: PF -0.90 with var 120 gives abs 0.90, in range, var positive, so LAG; var -50
        ' or 0 gives LEAD. PF 0.998 or 0 is out of range, so the unit is blank.
        If IsBetween(Math.Abs(pfValue), 0.0001, 0.995) Then
            If Varpmvalue > 0 Then
                pf.Units = MLString.ml_string(4438, "LAG")
            Else
                pf.Units = MLString.ml_string(4439, "LEAD")
            End If
        Else
            pf.Units = String.Empty
        End If
    End Sub

    Private Shared Function IsBetween(ByVal val As Double, ByVal lower As Double, ByVal upper As Double) As Boolean
        ' Both bounds inclusive; And evaluates both comparisons.
        Return val >= lower And val <= upper
    End Function

#End Region

#Region "Protected Methods"
    Protected Overrides Function GetControlState(ByVal ctl As System.Windows.Forms.Control) As ControlStateEnum
        Dim rtn As ControlStateEnum
        ' Exact name match; every other control, including the per-phase var controls, defers to
        ' the base state.
        If ctl.Name = VarPM Then
            rtn = ControlStateEnum.Disable
        Else
            rtn = MyBase.GetControlState(ctl)
        End If

        Return rtn
    End Function

    Protected Overrides Function GetOfflineControlState(ByVal ctl As Control) As ControlStateEnum
        Dim rtn As ControlStateEnum
        If ctl.Name = VarPM Then
            rtn = ControlStateEnum.Disable
        Else
            rtn = MyBase.GetOfflineControlState(ctl)
        End If

        Return rtn
    End Function

#End Region ' Protected Methods

End Class
