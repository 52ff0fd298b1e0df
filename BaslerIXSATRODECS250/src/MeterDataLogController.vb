' Supplies the settings keys that the inherited data-log screen logic uses on the DECS-250. Each
' overridden read-only property returns one fixed key string, and the base controller reads these
' properties, so this class holds nothing but the key values.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class MeterDataLogController
    Inherits BaseMeterDataLogController

#Region "DECS250 Constants"

    ''' <summary>
    ''' Every key here is returned as a constant string, so each call gives the same value; changing
    ''' one points the inherited data-log logic at a different setting.
    ''' </summary>
    Protected Overrides ReadOnly Property DataLogEnableKey() As String
        Get
            Return "401600000"
        End Get
    End Property
    ''' <summary>
    ''' The report and command keys run as one consecutive sequence from 401800000 through
    ''' 401800010, one per property, while the enable key stands apart at 401600000.
    ''' </summary>
    Protected Overrides ReadOnly Property DataLogReportIdKey() As String
        Get
            Return "401800000"
        End Get
    End Property
    Protected Overrides ReadOnly Property DataLogResetLogsKey() As String
        Get
            Return "401800001"
        End Get
    End Property
    Protected Overrides ReadOnly Property DataLogManualStartLoggingKey() As String
        Get
            Return "401800002"
        End Get
    End Property
    Protected Overrides ReadOnly Property DataLogManualStopLoggingKey() As String
        Get
            Return "401800003"
        End Get
    End Property
    Protected Overrides ReadOnly Property DataLogNewLogCounterKey() As String
        Get
            Return "401800004"
        End Get
    End Property
    Protected Overrides ReadOnly Property DataLogRecordSummaryReportKey() As String
        Get
            Return "401800005"
        End Get
    End Property
    Protected Overrides ReadOnly Property DataLogLogSummaryKey() As String
        Get
            Return "401800006"
        End Get
    End Property
    Protected Overrides ReadOnly Property DataLogComtradeFormatKey() As String
        Get
            Return "401800007"
        End Get
    End Property
    Protected Overrides ReadOnly Property DataLogComtradeConfigKey() As String
        Get
            Return "401800008"
        End Get
    End Property
    Protected Overrides ReadOnly Property DataLogComtradeDataKey() As String
        Get
            Return "401800009"
        End Get
    End Property
    Protected Overrides ReadOnly Property DataLogDetailedAsciiRecordKey() As String
        Get
            Return "401800010"
        End Get
    End Property

#End Region

End Class
