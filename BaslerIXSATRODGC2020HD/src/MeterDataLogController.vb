' Supplies twelve fixed setting-key strings to BaseMeterDataLogController by overriding its
' read-only key properties. Each getter returns a constant, so this class holds no state and keeps
' no call order. Only the key values are specific to this device.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class MeterDataLogController
    Inherits BaseMeterDataLogController

    ''' <summary>
    ''' The enable key uses a different prefix from the other eleven keys. Those run in sequence
    ''' from 401800000 to 401800010.
    ''' </summary>
    Protected Overrides ReadOnly Property DataLogEnableKey As String
        Get
            Return "401600000"
        End Get
    End Property

    ''' <summary>
    ''' The keys from here to the end are consecutive. A new key added to this run must not reuse
    ''' any of these values.
    ''' </summary>
    Protected Overrides ReadOnly Property DataLogReportIdKey As String
        Get
            Return "401800000"
        End Get
    End Property

    Protected Overrides ReadOnly Property DataLogResetLogsKey As String
        Get
            Return "401800001"
        End Get
    End Property

    Protected Overrides ReadOnly Property DataLogManualStartLoggingKey As String
        Get
            Return "401800002"
        End Get
    End Property

    Protected Overrides ReadOnly Property DataLogManualStopLoggingKey As String
        Get
            Return "401800003"
        End Get
    End Property

    Protected Overrides ReadOnly Property DataLogNewLogCounterKey As String
        Get
            Return "401800004"
        End Get
    End Property

    Protected Overrides ReadOnly Property DataLogRecordSummaryReportKey As String
        Get
            Return "401800005"
        End Get
    End Property

    Protected Overrides ReadOnly Property DataLogLogSummaryKey As String
        Get
            Return "401800006"
        End Get
    End Property

    Protected Overrides ReadOnly Property DataLogComtradeFormatKey As String
        Get
            Return "401800007"
        End Get
    End Property

    Protected Overrides ReadOnly Property DataLogComtradeConfigKey As String
        Get
            Return "401800008"
        End Get
    End Property

    Protected Overrides ReadOnly Property DataLogComtradeDataKey As String
        Get
            Return "401800009"
        End Get
    End Property

    Protected Overrides ReadOnly Property DataLogDetailedAsciiRecordKey As String
        Get
            Return "401800010"
        End Get
    End Property
End Class
