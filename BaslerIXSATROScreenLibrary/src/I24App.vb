' Extends the main library's function-disabled application contract with read-only phase
' connection, rated frequency and rated voltage values.
Imports MainLib = Basler.IXSATRO.MainLibrary

Public Interface I24App : Inherits MainLib.IFunctionDisabledApp

#Region " Properties "

  ReadOnly Property PhaseConnection() As IPhaseConnectionApp.PhaseConnectionMode
  ReadOnly Property RatedFrequency() As IRatedApp.RatedFrequencyEnum
  ReadOnly Property RatedVoltage() As Double

#End Region 'Properties

End Interface
