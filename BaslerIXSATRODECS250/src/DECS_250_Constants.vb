''' <summary>
''' Setting keys the DECS-250 screens read by name.
''' </summary>
Public NotInheritable Class DECS_250_Constants
    ''' <summary>Continuous data logging enable (the key AppCommonKeys.DataLogEnable).</summary>
    Public Const CT_DATALOG_ENABLED_PROGRAM_DATA_ADDRESS As String = AppCommonKeys.DataLogEnable
End Class
