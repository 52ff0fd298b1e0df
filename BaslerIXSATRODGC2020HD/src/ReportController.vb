Imports Basler.IXSATRO.MainLibrary
Imports AccessLevels = Basler.DeviceLibrary.ISecurity.AccessLevels
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary.Report


''' <summary>
''' Main controller for the Reporting Primary
''' </summary>
Public Class ReportController
    Inherits Basler.IXSATRO.ScreenLibrary.ReportController

#Region "Constants"

    Public Shared ReadOnly Property ACTIVE_DTC_NAME() As String
        Get
            Return ml_string(1239, "Active DTC Codes")
        End Get
    End Property

    Public Shared ReadOnly Property PREVIOUS_DTC_NAME() As String
        Get
            Return ml_string(1240, "Previously Active DTC Codes")
        End Get
    End Property

    Public Shared ReadOnly Property MDEC_NAME() As String
        Get
            Return ml_string(1241, "MDEC Fault Codes")
        End Get
    End Property

    Public Shared ReadOnly Property EVENT_LOG_NAME() As String
        Get
            Return ml_string(1242, "Event Log")
        End Get
    End Property

    Public Shared ReadOnly Property SECURITY_LOG_NAME() As String
        Get
            ' Returned as a fixed literal rather than through ml_string like the other names.
            Return "Security Log"
        End Get
    End Property

    Private Shared ReadOnly Property SOE_NAME() As String
        Get
            Return ml_string(8968, "Sequence of Events")
        End Get
    End Property

#End Region

#Region "Data"

    ''' <summary>
    ''' Set once in Initialize. Used only for the DTC support checks.
    ''' </summary>
    Private _plugin As IDGC2020HD

#End Region

#Region "Overrides"

    ''' <summary>
    ''' Initializes the controller.
    ''' </summary>
    ''' <param name="app">The application this controller is associated with.</param>
    ''' <param name="viewNameSuffix">The name suffix of the view this controller is associated with.</param>
    ''' <param name="viewText">The text to be displayed on the view.</param>
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' The cast runs before MyBase.Initialize so _plugin is already set if base
        ' initialization reaches an override that uses it. It throws if app does not implement
        ' IDGC2020HD.
        _plugin = DirectCast(app, IDGC2020HD)

        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' Sets up the function disabled message to display over the view.
    ''' </summary>
    Protected Overrides Sub DisplayFunctionDisabledMessage()
        Select Case Me.View.ViewNameSuffix

            ' With no valid connection, the checks read settings from the open file (FILE)
            ' rather than from the device (MAIN).
            Case "DTP", "DTA"
                Dim dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.MAIN
                If Not Me.App.ServiceManager.IsValidComms() Then
                    dataType = SettingsCollection.SettingCollectionTypeEnum.FILE
                End If
                'first check if disabled due to Tie-Breaker mode
                If Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.TieBreakerMode, , dataType) Then
                    ' Tie-breaker mode takes precedence, so DtcSupport is only consulted when
                    ' the style has not already disabled the screen.
                    Me.View.ShowFunctionDisabledMessage(AppMeterController.DisabledForTieBreakerMessage, String.Empty, True)
                ElseIf Not _plugin.DtcSupport(dataType) Then
                    'this check ensures the dtc support setting tf105 has been initialized
                    Me.View.ShowFunctionDisabledMessage(AppMeterController.DisabledByDeviceSettingsMessage)
                Else
                    MyBase.DisplayFunctionDisabledMessage()
                End If

            ' MDEC codes depend only on tie-breaker mode, not on the DTC support setting.
            Case "MDC"
                Dim dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.MAIN
                If Not Me.App.ServiceManager.IsValidComms() Then
                    dataType = SettingsCollection.SettingCollectionTypeEnum.FILE
                End If
                'first check if disabled due to Tie-Breaker mode
                If Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.TieBreakerMode, , dataType) Then
                    Me.View.ShowFunctionDisabledMessage(AppMeterController.DisabledForTieBreakerMessage, String.Empty, True)
                Else
                    MyBase.DisplayFunctionDisabledMessage()
                End If

            ' Screens other than DTC and MDEC use the base rules, including the event log,
            ' sequence of events and security log.
            Case Else
                MyBase.DisplayFunctionDisabledMessage()

        End Select
    End Sub

    ''' <summary>
    ''' Initialize the ReportSettings object with the device specific values.
    ''' </summary>
    ''' <param name="viewNameSuffix">ViewNameSuffix of the view.</param>
    ''' <remarks>All SetReportSettings calls must be done here.</remarks>
    Protected Overrides Sub InitReportSettings(ByVal viewNameSuffix As String)
        ' Suffixes not listed here get no report settings.
        Select Case viewNameSuffix
            Case "DTP"
                ' The DTC, MDEC and sequence of events screens share one argument pattern and
                ' differ only by name and keys. MDEC passes False and an empty second key.
                SetReportSettings(PREVIOUS_DTC_NAME, "403200002", True, "600940050", True, True, False, "", "", "", 0, Nothing, False, AccessLevels.Basic, 0, True)  ' READ ONLY
            Case "DTA"
                SetReportSettings(ACTIVE_DTC_NAME, "403200001", True, "600940049", True, True, False, "", "", "", 0, Nothing, False, AccessLevels.Basic, 0, True)  ' READ ONLY
            Case "MDC"
                SetReportSettings(MDEC_NAME, "403200000", False, "", True, True, False, "", "", "", 0, Nothing, False, AccessLevels.Basic, 0, True)  ' READ ONLY
            Case "EVL"
                ' Only the event log passes a third key ("402300001"), a True in the seventh
                ' position and a count of 1000. It is also the only report with False as the
                ' last argument.
                SetReportSettings(EVENT_LOG_NAME, "402300000", True, "402300002", True, True, True, "402300001", "", "", 1000, Nothing, False, AccessLevels.Basic, 0, False)  ' READ ONLY
            Case "SOE"
                SetReportSettings(SOE_NAME, "401000001", True, "401000006", True, True, False, "", "", "", 0, Nothing, False, AccessLevels.Basic, 0, True)  ' READ ONLY
            Case "SL"
                ' Only the security log uses True in the thirteenth position,
                ' AccessLevels.Level1 and 3 in place of Basic and 0.
                SetReportSettings(SECURITY_LOG_NAME, "600200000", True, "600200001", True, True, False, "", "", "", 0, Nothing, True, AccessLevels.Level1, 3, True)
        End Select
    End Sub

    ''' <summary>
    ''' Determines whether the function is disabled due to style number in the device.
    ''' </summary>
    ''' <param name="dataType">The SettingCollectionType to query</param>
    ''' <returns>True, if function is disabled; Otherwise, False.</returns>
    Protected Overrides Function FunctionDisabledCheck(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean

        ' The cases must match DisplayFunctionDisabledMessage so the shown message agrees with
        ' the disabled state.
        Select Case Me.View.ViewNameSuffix
            Case "DTP", "DTA"
                'first check if disabled due to Tie-Breaker mode
                Dim isFunctionDisabled As Boolean = Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.TieBreakerMode, , dataType)

                'This check ensures the dtc support setting tf105 has been read before attempting to retrieve data from the relay.
                If Not isFunctionDisabled Then isFunctionDisabled = Not _plugin.DtcSupport(dataType)

                Return isFunctionDisabled

            Case "MDC"
                Return Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.TieBreakerMode, , dataType)

            Case Else
                Return MyBase.FunctionDisabledCheck(dataType)

        End Select

    End Function

    ''' <summary>
    ''' Register additional keys that are not on screen
    ''' </summary>
    Public Overrides Sub RegisterAdditionalKeys(ByVal keys As RegisteredMeteringController.MeterKeys)
        Select Case Me.View.ViewNameSuffix
            ' Keep this in step with the DTP/DTA branches that call DtcSupport, which need
            ' this setting queried.
            Case "DTP", "DTA"
                'Store DTC Support setting
                keys.Add("600940001", RegisteredMeteringController.MeteringPriority.AlwaysQueried)
        End Select

        ' Base keys are still registered for every screen, including DTP and DTA.
        MyBase.RegisterAdditionalKeys(keys)
    End Sub

    ''' <summary>
    ''' Indicates whether or not a connection to the relay will initiate a call to RefreshUIScreen
    ''' </summary>
    ''' <param name="viewNameSuffix">Name suffix for the View</param>
    ''' <returns>Boolean: True: Report screen is refreshed upon connection, False otherwise</returns>
    Protected Overrides Function RefreshOnConnectionCreated(ByVal viewNameSuffix As String) As Boolean
        Select Case viewNameSuffix
            Case "SL"   'do not refresh the Security Log screen on a connection
                Return False
            Case Else
                Return MyBase.RefreshOnConnectionCreated(viewNameSuffix)
        End Select
    End Function

#End Region

End Class
