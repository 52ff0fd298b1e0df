Public Enum AutoTune_Result
  Ok
  NoLoopGainMode
  NoStepResponseComplete
End Enum

''' <summary>
''' Explicit even values 0 to 8. Casting any odd integer gives a value with no name.
''' </summary>
Public Enum AutoTune_SelfTuneMode
  InitializeParameters = 0
  StepResponse = 2
  StopOperation = 4
  FindSystemLoopGain = 6
  Diagnostic = 8
  ' The BaslerIXSATRODECS250 control screens' names for the idle mode their Stop button writes (BaslerIXSATRODECS150 writes InitializeParameters).
  Off = InitializeParameters
  Disabled = InitializeParameters
  Over_Off = InitializeParameters
End Enum

''' <summary>
''' Substate for autotuning. These correspond to the selectable indices on the
''' substate combobox. It is new to the autotune screen.
''' </summary>
Friend Enum AutoTuneSubState
  ''' <summary>
  ''' Order must match the combo box indices the summary describes: None 0 through Termination 4.
  ''' </summary>
  None
  Gain
  StepResponse
  SWARM
  Termination
End Enum

Public Interface IAutoTune

#Region "Functions"

  ''' <summary>
  ''' reason is ByRef, so an explanation can come back alongside the Boolean result.
  ''' </summary>
  Function CanStartAutoTune(bc As MainLibrary.BaseMeterController, ByRef reason As String) As Boolean

  Function GetSelfTuneModeKey() As String

  Function GetVtDataKey() As String

  Function GetVrDataKey() As String

  Function GetAutoTuneSampleRateInSec() As Single

  Function GetAutoTunePollRateInMs() As Integer

#End Region

End Interface
