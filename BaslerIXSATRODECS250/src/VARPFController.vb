' Drives a view of VAR and power-factor settings, passing range lookups, validation and range
' updates to the IRegulation application that is kept from Initialize. The four PF setpoint
' controls get custom spin handling, displayed limits and validation from a PF range made of a
' lower and an upper band. The four VAR setpoint controls get a per-unit display against rated
' kVA. Changes to VAR min/max and to PF lead/lag go through rules that recompute the dependent
' limits and setpoint ranges, then refresh the group and the focused control, but only while the
' view is activated. BeginUpdateAllControls refreshes all eight setpoint ranges before a full
' update.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports WeifenLuo.WinFormsUI.Docking

Public Class VARPFController
   Inherits AppController

   ''' <summary>
   ''' Set in Initialize before the base call; every range, validation and conversion call below
   ''' goes through it.
   ''' </summary>
   Private _app As IRegulation

   Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
      _app = DirectCast(app, IRegulation)

      MyBase.Initialize(app, viewNameSuffix, viewText)
   End Sub

   ''' <summary>
   ''' Only the four PF setpoints are handled: out-of-range spins are cancelled, a spin stuck at
   ''' exactly 1 or -1 jumps to the other sign, and a value landing in the gap between the bands
   ''' snaps to a band edge. Other controls pass through without calling the base.
   ''' </summary>
   Protected Overrides Sub ControlSpinChangeValidating(sender As Object, e As SpinChangeValidatingEventArgs)
      Dim name As String = CType(sender, Control).Name
      If name = "PFSettingsSetpoint" OrElse name = "PFPreposition1Setpoint" OrElse name = "PFPreposition2Setpoint" OrElse name = "PFPreposition3Setpoint" Then
         Dim pfRange As IRegulation.PFRange
         pfRange = _app.GetPFSetpointRange(DirectCast(sender, INumericControl), "200000030", "200000031")

         ' The outer limits are LowerBand.Min and UpperBand.Max; a value beyond either cancels the
         ' spin.
         If e.NewValue < pfRange.LowerBand.Min Or e.NewValue > pfRange.UpperBand.Max Then
            e.Cancel = True
            Return
         ElseIf (e.OriginalValue = 1 And e.NewValue = 1) Or (e.OriginalValue = -1 And e.NewValue = -1) Then
            ' if both values are equal, then set the PF away from the boundary
            If e.NumIncrement > 0 Then
               ' The choice depends only on the sign of NumIncrement: a positive step always sets
               ' -1 and any other step sets 1, applied through SetValue instead of the cancelled
               ' spin.
               e.Cancel = True
               SetValue(CType(sender, Control).Name, -1, True, False) ' deliberately integer!
            Else
               e.Cancel = True
               SetValue(CType(sender, Control).Name, 1, True, False)
            End If

         Else
            ' need to make the decision of whether to clamp it or not
            If e.NumIncrement > 0 Then
               ' Example: with LowerBand.Max = -0.5 and UpperBand.Min = 0.5, an upward spin
               ' landing on 0.2 becomes -0.5; values exactly on a band edge stay, since both
               ' comparisons are strict.
               If e.NewValue > pfRange.LowerBand.Max And e.NewValue < pfRange.UpperBand.Min Then
                  e.NewValue = pfRange.LowerBand.Max
               End If

            ElseIf e.NumIncrement < 0 Then
               ' In the same example, a downward spin landing on 0.2 becomes 0.5; a zero
               ' NumIncrement leaves a gap value unclamped.
               If e.NewValue > pfRange.LowerBand.Max And e.NewValue < pfRange.UpperBand.Min Then
                  e.NewValue = pfRange.UpperBand.Min
               End If
            End If

         End If
      End If
   End Sub

   Public Overrides Sub UseCustomSettingInfo(ByRef ctl As INumericControl, ByRef formattedMin As String, ByRef formattedMax As String, ByRef formattedIncrement As String)
      Dim pfRange As IRegulation.PFRange
      ' The range is fetched before the control name is checked, so it is looked up for every
      ' control, including those handed to the base.
      pfRange = _app.GetPFSetpointRange(ctl, "200000030", "200000031")

      With ctl
         Select Case CType(ctl, INumericControl).ControlName
            Case "PFSettingsSetpoint", "PFPreposition1Setpoint", "PFPreposition2Setpoint", "PFPreposition3Setpoint"
               ' For the PF setpoints the displayed minimum is the upper band's Min and the
               ' displayed maximum is the lower band's Max.
               formattedMin = pfRange.UpperBand.Min
               formattedMax = pfRange.LowerBand.Max
               ' The device increment replaces formattedIncrement only when it is numeric and not
               ' "0"; otherwise the incoming value is kept.
               If IsNumeric(.DeviceNumIncrement) AndAlso .DeviceNumIncrement <> "0" Then
                  formattedIncrement = .DeviceNumIncrement
               End If
            Case Else
               MyBase.UseCustomSettingInfo(ctl, formattedMin, formattedMax, formattedIncrement)
         End Select
      End With
   End Sub

   Protected Overrides Sub ControlValidating(sender As Object, e As ValidatingEventArgs)
      Dim name As String = CType(sender, Control).Name
      If name = "PFSettingsSetpoint" OrElse name = "PFPreposition1Setpoint" OrElse name = "PFPreposition2Setpoint" OrElse name = "PFPreposition3Setpoint" Then
         ' PF setpoints are validated by the application against the same two setting identifiers
         ' that are used for their range lookups.
         _app.ValidatePFSetpoint(sender, "200000030", "200000031", e)
      Else
         MyBase.ControlValidating(sender, e)
      End If
   End Sub


#Region " Rule Delegates "

   Private Sub VARPFController_BeginUpdateAllControls() Handles MyBase.BeginUpdateAllControls
      ' Desired behavior is that updating ranges is always enabled whenever
      'the validation dependency control is updated, and the target control's value is then updated from the device.
      UpdateAllVARSetpointsAndRanges()
      UpdateAllPFSetpointsAndRanges()
   End Sub

   ''' <summary>
   ''' Lead and lag both trigger the same PF rule; the VAR min and max controls show their values as
   ''' a percent of rated.
   ''' </summary>
   Private Sub VARPFController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
      AddRule("VARSettingsMin", AddressOf VARMinRangeChanged)
      AddRule("VARSettingsMax", AddressOf VARMaxRangeChanged)
      AddRule("PFSettingsPFLead", AddressOf PFLeadLagChanged)
      AddRule("PFSettingsPFLag", AddressOf PFLeadLagChanged)

      DirectCast(View.ControlTable("VARSettingsMin"), INumericControl).UnitFormat = PercentOfRatedFormat
      DirectCast(View.ControlTable("VARSettingsMax"), INumericControl).UnitFormat = PercentOfRatedFormat

      InitPrimaryConversions()
   End Sub
#End Region

#Region " Per-Unit Conversions "
   Private Sub InitPrimaryConversions()
      'VAR Settings
      AddPUDisplayUnit(New String() {"VARSettingsSetpoint", "VARPreposition1Setpoint", "VARPreposition2Setpoint", "VARPreposition3Setpoint"}, AddressOf PerUnitConversion)
   End Sub

   ''' <summary>
   ''' The base is the rated kVA read at call time, so the result follows rating changes without
   ''' registering again.
   ''' </summary>
   Private Function PerUnitConversion(controlName As String, e As SpecialConversionEventArgs) As Double
      Dim ratedVoltage As Double = _app.GetRatedKVA
      Return SettingDisplayFunctions.PerUnitConversion_PrimaryBase(e.Value, ratedVoltage, e.Undo)
   End Function
#End Region

   Private Sub VARMinRangeChanged()
      ' Returns early unless the view is the activated dock content, so changes while it is
      ' inactive leave all limits as they were.
      If Not CType(View, DockContent).IsActivated Then Return

      ' A new minimum recomputes the limit on VARSettingsMax first, so the setpoint refresh and
      ' the group redraw that follow show the updated limits.
      _app.UpdateMaxRange(CType(View, MainLibrary.IView), View.ControlTable("VARSettingsMax"), "200000022")
      UpdateAllVARSetpointsAndRanges()
      UpdateChildControls(View.ControlTable("VARGroup"))
      ' Announces the focused control again after the refresh, so it reflects the recomputed
      ' ranges.
      NotifySettingControlHasFocus(View, CType(View, ContainerControl).ActiveControl)
   End Sub

   Private Sub VARMaxRangeChanged()
      If Not CType(View, DockContent).IsActivated Then Return

      ' Mirror of VARMinRangeChanged: a new maximum recomputes the limit on VARSettingsMin.
      _app.UpdateMinRange(CType(View, MainLibrary.IView), View.ControlTable("VARSettingsMin"), "200000023")
      UpdateAllVARSetpointsAndRanges()
      UpdateChildControls(View.ControlTable("VARGroup"))
      NotifySettingControlHasFocus(View, CType(View, ContainerControl).ActiveControl)
   End Sub

   Private Sub PFLeadLagChanged()
      If Not CType(View, DockContent).IsActivated Then Return

      ' The PF rule has no min/max limit to recompute, only the four PF setpoint ranges.
      UpdateAllPFSetpointsAndRanges()
      UpdateChildControls(View.ControlTable("PFGroup"))
      NotifySettingControlHasFocus(View, CType(View, ContainerControl).ActiveControl)
   End Sub

   Private Sub UpdateAllVARSetpointsAndRanges()
      ' Each control is paired with its own setpoint mode; swapping a pair would give a control
      ' another setpoint's range.
      _app.UpdateSetpointRange(CType(View, IView), View.ControlTable("VARSettingsSetpoint"), IRegulation.SetpointMode.MODE_VAR_SETPOINT_VAR)
      _app.UpdateSetpointRange(CType(View, IView), View.ControlTable("VARPreposition1Setpoint"), IRegulation.SetpointMode.MODE_VAR_SETPOINT_VAR1)
      _app.UpdateSetpointRange(CType(View, IView), View.ControlTable("VARPreposition2Setpoint"), IRegulation.SetpointMode.MODE_VAR_SETPOINT_VAR2)
      _app.UpdateSetpointRange(CType(View, IView), View.ControlTable("VARPreposition3Setpoint"), IRegulation.SetpointMode.MODE_VAR_SETPOINT_VAR3)
   End Sub

   Private Sub UpdateAllPFSetpointsAndRanges()
      ' Same pairing for the PF setpoint and its three prepositions, each with its own PF mode.
      _app.UpdateSetpointRange(CType(View, IView), View.ControlTable("PFSettingsSetpoint"), IRegulation.SetpointMode.MODE_VAR_SETPOINT_PF)
      _app.UpdateSetpointRange(CType(View, IView), View.ControlTable("PFPreposition1Setpoint"), IRegulation.SetpointMode.MODE_VAR_SETPOINT_PF1)
      _app.UpdateSetpointRange(CType(View, IView), View.ControlTable("PFPreposition2Setpoint"), IRegulation.SetpointMode.MODE_VAR_SETPOINT_PF2)
      _app.UpdateSetpointRange(CType(View, IView), View.ControlTable("PFPreposition3Setpoint"), IRegulation.SetpointMode.MODE_VAR_SETPOINT_PF3)
   End Sub

End Class
