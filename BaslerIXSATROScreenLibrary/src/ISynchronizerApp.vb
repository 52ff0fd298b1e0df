''' <summary>
''' Returns the sync voltage window, voltage band and synch enable, each as a Double.
''' </summary>
Public Interface ISynchronizerApp

  Function GetSyncVoltageWindow() As Double

  Function GetVoltageBand() As Double

  Function GetSynchEnable() As Double
End Interface
