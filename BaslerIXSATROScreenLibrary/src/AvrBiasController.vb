' Manages enabled states and number display for a settings screen. When the generated controls are
' added, it attaches one display conversion to three numeric controls and registers two rule
' checks under the combo names they read. After each controls update, it re-allows negative entry
' on those same three controls. The rule checks read the selected indexes of PanelOutputType and
' PanelContactType to switch groups of loop, variable gain and pulse fields on or off.
' CheckOutputType always ends by running CheckContactType, because the pulse fields depend on both
' selections.
Imports Basler.IXSATRO.MainLibrary

Public Class AvrBiasController
    Inherits BaseSettingsController

    Public Sub New()
        MyBase.New()

    End Sub

    ''' <summary>
    ''' Runs once the base class reports the generated controls exist, so the ControlTable lookups
    ''' in InitPFControlSpecialConversions find their entries; each rule is registered under the
    ''' name of the combo it reads.
    ''' </summary>
    Private Sub AutoGenControlsAdded_Handler() Handles MyBase.AutoGenControlsAdded
        InitPFControlSpecialConversions()
        AddRule("PanelOutputType", AddressOf CheckOutputType)
        AddRule("PanelContactType", AddressOf CheckContactType)
    End Sub

    ''' <summary>
    ''' Runs on every controls update whatever initializedState is, so the negative-sign setting is
    ''' reapplied each time.
    ''' </summary>
    Private Sub ControlsUpdated_Handler(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        InitPFControlOptions()
    End Sub

    ''' <summary>
    ''' Output type index 1 turns on the eight loop and variable gain fields and locks contact type;
    ''' any other index does the reverse.
    ''' </summary>
    Private Sub CheckOutputType()
        Dim isdccontrol As Boolean = (GetSelectedIndex("PanelOutputType") = 1)

        If isdccontrol Then
            SetEnabled("PanelContactType", False)
            SetEnabled("LoopKi", True)
            SetEnabled("LoopKd", True)
            SetEnabled("LoopTd", True)
            SetEnabled("LoopLoopGain", True)

            SetEnabled("VarkVarKi", True)
            SetEnabled("VarkVarKd", True)
            SetEnabled("VarkVarTd", True)
            SetEnabled("VarkVarKg", True)
        Else
            SetEnabled("PanelContactType", True)
            SetEnabled("LoopKi", False)
            SetEnabled("LoopKd", False)
            SetEnabled("LoopTd", False)
            SetEnabled("LoopLoopGain", False)

            SetEnabled("VarkVarKi", False)
            SetEnabled("VarkVarKd", False)
            SetEnabled("VarkVarTd", False)
            SetEnabled("VarkVarKg", False)
        End If

        ' The pulse fields depend on output type as well, so they are re-evaluated after every
        ' output type change.
        CheckContactType()

    End Sub

    Private Sub CheckContactType()
        Dim ispulsecontrol As Boolean = (GetSelectedIndex("PanelContactType") = 0)
        Dim isdccontrol As Boolean = (GetSelectedIndex("PanelOutputType") = 1)

        ' Pulse interval and width are editable only when contact type is not index 0 and output
        ' type is not index 1; for example, contact 1 with output 0 enables them, while contact 1
        ' with output 1 disables them.
        If ispulsecontrol OrElse isdccontrol Then
            SetEnabled("PanelPulseInterval", False)
            SetEnabled("PanelPulseWidth", False)
        Else
            SetEnabled("PanelPulseInterval", True)
            SetEnabled("PanelPulseWidth", True)
        End If

    End Sub

    Private Sub InitPFControlSpecialConversions()
        Dim setPoint As Basler.IXSATRO.CustomControls.INumericControl = _
            DirectCast(View.ControlTable("VarpfSetpoint"), Basler.IXSATRO.CustomControls.INumericControl)
        Dim MaxOffset As Basler.IXSATRO.CustomControls.INumericControl = _
            DirectCast(View.ControlTable("VarpfAnalogMax"), Basler.IXSATRO.CustomControls.INumericControl)
        Dim MinOffset As Basler.IXSATRO.CustomControls.INumericControl = _
            DirectCast(View.ControlTable("VarpfAnalogMin"), Basler.IXSATRO.CustomControls.INumericControl)

        ' The same delegate serves all three controls; DoPFConversion does not consult the
        ' controlName it is given.
        setPoint.AddDisplayUnitDelegate(0, AddressOf DoPFConversion)
        MaxOffset.AddDisplayUnitDelegate(0, AddressOf DoPFConversion)
        MinOffset.AddDisplayUnitDelegate(0, AddressOf DoPFConversion)
    End Sub

    Private Sub InitPFControlOptions()
        Dim setPoint As Basler.IXSATRO.CustomControls.INumericControl = _
          DirectCast(View.ControlTable("VarpfSetpoint"), Basler.IXSATRO.CustomControls.INumericControl)
        Dim MaxOffset As Basler.IXSATRO.CustomControls.INumericControl = _
            DirectCast(View.ControlTable("VarpfAnalogMax"), Basler.IXSATRO.CustomControls.INumericControl)
        Dim MinOffset As Basler.IXSATRO.CustomControls.INumericControl = _
            DirectCast(View.ControlTable("VarpfAnalogMin"), Basler.IXSATRO.CustomControls.INumericControl)

        setPoint.AllowNegativeSign = True
        MaxOffset.AllowNegativeSign = True
        MinOffset.AllowNegativeSign = True
    End Sub

    ''' <summary>
    ''' Forward, a positive value v maps to 1 + v, and zero or a negative value maps to 3 + v, so
    ''' 0.9 becomes 1.9, -0.9 becomes 2.1 and 0 becomes 3. Undo takes the value modulo 2 minus 1,
    ''' which turns 1.9 back into 0.9, 2.1 into -0.9 and 3 into 0. A result of exactly -1, as from 0
    ''' or 2, is replaced by 1.
    ''' </summary>
    Private Function DoPFConversion(ByVal controlName As String, ByVal e As Basler.IXSATRO.CustomControls.SpecialConversionEventArgs) As Double
        Dim returnValue As Double = 1

        If e.Undo Then
            returnValue = (e.Value Mod 2) - 1

            If returnValue = -1 Then
                returnValue = 1
            End If

        ElseIf e.Value > 0 Then
            returnValue = 2 - (1 - e.Value)
        Else
            returnValue = 2 + (1 + e.Value)
        End If

        Return returnValue
    End Function

End Class
