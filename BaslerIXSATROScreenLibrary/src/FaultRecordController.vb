' Fills the RecordLength box with MaxSamples divided by the product of two stored settings,
' rounded down. The result is recalculated whenever the Samples or NumRecords control changes.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls

Public Class FaultRecordController
 Inherits BaseSettingsController

 Private _faultRecordApp As IFaultRecordApp

 Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
  _faultRecordApp = CType(app, IFaultRecordApp)
  MyBase.Initialize(app, viewNameSuffix, viewText)
 End Sub
 Private Sub FaultRecordController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
  AddRule("Samples", AddressOf CalculateCyclesPerRecord)
  AddRule("NumRecords", AddressOf CalculateCyclesPerRecord)

 End Sub

 Private Sub CalculateCyclesPerRecord()

  Dim txt As BaslerTextBoxAndLabel = CType(View.ControlTable("RecordLength"), BaslerTextBoxAndLabel)

  ' Both values come from the stored settings, not from the controls. CInt throws if a stored
  ' value is not numeric.
  Dim samples As Integer = CInt(App.GetSettingValueByKey(_faultRecordApp.CyclesPerRecordKey))
  Dim numRecords As Integer = CInt(App.GetSettingValueByKey(_faultRecordApp.NumRecordKey))

  ' For example, MaxSamples 1000, samples 10 and numRecords 6 give 1000 / 60 = 16.67, which
  ' Math.Floor turns into 16.
  txt.Text = Math.Floor(_faultRecordApp.MaxSamples / (samples * numRecords)).ToString
 End Sub
End Class
