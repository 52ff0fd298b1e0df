Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.Utilities
Imports BE1_11StyleChartRules = Basler.IXSATRO.AutoGenLibrary.BE1_11StyleChartRules


''' <summary>
''' Builds the differential check record as column tables, one per section. In debug mode each cell
''' shows data keys instead of values.
''' </summary>
Public Class DiffReportController

    Inherits BaseMeterController

#Region "class-level"
    Private WithEvents _view As DiffReport

    Private Const AlarmTxt As String = "ALARM"
    Private Const OKTxt As String = "OK"
    Private Const F2_FORMAT As String = "F2"

    Private _displaykeysonreport As Boolean = False
    ''' <summary>
    ''' When True, this suppresses key display in every helper that tests it. GenerateReport sets it
    ''' to False only around LoadData, and it stays True after the first report.
    ''' </summary>
    Private _ignoreKeyDisplay As Boolean = False

    ''' <summary>
    ''' Column width multiplier: 1 for the normal report, 2 while the debug download runs.
    ''' </summary>
    Private _dm As Integer = 1

    Private _mySettings As MySettings

    Private _fdInfo As Domain.FunctionDisabledInfo

    Private _app As Domain

    Private _conversionApp As ScreenLibrary.IConversionHelpers

#End Region

#Region "public interface"

    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Function GetControlState(ByVal ctl As System.Windows.Forms.Control) As ControlStateEnum
        ' The debug download stays enabled online and offline, whatever state the base class would
        ' give it.
        If ctl.Name = _view.uiDownloadDebug.Name Then
            Return ControlStateEnum.Enabled
        End If
        Return MyBase.GetControlState(ctl)
    End Function

    Protected Overrides Function GetOfflineControlState(ByVal ctl As System.Windows.Forms.Control) As ControlStateEnum
        If ctl.Name = _view.uiDownloadDebug.Name Then
            Return ControlStateEnum.Enabled
        End If
        Return MyBase.GetOfflineControlState(ctl)
    End Function

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        'set handles to important higher level items
        _app = app
        ' The state overrides read _view, so it is assigned before the base Initialize runs.
        _view = View
        _mySettings = New MySettings(app, Me.View.Name, viewNameSuffix)
        ' The application object must implement IConversionHelpers, or this cast throws.
        ' GetMagAngPrimary depends on it for CT ratios.
        _conversionApp = CType(app, ScreenLibrary.IConversionHelpers)

        'always call base initialize at end
        MyBase.Initialize(app, viewNameSuffix, viewText)

    End Sub

    Public Overrides Sub UpdateViewControls()
        MyBase.UpdateViewControls()

        ' disable the download, save to file, and trigger buttons if the function is disabled
        Dim newState As Boolean = (Not _fdInfo.IsDisabled) And App.IsConnected

        _view.uiDownload.Enabled = newState
        _view.uiSaveToFile.Enabled = newState
        _view.uiTrigger.Enabled = newState

    End Sub

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        _app.DisplayFunctionDisabledMessageIfDisabled(Me, _fdInfo)
    End Sub

    ''' <summary>
    ''' This returns True when the differential function is disabled. It also caches the result in
    ''' _fdInfo for the enable logic and for the disabled message.
    ''' </summary>
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' no point in creating report if Diff function is disabled
        _fdInfo = _app.GetFunctionDisabledType(FunctionListEnum.Comm4_Differential, "", SettingsCollection.SettingCollectionTypeEnum.RemoteSetpoint)
        Return _fdInfo.IsDisabled
    End Function

#End Region

#Region "application events"

    Private Sub Me_AppConnectionCreated() Handles MyBase.AppConnectionCreated

        UpdateViewControls()

    End Sub

    Private Sub Me_AppConnectionDestroyed() Handles MyBase.AppConnectionDestroyed

        ' Connection events may arrive off the UI thread. The handler re-enters itself through
        ' Invoke before it touches any controls.
        If _view.InvokeRequired Then
            _view.Invoke(New MethodInvoker(AddressOf Me_AppConnectionDestroyed))
            Return
        End If

        'disable things
        _view.uiDownload.Enabled = False
        _view.uiSaveToFile.Enabled = False
        _view.uiTrigger.Enabled = False

    End Sub
#End Region

#Region "parameters events"

    Protected Sub Me_ControlsUpdated(ByVal init As Boolean) Handles MyBase.ControlsUpdated

        Dim newState As Boolean = (Not _fdInfo.IsDisabled) And App.IsConnected

        ' A permissive that specifies whether the meter contains valid Report data for upload.
        Dim str As String = App.GetRTSettingValueByKey(ReportValidKey)

        ' Download needs a connection, an enabled function, and a runtime report-valid value of
        ' exactly "1".
        If (newState = True AndAlso str = "1") Then
            _view.uiDownload.Enabled = True
        Else
            _view.uiDownload.Enabled = False
        End If

    End Sub
#End Region

#Region "view events"

    Const Trigger As String = "323000000"      ' trigger report control (read only)
    ''' <summary>
    ''' This runtime setting reports whether the device holds report data that can be downloaded.
    ''' </summary>
    Const ReportValidKey As String = "323000001"
    Const SettingsGroup As String = "323000003"

    Private Sub Evt_TriggerReport() Handles _view.TriggerReport

        ' Writing "1" to the trigger key asks the device to build a new record. Download it
        ' afterwards.
        Me.SaveAndSendDataToDevice("1", Trigger, False, True)

    End Sub

    Private Sub Evt_DownloadReport() Handles _view.DownloadReport

        GenerateReport()

    End Sub

    ''' <summary>
    ''' Debug mode doubles every column width through _dm so the longer data keys fit, then restores
    ''' both fields. GenerateReport catches all exceptions itself, so the reset lines always run
    ''' after it returns.
    ''' </summary>
    Private Sub Evt_DownloadReportDebug() Handles _view.DownloadReportDebug

        _displaykeysonreport = True
        _dm = 2
        GenerateReport()
        _displaykeysonreport = False
        _dm = 1

    End Sub
#End Region

#Region "generate report"

    Private Const UNIT_TAPS As String = "* TAP"

    Private Sub GenerateReport()

        Try ' to build a report

            ' Only load the data on UpdateReport so _displaykeysonreport works as expected

            'Us his to force reading of data because I am never checking style.
            BE1_11StyleChartRules.HasMultipleSetsOfCTs(App.ActiveCCData().CCValue, App.StyleNumber)


            ' Find settings group (Hidden Control, key 323000003)
            'NOTE: The only reason I didn't just hook the Active Group drop down to indicate the Active Group is more of a style thing,
            'not communications thing that adds more cruft no matter what style is active.
            Dim activeSettingsGroup As String = GetSettingsGroup(SettingsGroup)

            ' Note: The Settings group ID will be included in the report if the no Settings group option is not selected.
            ' If AppSettingsGroupId = -1 in Global code, no Settings group is included in the report (i.e. IXSATRO software when there is no file/device connection).
            ' For all other cases (IXSATRO software connected to a device or a settings file) the value of the AppSettingGroupId (0-3) is included in the report.
            If (Not IsNumeric(activeSettingsGroup)) OrElse (CInt(activeSettingsGroup) = -1) Then
                _mySettings.Option_UseAppSettingGroupId = False
            Else
                _mySettings.SettingsGroupId = CInt(activeSettingsGroup)
                _mySettings.Option_UseAppSettingGroupId = False
            End If

            ' Force load of keys
            _ignoreKeyDisplay = False
            _mySettings.LoadData(GetType(MySettings))
            ' From here on, GetValue, GetProgData and the other helpers that test this flag return
            ' values even in debug mode. Only GetMagAngPrimary and GetMagAngSecondary still show
            ' keys, because they test _displaykeysonreport alone.
            _ignoreKeyDisplay = True

            ' read validity flag and don't report if false
            If GetValue(MySettings.RptValid).Trim() = "0" Then
                _view.UpdateReport(MLString.ml_string(4304, "Report is invalid"))
                Return
            End If

            '# Begin actual report generation

            '## Title
            Dim builder As New Utilities.ColumnReportBuilder()
            builder.AddLine(MLString.ml_string(4305, "BE1-11 DIFFERENTIAL CHECK RECORD"))

            Dim table As New ColumnReportBuilder.Table()

            '## Identification
            table.ColSizes.AddRange(AdjCols({21, 0}))
            table.ColDelimiter.AddRange({":"})

            table.AddRow(MLString.ml_string(4306, "PRODUCT NAME"), GetValue(MySettings.ProductName))
            table.AddRow(MLString.ml_string(4307, "APPLICATION VERSION"), GetValue(MySettings.RelayVersion))
            table.AddRow(MLString.ml_string(4308, "STATION ID"), GetValue(MySettings.StationName))
            table.AddRow(MLString.ml_string(4309, "DEVICE ID"), GetValue(MySettings.DeviceID))
            table.AddRow(MLString.ml_string(4310, "USER ID"), GetValue(MySettings.UserID))

            table.AddRow(MLString.ml_string(4311, "RELAY ADDRESS (ES)"), String.Empty)
            ' The IP comes from the selected device, not from the loaded report data, so it shows
            ' as an address even in debug mode.
            table.AddRow(MLString.ml_string(4312, "IP"), App.SelectedDevice.IPAddress)

            table.AddRow(MLString.ml_string(4313, "MODBUS ETHERNET"), GetValue(MySettings.EthernetAddress))    ' If offline, will generally be blank; can be set from Device -> Modbus options

            table.AddRow(MLString.ml_string(4314, "SETTINGS FILE NAME"), GetValue(MySettings.SettingsFileName))

            table.AddRow(MLString.ml_string(4315, "REPORT DATE TIME"), GetValue(MySettings.TimeStamp))      'NOTE: The reason for TimeStamp rather than something like FileDateTime is because we support loads from sources other than files.
            ' The group number from GetSettingsGroup is printed after the "SG" prefix, for example
            ' "SG2".
            table.AddRow(MLString.ml_string(4316, "ACTIVE GROUP"), MLString.ml_string(4317, "SG") & activeSettingsGroup)
            builder.AddTable(table)
            ' Reset is required after every AddTable. ColSizes and ColNames are filled with
            ' AddRange, so without a reset the next section would append to the previous widths
            ' and headers.
            table.Reset()

            builder.AddLine("")

            '## Phase 87 Settings
            'Diff with 2 groups; CT ratios do not match
            If App.ApplicationOption = "M" Then

                '## setup columns
                table.ColSizes.AddRange(AdjCols({21, 0}))
                table.ColNames.AddRange({MLString.ml_string(4318, "PHASE 87 SETTINGS"), MLString.ml_string(4319, "CTR")})

                table.AddRow(MLString.ml_string(4326, "CT CKT1"), GetValue(MySettings.PhaseCTR1))
                table.AddRow(MLString.ml_string(4327, "CT CKT2"), GetValue(MySettings.PhaseCTR2))

            Else
                '## setup columns
                table.ColSizes.AddRange(AdjCols({21, 7, 8, 8, 10, 10, 10, 0}))
                table.ColNames.AddRange({MLString.ml_string(4318, "PHASE 87 SETTINGS"), MLString.ml_string(4319, "CTR"), MLString.ml_string(4320, "CT CON"), MLString.ml_string(4321, "TX CON"),
                                        MLString.ml_string(4322, "GROUNDED"), MLString.ml_string(4323, "ABC SWAP"), MLString.ml_string(4324, "180 Comp"), MLString.ml_string(4325, "DIFF CKT")})

                table.AddRow(MLString.ml_string(4326, "CT CKT1"), GetValue(MySettings.PhaseCTR1), GetProgData(MySettings.CT1Connection),
                        GetProgData(MySettings.TX1Connection), GetProgData(MySettings.Grounded1), GetABCSwap(MySettings.ABCSwap1), GetComp180(MySettings.CompCkt1_180), GetCircuitType(MySettings.CircuitType1))

                table.AddRow(MLString.ml_string(4327, "CT CKT2"), GetValue(MySettings.PhaseCTR2), GetProgData(MySettings.CT2Connection),
                        GetProgData(MySettings.TX2Connection), GetProgData(MySettings.Grounded2), GetABCSwap(MySettings.ABCSwap2), GetComp180(MySettings.CompCkt2_180), GetCircuitType(MySettings.CircuitType2))
            End If

            builder.AddTable(table)
            table.Reset()

            builder.AddLine("")


            '## Slopes
            table.ColSizes.AddRange(AdjCols({21, 0}))

            table.AddRow(MLString.ml_string(4328, "MINPU"), GetValue(MySettings.MinPU, , UNIT_TAPS))
            table.AddRow(MLString.ml_string(4332, "SECPU"), GetValue(MySettings.SecondPU))
            table.AddRow(MLString.ml_string(4331, "SLOPE1"), GetValuePer(MySettings.Slope1))
            table.AddRow(MLString.ml_string(4330, "SLOPE2"), GetValuePer(MySettings.Slope2))
            table.AddRow(MLString.ml_string(4329, "ALARM SLOPE"), GetValuePer(MySettings.AlarmSlope))

            ' display unrestained value if mode is not OFF

            If CInt(GetValue(MySettings.UnrestainedMode)) <> 0 Then
                table.AddRow(MLString.ml_string(4333, "UNRESTRAINED MODE"), GetProgData(MySettings.UnrestainedMode))
                table.AddRow(MLString.ml_string(4334, "UNRESTRAINED VALUE"), GetValue(MySettings.UnrestainedValue, , UNIT_TAPS))
            End If

            builder.AddTable(table)
            table.Reset()

            builder.AddLine("")

            '## Compensation
            'Diff with 2 groups; CT ratios do not match
            If App.ApplicationOption = "M" Then

                table.ColSizes.AddRange(AdjCols({21, 0}))
                table.ColNames.AddRange({MLString.ml_string(4335, "COMPENSATION"), MLString.ml_string(4339, "TAP")})

                table.AddRow(MLString.ml_string(4326, "CT CKT1"), GetValue(MySettings.CompTap1, F2_FORMAT))
                table.AddRow(MLString.ml_string(4327, "CT CKT2"), GetValue(MySettings.CompTap2, F2_FORMAT))

            Else
                ' Six widths, six headers and six cells per row. Change them together.
                table.ColSizes.AddRange(AdjCols({21, 8, 8, 10, 10, 0}))
                table.ColNames.AddRange({MLString.ml_string(4335, "COMPENSATION"), MLString.ml_string(4336, "ANGLE"), MLString.ml_string(4337, "ROTATE"), MLString.ml_string(4323, "ABC SWAP"), MLString.ml_string(4338, "GROUND"), MLString.ml_string(4339, "TAP")})

                table.AddRow(MLString.ml_string(4326, "CT CKT1"), _
                             GetProgData(MySettings.CompAngle1), GetProgData(MySettings.CompRotate1), _
                             GetABCSwapYN(MySettings.ABCSwap1), GetProgData(MySettings.Grounded1), _
                             GetValue(MySettings.CompTap1, F2_FORMAT))

                table.AddRow(MLString.ml_string(4327, "CT CKT2"), _
                             GetProgData(MySettings.CompAngle2), GetProgData(MySettings.CompRotate2), _
                             GetABCSwapYN(MySettings.ABCSwap2), GetProgData(MySettings.Grounded2), _
                             GetValue(MySettings.CompTap2, F2_FORMAT))
            End If

            builder.AddTable(table)
            table.Reset()

            builder.AddLine("")

            '## Alarms
            'AlarmDiffA, AlarmPolarityA
            table.ColSizes.AddRange(AdjCols({21, 18, 18, 0}))
            table.ColNames.AddRange({MLString.ml_string(4341, "ALARMS"), MLString.ml_string(4342, "PHASE A"), MLString.ml_string(4343, "PHASE B"), MLString.ml_string(4344, "PHASE C")})

            table.AddRow(MLString.ml_string(4345, "DIFFERENTIAL"), GetProgData(MySettings.AlarmDiffA), GetProgData(MySettings.AlarmDiffB), GetProgData(MySettings.AlarmDiffC))
            table.AddRow(MLString.ml_string(4346, "POLARITY"), GetProgData(MySettings.AlarmPolarityA), GetProgData(MySettings.AlarmPolarityB), GetProgData(MySettings.AlarmPolarityC))

            'ANGLE COMP settings can't be taken into account for M version because the clock ∠position relationship (+/-30°) between the
            'two circuits is used to compensate the ∠difference.
            If App.ApplicationOption <> "M" Then
                table.AddRow(MLString.ml_string(4347, "ANGLE COMP"), GetProgData(MySettings.AlarmAngleCompA), GetProgData(MySettings.AlarmAngleCompB), GetProgData(MySettings.AlarmAngleCompC))
            End If

            table.AddRow(MLString.ml_string(4348, "MISMATCH"), GetProgData(MySettings.AlarmMismatchA), GetProgData(MySettings.AlarmMismatchB), GetProgData(MySettings.AlarmMismatchC))
            builder.AddTable(table)
            table.Reset()

            builder.AddLine("")

            '## Measurements

            'PHASE A
            table.ColSizes.AddRange(AdjCols({21, 18, 18, 0}))
            table.ColNames.AddRange({MLString.ml_string(4349, "MEASUREMENTS"), MLString.ml_string(4342, "PHASE A"), MLString.ml_string(4343, "PHASE B"), MLString.ml_string(4344, "PHASE C")})

            ' Section label rows fill the three phase cells with empty strings to keep four cells
            ' per row.
            table.AddRow(MLString.ml_string(4350, "PRIMARY"), _
                         "", _
                         "", _
                         "")

            table.AddRow(MLString.ml_string(4326, "CT CKT1"), _
                         GetMagAngPrimary(MySettings.MeasCkt1PhaseAMag, MySettings.MeasCkt1PhaseAAng, MySettings.PhaseCTR1, 1), _
                         GetMagAngPrimary(MySettings.MeasCkt1PhaseBMag, MySettings.MeasCkt1PhaseBAng, MySettings.PhaseCTR1, 1), _
                         GetMagAngPrimary(MySettings.MeasCkt1PhaseCMag, MySettings.MeasCkt1PhaseCAng, MySettings.PhaseCTR1, 1))

            table.AddRow(MLString.ml_string(4327, "CT CKT2"), _
                         GetMagAngPrimary(MySettings.MeasCkt2PhaseAMag, MySettings.MeasCkt2PhaseAAng, MySettings.PhaseCTR2, 2), _
                         GetMagAngPrimary(MySettings.MeasCkt2PhaseBMag, MySettings.MeasCkt2PhaseBAng, MySettings.PhaseCTR2, 2), _
                         GetMagAngPrimary(MySettings.MeasCkt2PhaseCMag, MySettings.MeasCkt2PhaseCAng, MySettings.PhaseCTR2, 2))

            table.AddBlankRow()

            table.AddRow(MLString.ml_string(4351, "SECONDARY"), "", "", "")
            table.AddRow(MLString.ml_string(4326, "CT CKT1"), _
                         GetMagAngSecondary(MySettings.MeasCkt1PhaseAMag, MySettings.MeasCkt1PhaseAAng), _
                         GetMagAngSecondary(MySettings.MeasCkt1PhaseBMag, MySettings.MeasCkt1PhaseBAng), _
                         GetMagAngSecondary(MySettings.MeasCkt1PhaseCMag, MySettings.MeasCkt1PhaseCAng))

            table.AddRow(MLString.ml_string(4327, "CT CKT2"), _
                         GetMagAngSecondary(MySettings.MeasCkt2PhaseAMag, MySettings.MeasCkt2PhaseAAng), _
                         GetMagAngSecondary(MySettings.MeasCkt2PhaseBMag, MySettings.MeasCkt2PhaseBAng), _
                         GetMagAngSecondary(MySettings.MeasCkt2PhaseCMag, MySettings.MeasCkt2PhaseCAng))

            table.AddBlankRow()

            table.AddRow(MLString.ml_string(4352, "COMPENSATED"), "", "", "")
            table.AddRow(MLString.ml_string(4326, "CT CKT1"), _
                         GetMagAngSecondary(MySettings.CompCkt1PhaseAMag, MySettings.CompCkt1PhaseAAng), _
                         GetMagAngSecondary(MySettings.CompCkt1PhaseBMag, MySettings.CompCkt1PhaseBAng), _
                         GetMagAngSecondary(MySettings.CompCkt1PhaseCMag, MySettings.CompCkt1PhaseCAng))

            table.AddRow(MLString.ml_string(4327, "CT CKT2"), _
                         GetMagAngSecondary(MySettings.CompCkt2PhaseAMag, MySettings.CompCkt2PhaseAAng), _
                         GetMagAngSecondary(MySettings.CompCkt2PhaseBMag, MySettings.CompCkt2PhaseBAng), _
                         GetMagAngSecondary(MySettings.CompCkt2PhaseCMag, MySettings.CompCkt2PhaseCAng))

            table.AddBlankRow()

            table.AddRow(MLString.ml_string(9953, "IOP"), _
                         GetValue(MySettings.IopA, F2_FORMAT, UNIT_TAPS), _
                         GetValue(MySettings.IopB, F2_FORMAT, UNIT_TAPS), _
                         GetValue(MySettings.IopC, F2_FORMAT, UNIT_TAPS))

            table.AddRow(MLString.ml_string(10977, "IR"), _
                         GetValue(MySettings.IrA, F2_FORMAT, UNIT_TAPS), _
                         GetValue(MySettings.IrB, F2_FORMAT, UNIT_TAPS), _
                         GetValue(MySettings.IrC, F2_FORMAT, UNIT_TAPS))

            table.AddRow(MLString.ml_string(4355, "SLOPE RATIO 1"), _
                         GetSlopeRatio(MySettings.SlopeA1), _
                         GetSlopeRatio(MySettings.SlopeB1), _
                         GetSlopeRatio(MySettings.SlopeC1))

            table.AddRow(MLString.ml_string(4356, "SLOPE RATIO 2"), _
                         GetSlopeRatio(MySettings.SlopeA2), _
                         GetSlopeRatio(MySettings.SlopeB2), _
                         GetSlopeRatio(MySettings.SlopeC2))

            builder.AddTable(table)
            table.Reset()

            ' The view is updated only when the whole report builds. On any exception it keeps its
            ' previous text, and an error box is shown instead.
            _view.UpdateReport(builder.GetRpt)

        Catch ex As Exception 'should never happen

            MsgBox(MLString.ml_string(4357, "Error: Unable to create report"), MsgBoxStyle.Critical)

        End Try

    End Sub

#Region "caching functions with options for displaying keys or values"

    Private Function GetValue(ByVal name As String, Optional ByVal fmt As String = "", Optional ByVal units As String = "") As String

        Dim item As Basler.IXSATRO.MainLibrary.ReportDataReader.DataItem = _mySettings.GetLoadedData(name)
        'if _displaykeysonreport, don't convert
        If (_displaykeysonreport = True) And (_ignoreKeyDisplay = False) Then
            ' In key mode the raw data key is returned without units or formatting.
            Return item.Key
        Else

            ' A space and the units are always appended, so a call without units leaves a trailing
            ' space. With a format, the value is parsed as Double in the current culture and then
            ' formatted. Example: "1.234" with F2 and UNIT_TAPS gives "1.23 * TAP".
            If String.IsNullOrEmpty(fmt) Then
                Return item.Value + " " + units
            Else
                Return CType(item.Value, Double).ToString(fmt) + " " + units
            End If
        End If


    End Function

    Private Function GetSlopeRatio(ByVal name As String) As String

        Dim item As Basler.IXSATRO.MainLibrary.ReportDataReader.DataItem = _mySettings.GetLoadedData(name)
        'if _displaykeysonreport, don't convert
        If (_displaykeysonreport = True) And (_ignoreKeyDisplay = False) Then
            Return item.Key

        Else
            'if we're all zeroes, should report nothing (should never happen).
            Dim reportValue As String = "---"
            ' The device value is a fraction shown as a percent with one decimal. Anything below 1
            ' %, including zero, negative or non-numeric values, shows "---". Example: 0.256 gives
            ' "25.6 %", and 0.005 gives "---".
            If IsNumeric(item.Value) = True AndAlso CType(item.Value, Double) * 100 >= 1 Then
                reportValue = (CType(item.Value, Double) * 100).ToString("F1") + " %"
            End If
            Return reportValue
        End If


    End Function

    Private Function GetValuePer(ByVal name As String) As String

        Dim item As Basler.IXSATRO.MainLibrary.ReportDataReader.DataItem = _mySettings.GetLoadedData(name)
        'if _displaykeysonreport, don't convert
        If (_displaykeysonreport = True) And (_ignoreKeyDisplay = False) Then
            Return item.Key
        Else
            ' No scaling is applied here, unlike GetSlopeRatio. The stored value is already a
            ' percent.
            Return item.Value + " %"
        End If


    End Function

    Private Function GetProgData(ByVal name As String) As String

        Dim item As Basler.IXSATRO.MainLibrary.ReportDataReader.DataItem = _mySettings.GetLoadedData(name)
        'if _displaykeysonreport, don't convert
        If (_displaykeysonreport = True) And (_ignoreKeyDisplay = False) Then
            Return item.Key
        Else
            ' Programmed text is uppercased to match the all-caps report.
            Return item.ValuePrgData.ToUpper
        End If


    End Function

    Private Function GetCompRotateYN(ByVal name As String) As String

        Dim item As Basler.IXSATRO.MainLibrary.ReportDataReader.DataItem = _mySettings.GetLoadedData(name)
        'if _displaykeysonreport, don't convert
        If (_displaykeysonreport = True) And (_ignoreKeyDisplay = False) Then
            Return item.Key

        Else
            ' Only "0" maps to NO. Any other value, including an empty one, maps to YES.
            If item.Value = "0" Then
                Return "NO"
            End If
            Return "YES"

        End If


    End Function

    Private Function GetCircuitType(ByVal name As String) As String

        Dim item As Basler.IXSATRO.MainLibrary.ReportDataReader.DataItem = _mySettings.GetLoadedData(name)
        'if _displaykeysonreport, don't convert
        If (_displaykeysonreport = True) And (_ignoreKeyDisplay = False) Then
            Return item.Key
        Else

            ' 0 means primary, 1 secondary and 2 none. Any other code prints "?".
            Select Case item.Value
                Case "0"
                    Return "PRI"
                Case "1"
                    Return "SEC"
                Case "2"
                    Return "NONE"
                Case Else
                    Return "?"
            End Select
        End If

    End Function

    Private Function GetComp180(ByVal name As String) As String

        Dim item As Basler.IXSATRO.MainLibrary.ReportDataReader.DataItem = _mySettings.GetLoadedData(name)
        'if _displaykeysonreport, don't convert
        If (_displaykeysonreport = True) And (_ignoreKeyDisplay = False) Then
            Return item.Key
        Else
            ' Any exception while reading the programmed text prints "?" instead of aborting the
            ' whole report.
            Try
                Return GetProgData(name)
            Catch ex As Exception
                Return "?"
            End Try
        End If

    End Function

    Private Function GetABCSwap(ByVal name As String) As String

        Dim item As Basler.IXSATRO.MainLibrary.ReportDataReader.DataItem = _mySettings.GetLoadedData(name)
        'if _displaykeysonreport, don't convert
        If (_displaykeysonreport = True) And (_ignoreKeyDisplay = False) Then
            Return item.Key
        Else
            ' "A" means normal ABC rotation, "B" means BCA and "C" means CAB. Any other code
            ' prints an empty cell.
            Select Case item.ValuePrgData.ToUpper
                Case "A"
                    Return "ABC"
                Case "B"
                    Return "BCA"
                Case "C"
                    Return "CAB"
                Case Else
                    Return String.Empty
            End Select
        End If


    End Function

    Private Function GetABCSwapYN(ByVal name As String) As String

        Dim item As Basler.IXSATRO.MainLibrary.ReportDataReader.DataItem = _mySettings.GetLoadedData(name)
        'if _displaykeysonreport, don't convert
        If (_displaykeysonreport = True) And (_ignoreKeyDisplay = False) Then
            Return item.Key
        Else

            ' Only "A" (ABC) counts as no swap. Every other code, including an empty one, prints
            ' YES.
            Select Case item.ValuePrgData.ToUpper
                Case "A"
                    Return MLString.ml_string(4359, "NO")
                Case Else
                    Return MLString.ml_string(4358, "YES")
            End Select
        End If


    End Function

    ''' <summary>
    ''' Secondary phasor text, "magnitude @ angle". The magnitude has three decimals and the angle
    ''' one; an invalid item shows "?" in its place.
    ''' </summary>
    Private Function GetMagAngSecondary(ByVal mag As String, ByVal ang As String) As String

        Dim itemM As Basler.IXSATRO.MainLibrary.ReportDataReader.DataItem = _mySettings.GetLoadedData(mag)
        Dim itemA As Basler.IXSATRO.MainLibrary.ReportDataReader.DataItem = _mySettings.GetLoadedData(ang)

        'if _displaykeysonreport, don't convert
        If (_displaykeysonreport = True) Then
            Return itemM.Key + " @ " + itemA.Key

        Else
            Dim m As String = "?"
            Dim a As String = "?"
            If itemM.Valid Then
                m = CType(itemM.Value, Double).ToString("F3")
            End If
            If itemA.Valid Then
                ' A magnitude that rounds to 0.000 shows its angle as 0.0, whatever angle the
                ' device reported. Example: 0.0004 at 87.2 prints "0.000 @ 0.0", and 1.23456 at
                ' 37.26 prints "1.235 @ 37.3".
                If Not IsMagZero(m) Then
                    a = CType(itemA.Value, Double).ToString("F1")
                Else
                    a = "0.0"
                End If
            End If

            Return m + " @ " + a
        End If


    End Function

    ''' <summary>
    ''' Primary phasor text. The secondary magnitude is scaled by the CT ratio of circuit 1, or of
    ''' circuit 2 for any other circuit number. In debug mode only the magnitude and angle keys are
    ''' shown, not the CT key.
    ''' </summary>
    Private Function GetMagAngPrimary(ByVal mag As String, ByVal ang As String, ByVal ct As String, ByVal circuit As Integer) As String

        Dim itemM As Basler.IXSATRO.MainLibrary.ReportDataReader.DataItem = _mySettings.GetLoadedData(mag)
        Dim itemA As Basler.IXSATRO.MainLibrary.ReportDataReader.DataItem = _mySettings.GetLoadedData(ang)
        Dim itemCT As Basler.IXSATRO.MainLibrary.ReportDataReader.DataItem = _mySettings.GetLoadedData(ct)


        'if _displaykeysonreport, don't convert
        If (_displaykeysonreport = True) Then
            Return itemM.Key + " @ " + itemA.Key

        Else
            Dim m As String = "?"
            Dim a As String = "?"
            Dim mDbl As Double
            If (itemM.Valid And itemCT.Valid) Then
                ' The scale comes from the conversion helper for the circuit, not from the ct
                ' item's value. The ct item only gates validity. Example: 2.5 secondary with a
                ' ratio of 240 gives "600.000".
                Dim ctRatio As Double = If(circuit = 1, _conversionApp.GetCTRatio(ScreenLibrary.IConversionHelpers.CTCircuit.PhaseCircuit1),
                                           _conversionApp.GetCTRatio(ScreenLibrary.IConversionHelpers.CTCircuit.PhaseCircuit2))

                mDbl = CType(itemM.Value, Double) * ctRatio
                m = mDbl.ToString("F3")
            End If
            If itemA.Valid Then
                If Not IsMagZero(m) Then
                    a = CType(itemA.Value, Double).ToString("F1")
                Else
                    a = "0.0"
                End If
            End If

            Return m + " @ " + a
        End If


    End Function

    ''' <summary>
    ''' This is applied to text already rounded to three decimals, so anything that formats as 0.000
    ''' counts as zero. "0.001" does not, because 0.001 is not below the threshold.
    ''' </summary>
    Private Function IsMagZero(ByVal s As String) As Boolean
        If IsNumeric(s) AndAlso Math.Abs(CType(s, Double)) < 0.001 Then
            Return True
        End If
        Return False
    End Function

    Private Function Subtract180(ByRef ang As Double) As Double

        ' This adds 180° modulo 360. VB Mod keeps the sign of the dividend, so inputs below -180
        ' stay negative. Example: 90 gives 270, and 270 gives 90.
        Return (ang + 180.0) Mod 360.0

    End Function

    ''' <summary>
    ''' This rotates both angles by the same amount so that ang1 becomes 0. Example: ang1 = 30 and
    ''' ang2 = 150 give delta 330, so ang2 becomes 480 Mod 360 = 120.
    ''' </summary>
    Private Sub NormalizeToZero(ByRef ang1 As Double, ByRef ang2 As Double)
        Dim delta As Double = 360 - ang1
        ang1 = 0
        ang2 = (ang2 + delta) Mod 360.0
    End Sub


#End Region

    ' retrieves the active group value from the device and returns it 
    Private Function GetSettingsGroup(ByVal name As String) As String
        ' get the active group from the device (sg input)

        ' here's the hidden control value
        Dim activeGroup As String = GetValueFromDevice(SettingsGroup)

        'if _displaykeysonreport, don't convert
        If (_displaykeysonreport = True) And (_ignoreKeyDisplay = False) Then
            Return SettingsGroup

        Else

            ' A non-numeric reply makes CInt throw. The exception is swallowed here, so the caller
            ' gets "SG?" instead.
            Try
                If Not String.IsNullOrWhiteSpace(activeGroup) Then
                    Select Case CInt(activeGroup)
                        ' The device reports the active group as a bit flag: 1 is SG0, 2 is SG1, 4
                        ' is SG2 and 8 is SG3. The value 3 (more than one group) has no Return, so
                        ' it falls through to "SG?" like any other unlisted value.
                        Case &H8    ' SG3
                            Return "3"
                        Case &H4    ' SG2
                            Return "2"
                        Case &H3    ' more than one group active
                        Case &H2    ' SG1
                            Return "1"
                        Case &H1    ' SG0
                            Return "0"
                    End Select
                End If

            Catch ex As Exception
                ' throw away an exception of this type, as we will be reporting an invalid settings group.
            End Try

            Return "SG?"
        End If

    End Function

    ''' <summary>
    ''' This scales the passed array in place and returns the same array. Zero widths stay zero.
    ''' Example: {21, 18, 18, 0} with _dm = 2 becomes {42, 36, 36, 0}.
    ''' </summary>
    Private Function AdjCols(ByVal cols() As Integer) As Integer()

        For i As Integer = 0 To cols.Length - 1
            cols(i) = cols(i) * _dm
        Next
        Return cols

    End Function

    ' Gets a value from the device. The device object caches the values, so this is
    ' more efficient than adding a recurring data item because we only retrieve them
    ' when the report is requested (only occassionally).

    Private Function GetValueFromDevice(ByVal key As String) As String

        ' Add the hidden control values to our device value dictionary so 
        ' we can get them from the device later
        Dim list As New ArrayList
        list.Add(key)
        ' Only one key is requested, so only the first returned element is read. A Nothing reply
        ' becomes an empty string, which GetSettingsGroup turns into "SG?".
        Dim data() As Basler.IXSATRO.Communications.SendDataEventArgs.DeviceData = App.ReadDataFromDevice(list, String.Empty)

        If Not (data Is Nothing) Then
            Return data(0).Value
        Else
            Return String.Empty
        End If

    End Function

#End Region

    ''' <summary>
    ''' The constants below are names used to look up loaded report data, not the values themselves.
    ''' In debug mode the report shows each item's key.
    ''' </summary>
    Private Class MySettings
        Inherits Basler.IXSATRO.MainLibrary.ReportDataReader

        Public Sub New(ByVal app As MainLibrary.IApplication, ByVal viewName As String, ByVal viewNameSuffix As String)
            MyBase.New(app, viewName, viewNameSuffix)
        End Sub

        Public Const ProductName As String = "ProductName"
        Public Const RptValid As String = "RptValid"
        Public Const TimeStamp As String = "TimeStamp"

        ' More "identifying" key information
        Public Const DeviceID As String = "DeviceID"
        Public Const UserID As String = "UserID"
        Public Const StationName As String = "StationName"
        Public Const Address As String = "Address"
        Public Const EthernetAddress As String = "EthernetAddress"
        Public Const SettingsFileName As String = "SettingsFileName"
        Public Const RelayVersion As String = "RelayVersion"

        'Phase 87 Settings
        Public Const PhaseCTR1 As String = "PhaseCTR1" ' CT ratio for the phase 87 function. Same as for 51N, 51G1-2-3
        Public Const PhaseCTR2 As String = "PhaseCTR2" ' CT ratio for the phase 87 function. Same as for 51N, 51G1-2-3
        Public Const CT1Connection As String = "CT1Connection"
        Public Const CT2Connection As String = "CT2Connection"
        Public Const TX1Connection As String = "TX1Connection"
        Public Const TX2Connection As String = "TX2Connection"
        Public Const Grounded1 As String = "Grounded1"
        Public Const Grounded2 As String = "Grounded2"
        'Since r3.01.03, the grounded value is 0 representing the phase and not as in the help file 1. 
        Public Const CircuitType1 As String = "CircuitType1" 'name of the referenced system, primary or secondary, called in this DIFF application, PHASE CIRCUIT 1 (or PHASE 1 HW model D062)
        Public Const CircuitType2 As String = "CircuitType2" 'name of the referenced system, primary or secondary, called in this DIFF application, PHASE CIRCUIT 2 (or PHASE 2 HW model D062)
        Public Const ABCSwap1 As String = "ABCSwap1"
        Public Const ABCSwap2 As String = "ABCSwap2"


        ' Slopes
        Public Const MinPU As String = "MinPU"
        Public Const SecondPU As String = "SecondPU"
        Public Const Slope1 As String = "Slope1"
        Public Const Slope2 As String = "Slope2"
        Public Const AlarmSlope As String = "AlarmSlope"

        'display unrestained only if unrestrainedmode is not OFF
        Public Const UnrestainedMode As String = "UnrestainedMode"
        Public Const UnrestainedValue As String = "UnrestainedValue"

        ' Compensation - CompAngle depends on ABCSwap. The angle (divisible by 30) comp should not be zero if ABCSwap is on.

        Public Const CompAngle1 As String = "CompAngle1"     ' IXSATRO Use Only (shifts the diff circuit 1)
        Public Const CompAngle2 As String = "CompAngle2"     ' IXSATRO Use Only (shifts the diff circuit 2)
        'Compensation for all other version except M (A, B, variable = Software version D062.xxx)
        Public Const CompRotate1 As String = "CompRotate1"      'IXSATRO-Use Only rotates down the diff circuit 1 signal by (-)30° note: this affects +/-/0 rotation if the measurement option shows yes while this point shows no rotation (or the opposite).
        Public Const CompRotate2 As String = "CompRotate2"       'IXSATRO-Use Only rotates down the diff circuit 2 signal by (-)30°note: this affects +/-/0 rotation if the measurement option shows yes while this point shows no rotation (or the opposite).

        Public Const CompTap1 As String = "CompTap1"        ' IXSATRO Use Only
        Public Const CompTap2 As String = "CompTap2"        ' IXSATRO Use Only

        ' Measurements Primary when Phase CT ratio subsists.
        Public Const MeasCkt1PhaseAMag As String = "MeasCkt1PhaseAMag"
        Public Const MeasCkt1PhaseBMag As String = "MeasCkt1PhaseBMag"
        Public Const MeasCkt1PhaseCMag As String = "MeasCkt1PhaseCMag"
        Public Const MeasCkt2PhaseAMag As String = "MeasCkt2PhaseAMag"
        Public Const MeasCkt2PhaseBMag As String = "MeasCkt2PhaseBMag"
        Public Const MeasCkt2PhaseCMag As String = "MeasCkt2PhaseCMag"

        Public Const MeasCkt1PhaseAAng As String = "MeasCkt1PhaseAAng"
        Public Const MeasCkt1PhaseBAng As String = "MeasCkt1PhaseBAng"
        Public Const MeasCkt1PhaseCAng As String = "MeasCkt1PhaseCAng"
        Public Const MeasCkt2PhaseAAng As String = "MeasCkt2PhaseAAng"
        Public Const MeasCkt2PhaseBAng As String = "MeasCkt2PhaseBAng"
        Public Const MeasCkt2PhaseCAng As String = "MeasCkt2PhaseCAng"

        ' Compensated measurements
        Public Const CompCkt1PhaseAMag As String = "CompCkt1PhaseAMag"
        Public Const CompCkt1PhaseBMag As String = "CompCkt1PhaseBMag"
        Public Const CompCkt1PhaseCMag As String = "CompCkt1PhaseCMag"
        Public Const CompCkt2PhaseAMag As String = "CompCkt2PhaseAMag"
        Public Const CompCkt2PhaseBMag As String = "CompCkt2PhaseBMag"
        Public Const CompCkt2PhaseCMag As String = "CompCkt2PhaseCMag"

        Public Const CompCkt1PhaseAAng As String = "CompCkt1PhaseAAng"

        Public Const CompCkt1PhaseBAng As String = "CompCkt1PhaseBAng"
        Public Const CompCkt1PhaseCAng As String = "CompCkt1PhaseCAng"
        Public Const CompCkt2PhaseAAng As String = "CompCkt2PhaseAAng"
        Public Const CompCkt2PhaseBAng As String = "CompCkt2PhaseBAng"
        Public Const CompCkt2PhaseCAng As String = "CompCkt2PhaseCAng"

        ' display only for other versions than M.
        Public Const CompCkt1_180 As String = "CompCkt1_180"
        Public Const CompCkt2_180 As String = "CompCkt2_180"

        Public Const IopA As String = "IopA"
        Public Const IopB As String = "IopB"
        Public Const IopC As String = "IopC"

        Public Const IrA As String = "IrA"
        Public Const IrB As String = "IrB"
        Public Const IrC As String = "IrC"

        Public Const SlopeA1 As String = "SlopeA1"
        Public Const SlopeB1 As String = "SlopeB1"
        Public Const SlopeC1 As String = "SlopeC1"
        Public Const SlopeA2 As String = "SlopeA2"
        Public Const SlopeB2 As String = "SlopeB2"
        Public Const SlopeC2 As String = "SlopeC2"


        ' Alarms
        Public Const AlarmDiffA As String = "AlarmDiffA"
        Public Const AlarmDiffB As String = "AlarmDiffB"
        Public Const AlarmDiffC As String = "AlarmDiffC"
        Public Const AlarmPolarityA As String = "AlarmPolarityA"
        Public Const AlarmPolarityB As String = "AlarmPolarityB"
        Public Const AlarmPolarityC As String = "AlarmPolarityC"
        Public Const AlarmAngleCompA As String = "AlarmAngleCompA"
        Public Const AlarmAngleCompB As String = "AlarmAngleCompB"
        Public Const AlarmAngleCompC As String = "AlarmAngleCompC"
        Public Const AlarmMismatchA As String = "AlarmMismatchA"
        Public Const AlarmMismatchB As String = "AlarmMismatchB"
        Public Const AlarmMismatchC As String = "AlarmMismatchC"

    End Class

End Class
