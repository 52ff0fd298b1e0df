''' <summary>
''' Fills caller-supplied lists with the motor report's keys and their data types.
''' </summary>
Public Interface IMotorReportApp

  Sub GetMotorReportKeys(keys As List(Of String), keyTypes As List(Of Utilities.DeviceDataType))

End Interface
