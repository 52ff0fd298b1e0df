' Controls which bridge settings fields can be edited for each device model. Initialize hooks the
' Phase combo so that each selection change re-evaluates the PhaseSelection combo.
' UpdateViewControls repeats that check, then sets the voltage, frequency and max overspeed fields
' per model and relabels the voltage list on the 250E. IsListMappingAvailable removes one Phase
' list option for the 250N and 250E, while other models keep it.
Imports System.Windows.Forms
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainLibrary

Public Class BridgeViewController
  Inherits AppController

  Private Enum _pulse
    _1Phase = 0
    _3Phase = 1
    _DC = 2
  End Enum

  Private _viewNameSuffix As String

  Public Sub New()
    MyBase.New()
  End Sub

  Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)

    _viewNameSuffix = viewNameSuffix
    MyBase.Initialize(app, viewNameSuffix, viewText)

    Dim combo As BaslerComboBoxAndLabel = CType(View.ControlTable("Phase"), BaslerComboBoxAndLabel)
    ' Selecting a new phase re-checks PhaseSelection at once instead of waiting for the next full
    ' control update.
    AddHandler combo.SelectedIndexChanged, AddressOf PhaseClick

  End Sub

  'Assign button click to single function
  Protected Sub PhaseClick(sender As Object, e As EventArgs)
    ControlPhaseSelection()
  End Sub

  Private Sub ControlPhaseSelection()
    Dim combo2 As BaslerComboBoxAndLabel = CType(View.ControlTable("PhaseSelection"), BaslerComboBoxAndLabel)

    Select Case Decs250.Model
      Case IDECS_250.ModelType._250N, IDECS_250.ModelType._250E
        ' Reads the stored Phase setting, not the combo's selected index. PhaseSelection is
        ' enabled only when that value is 1, and every other value or model disables it.
        If CType(GetSettingValueFromMemory("Phase"), Integer) = 1 Then ' 1-Phase
          combo2.Enabled = True
        Else ' 3-Phase or DC
          combo2.Enabled = False
        End If
      Case Else
        combo2.Enabled = False
    End Select

  End Sub

  '***********************************************************************************************
  'Override UpdateViewControls to control phase selection
  Public Overrides Sub UpdateViewControls()
    Dim combo As BaslerComboBoxAndLabel = CType(View.ControlTable("Voltage"), BaslerComboBoxAndLabel)
    Dim numFreq As NumericTextBoxAndLabel = CType(View.ControlTable("Freq"), NumericTextBoxAndLabel)
    Dim numMaxOverSpeed As NumericTextBoxAndLabel = CType(View.ControlTable("MaxOverSpeed"), NumericTextBoxAndLabel)
    Dim combo1 As BaslerComboBoxAndLabel = CType(View.ControlTable("Phase"), BaslerComboBoxAndLabel)

    MyBase.UpdateAllControls()

    ControlPhaseSelection()

    Select Case Decs250.Model
      Case IDECS_250.ModelType._250N
        ' On the 250N the voltage combo is locked when the power input is HighVoltage and editable
        ' for any other input type.
        If Decs250.PowerInput <> IDECS_250.PowerInputType.HighVoltage Then
          combo.Enabled = True
        Else
          combo.Enabled = False
        End If
        numFreq.Enabled = True
        numMaxOverSpeed.Enabled = True

      Case IDECS_250.ModelType._250E
        combo.Enabled = True
        numFreq.Enabled = True
        numMaxOverSpeed.Enabled = True

        UpdateVoltageSelectionList(combo)

      Case Else
        combo.Enabled = False
        numFreq.Enabled = False
        numMaxOverSpeed.Enabled = False

    End Select

  End Sub

  Private Sub UpdateVoltageSelectionList(combo As BaslerComboBoxAndLabel)
    ' Overwrites the display text of the first two entries in place, so the combo must already
    ' hold at least two items.
    combo.Items(0) = "72 - 143"
    combo.Items(1) = "144 - 352"
  End Sub

  Protected Overrides Function IsListMappingAvailable(ctl As Control, mapping As ListMapping) As Boolean
    'Hide the 3 phase option for 250N
    If ctl.Name = "Phase" And CInt(mapping.EnumValue) = 2 Then
      Select Case Decs250.Model
        Case IDECS_250.ModelType._250N, IDECS_250.ModelType._250E
          Return False
        Case Else
          Return True
      End Select
    Else
      Return MyBase.IsListMappingAvailable(ctl, mapping)
    End If
  End Function
End Class
