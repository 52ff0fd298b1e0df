' Gives the base data-log controller a fixed device setting key for each data-log operation.
' During Initialize it first writes the UI's selected language to the device as a numeric code,
' and only then runs the base initialization. All key properties return constant strings, so the
' base class always sees the same keys.
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainLibrary
Public Class MeterDataLogController
    Inherits BaseMeterDataLogController

    Private _idecs150 As IDECS_150

    ''' <summary>
    ''' The enable key stands apart from the other keys, which run in sequence from 401800000 to
    ''' 401800010.
    ''' </summary>
    Protected Overrides ReadOnly Property DataLogEnableKey As String
        Get
            Return "401600000"
        End Get
    End Property

    Protected Overrides ReadOnly Property DataLogReportIdKey As String
        Get
            ' The report ID key heads the consecutive 4018000xx series used by the remaining
            ' properties.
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

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' The language code is sent to the device before MyBase.Initialize runs.
        UpdateLanguageInDevice()
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Private Sub UpdateLanguageInDevice()
        Dim langKey As String
        ' This matches the culture's English name exactly. For example, "German" gives "2". Every
        ' culture not listed, including English, gives "0".
        Select Case Utilities.SelectedLanguage.SelectedCulture.EnglishName
            Case "Chinese (Simplified) Legacy"
                langKey = "4"
            Case "Russian"
                langKey = "3"
            Case "German"
                langKey = "2"
            Case "Spanish"
                langKey = "1"
            Case Else
                langKey = "0"
        End Select

        ' The chosen code is written to setting key "600191303", with both flags passed as True.
        SaveAndSendDataToDevice(langKey, "600191303", True, True)
    End Sub

End Class
