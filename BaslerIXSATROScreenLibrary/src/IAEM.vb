''' <summary>
''' For clients that have an AEM component in their device
''' </summary>
Public Interface IAEM

  ''' <summary>
  ''' Callers that omit dataType read the Configuration settings collection.
  ''' </summary>
  ReadOnly Property AemEnabled(Optional dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum = DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Configuration) As Boolean

  Enum AEMInputType
    Voltage
    Current
  End Enum

#Region " Properties "

  ReadOnly Property RemoteAnalogOutputLabels() As String()

  ReadOnly Property RemoteAnalogInputLabels() As String()
  ReadOnly Property RemoteAnalogInputTypes() As AEMInputType()

  ReadOnly Property RemoteRTDInputLabels() As String()
  ReadOnly Property RemoteRTDMeterInputs() As String()
  ReadOnly Property RemoteRTDMeterCalibrations() As String()
  ''' <summary>
  ''' A single Double, unlike the per-input string arrays around it.
  ''' </summary>
  ReadOnly Property RemoteRTDThermoMultiplier() As Double

  '** -- Copied from RTD stuff for C host project \ FCD screen
  ReadOnly Property RemoteThermoInputLabels() As String()
  ''' <summary>
  ''' Thermo members mirror the RTD ones above: labels, meter inputs and calibrations.
  ''' </summary>
  ReadOnly Property RemoteThermoMeterInputs() As String()
  ReadOnly Property RemoteThermoMeterCalibrations() As String()

#End Region 'Properties

End Interface
