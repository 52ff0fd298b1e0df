' Builds the 87 differential report: a header table of device and identity details, then tables of
' phase 87 settings, restraint settings, compensation, per-phase alarms and measured, compensated
' and operating quantities for CT1 and CT4. Initialize keeps the application cast to IDGC2020HD,
' and RegisterAdditionalKeys lists the real-time keys the header reads. BeforeGenerateReport
' creates and loads _reportData for the decoded settings group. The two Add overrides then fill
' DataTables from real-time settings and from _reportData, and pass each to the base AddSection.
' Every helper that reads _reportData needs BeforeGenerateReport to have run first, because that
' is the only place the field is assigned.
Imports System.ComponentModel
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class MeterDiffReportController
  Inherits BaseMeterDiffReportController

  ''' <summary>
  ''' Suffixes that GetValue appends after a single space, and the numeric format string used for
  ''' taps and operating values.
  ''' </summary>
  Private Const UNIT_PERCENT As String = "%"
  Private Const UNIT_TAPS As String = "* TAP"
  Private Const F2_FORMAT As String = "F2"

  ''' <summary>
  ''' The application viewed through IDGC2020HD, set in Initialize. It supplies the CT value and the
  ''' generator CT connection shown in the report.
  ''' </summary>
  Private _plugin As IDGC2020HD
  ''' <summary>
  ''' Holds the report data items for one report generation. A fresh instance replaces it in every
  ''' BeforeGenerateReport call, and every Get* helper reads from it.
  ''' </summary>
  Private _reportData As ReportData

  Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
    ' DirectCast throws InvalidCastException if the application does not implement IDGC2020HD. The
    ' field is set before the base Initialize runs, so it is already populated during base
    ' initialization.
    _plugin = DirectCast(app, IDGC2020HD)

    MyBase.Initialize(app, viewNameSuffix, viewText)
  End Sub

  Protected Overrides ReadOnly Property ReportValidKey() As String
    Get
      ' The six key properties return fixed strings. TimeStamp reads TimeStampKey, and
      ' RegisterAdditionalKeys registers all six.
      Return "600158001"
    End Get
  End Property

  Protected Overrides ReadOnly Property SettingsGroupKey() As String
    Get
      Return "600158003"
    End Get
  End Property

  Protected Overrides ReadOnly Property TimeStampKey() As String
    Get
      Return "600158002"
    End Get
  End Property

  Protected Overrides ReadOnly Property TriggerReportKey() As String
    Get
      Return "600158000"
    End Get
  End Property

  Protected Overrides ReadOnly Property StationIDKey() As String
    Get
      Return "600390001"
    End Get
  End Property

  Protected Overrides ReadOnly Property UserIDKey() As String
    Get
      Return "600390002"
    End Get
  End Property

  Protected Overrides ReadOnly Property ActiveSettingsGroup() As String
    Get
      ' Puts the localized prefix before the decoded group number, for example "SG" & "2" gives
      ' "SG2". If the raw group value is not recognised, only the prefix is shown.
      Return MLString.ml_string(13349, "SG") & SettingsGroup
    End Get
  End Property

  Protected Overrides ReadOnly Property DeviceName() As String
    Get
      ' Reads the same key that RegisterAdditionalKeys adds as a literal.
      Return App.GetRTSettingValueByKey("600390000")
    End Get
  End Property

  Protected Overrides ReadOnly Property IP_Address() As String
    Get
      ' When no device is connected, the header shows an empty IP instead of reading
      ' SelectedDevice.
      If App.IsConnected Then
        Return App.SelectedDevice.IPAddress
      End If

      Return String.Empty
    End Get
  End Property

  Protected Overrides ReadOnly Property Modbus_Address() As String
    Get
      Return App.GetSettingValue("Modbus.MBEthernetUnitID")
    End Get
  End Property

  Protected Overrides ReadOnly Property TimeStamp() As String
    Get
      ' Reads through the key property, so changing TimeStampKey changes both the registration and
      ' the header value.
      Return App.GetRTSettingValueByKey(TimeStampKey)
    End Get
  End Property

  Protected Overrides ReadOnly Property SettingsFileName() As String
    Get
      ' Comes from the loaded report data. The header's SETTINGS FILE NAME row instead reads
      ' App.Dac's settings file info.
      Return GetValue(ReportData.SettingsFileName)
    End Get
  End Property

  Private ReadOnly Property ReportPhase() As ActivePhase
    Get
      ' Casts the integer held under the phase key to ActivePhase: 0 gives SinglePhase and 1 gives
      ' ThreePhase.
      Return CType(CInt(App.GetRTSettingValueByKey("600158076")), ActivePhase)
    End Get
  End Property

  Private ReadOnly Property ReportPhaseString() As String
    Get
      ' Reads the same phase key as ReportPhase, but returns its display text for the header's
      ' ACTIVE PHASE row.
      Return App.GetComboProgramString("600158076", False)
    End Get
  End Property

  Private ReadOnly Property SettingsGroup() As String
    Get
      ' Reads the same key that SettingsGroupKey returns.
      Dim activeGroup As String = App.GetRTSettingValueByKey("600158003")
      Dim result As String = String.Empty

      ' Maps the raw value 1, 2, 4 or 8 to group 0 to 3, for example "4" gives "2". Any other
      ' value, including an empty one, leaves result empty, and CInt in BeforeGenerateReport
      ' cannot convert an empty string.
      Select Case activeGroup
        Case "1"
          result = "0"
        Case "2"
          result = "1"
        Case "4"
          result = "2"
        Case "8"
          result = "3"
      End Select

      Return result
    End Get
  End Property

  Protected Overrides Sub DisplayFunctionDisabledMessage()
    ' Shown when FunctionDisabledCheck reports that the style number disables the function.
    View.ShowFunctionDisabledMessage(MLString.ml_string(5195, "This function is disabled by the current style number."), String.Empty, True)
  End Sub

  Protected Overrides Function FunctionDisabledCheck(dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean
    ' Asks the application whether FunctionListEnum._87U is disabled by the style for the given
    ' collection type.
    Return MyBase.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._87U, "", dataType)
  End Function

  Public Overrides Sub RegisterAdditionalKeys(keys As RegisteredMeteringController.MeterKeys)
    ' Adds each real-time key that the header section reads with GetRTSettingValueByKey, plus
    ' ReportValidKey, all at Default priority. The base then adds its own keys.
    keys.Add(StationIDKey, RegisteredMeteringController.MeteringPriority.[Default])
    keys.Add(UserIDKey, RegisteredMeteringController.MeteringPriority.[Default])
    keys.Add("600390000", RegisteredMeteringController.MeteringPriority.[Default])
    keys.Add(App.CommonKeys.ModelNum, RegisteredMeteringController.MeteringPriority.[Default])
    keys.Add(App.CommonKeys.AppVersionInfo, RegisteredMeteringController.MeteringPriority.[Default])
    keys.Add(ReportValidKey, RegisteredMeteringController.MeteringPriority.[Default])
    keys.Add(SettingsGroupKey, RegisteredMeteringController.MeteringPriority.[Default])
    keys.Add("600158076", RegisteredMeteringController.MeteringPriority.[Default])
    keys.Add(TimeStampKey, RegisteredMeteringController.MeteringPriority.[Default])
    MyBase.RegisterAdditionalKeys(keys)
  End Sub

  Protected Overrides Sub BeforeGenerateReport(e As CancelEventArgs)
    ' Takes the settings group from the decoded real-time value rather than the application's
    ' group, because Option_UseAppSettingGroupId is set to False. For example, a raw value of "8"
    ' gives SettingsGroupId 3.
    _reportData = New ReportData(App, DirectCast(View, Control).Name, View.ViewNameSuffix) With {
      .SettingsGroupId = CInt(SettingsGroup),
      .Option_UseAppSettingGroupId = False}

    ' Loads every item in one pass, so the later GetLoadedData calls only look up data that is
    ' already loaded.
    _reportData.LoadData(GetType(ReportData), BaseReportDataReader.ReadType.All)
  End Sub

  Protected Overrides Sub AddCommonInformationSection()
    ' The table is named "Header" and has two columns, a localized label and its value. Each
    ' Rows.Add below supplies exactly two values.
    Using table As New DataTable With {.TableName = "Header"}
      table.Columns.Add()
      table.Columns.Add()
      table.Rows.Add(MLString.ml_string(13350, "PRODUCT NAME"), App.GetRTSettingValueByKey(App.CommonKeys.ModelNum))
      table.Rows.Add(MLString.ml_string(13351, "APPLICATION VERSION"), App.GetRTSettingValueByKey(App.CommonKeys.AppVersionInfo))

      table.Rows.Add(MLString.ml_string(13352, "STATION ID"), App.GetRTSettingValueByKey(StationIDKey))
      table.Rows.Add(MLString.ml_string(13353, "DEVICE ID"), DeviceName)
      table.Rows.Add(MLString.ml_string(13354, "USER ID"), App.GetRTSettingValueByKey(UserIDKey))
      table.Rows.Add(MLString.ml_string(13355, "IP"), IP_Address)
      table.Rows.Add(MLString.ml_string(13356, "MODBUS ETHERNET"), Modbus_Address)
      ' This row reads the file name from App.Dac, not from the SettingsFileName property.
      table.Rows.Add(MLString.ml_string(13357, "SETTINGS FILE NAME"), App.Dac.SettingsFileData.SettingsFileInfo.SettingsFileName)
      table.Rows.Add(MLString.ml_string(13358, "REPORT DATE TIME"), TimeStamp)
      table.Rows.Add(MLString.ml_string(13359, "ACTIVE GROUP"), ActiveSettingsGroup)
      table.Rows.Add(MLString.ml_string(13360, "ACTIVE PHASE"), ReportPhaseString)
      ' The header passes 250 and False to AddSection, while every table in AddSections passes
      ' 150.
      AddSection(table, 250, False)
    End Using
  End Sub

  Protected Overrides Sub AddSections()
    Using table As New DataTable
      'Adds last column to table so all other columns have the same width
      For i As Integer = 1 To 8
        table.Columns.Add()
      Next

      ' The first row holds the column captions. DataTable.Rows.Add throws ArgumentException if a
      ' row has more values than the table has columns, so these eight captions need the eight
      ' columns added above.
      table.Rows.Add(MLString.ml_string(13361, "PHASE 87 SETTINGS"), MLString.ml_string(13362, "CTR"), MLString.ml_string(13363, "CT CON"), MLString.ml_string(13364, "TX CON"), MLString.ml_string(13365, "GROUNDED"), MLString.ml_string(13366, "ABC SWAP"), MLString.ml_string(13367, "180 Comp"), MLString.ml_string(13368, "DIFFERENTIAL CIRCUIT"))
      ' The GEN CT row mixes plugin values (CT ratio, generator CT connection) with report data.
      ' Phase relationship is shown as a phase order and reverse current as Yes/No.
      table.Rows.Add(MLString.ml_string(13369, "GEN CT"), CStr(_plugin.CT(SettingsCollection.SettingCollectionTypeEnum.RealTimeDialogSetting)), _plugin.GenCTConnection(SettingsCollection.SettingCollectionTypeEnum.RealTimeDialogSetting).ToString, GetProgData(ReportData.GenXfrmrConn), GetProgData(ReportData.GenGroundComp), GetABCSwap(ReportData.GenPhaseRelationship), GetComp180(ReportData.GenReverseCurrent), GetProgData(ReportData.GenDiffCkt))
      ' The CT4 connection comes from Get87GCTConnection, which reads _87GCurrConfig.Connection
      ' from the real-time settings and casts it to GenCTConnectionModes.
      table.Rows.Add(MLString.ml_string(13370, "CT4"), CStr(_plugin.CT(SettingsCollection.SettingCollectionTypeEnum.RealTimeDialogSetting)), Get87GCTConnection(SettingsCollection.SettingCollectionTypeEnum.RealTimeDialogSetting).ToString, GetProgData(ReportData.CT4XfrmrConn), GetProgData(ReportData.CT4GroundComp), GetABCSwap(ReportData.CT4PhaseRelationship), GetComp180(ReportData.CT4ReverseCurrent), GetProgData(ReportData.CT4DiffCkt))
      AddSection(table, 150, True)
    End Using

    Using table As New DataTable
      For i As Integer = 1 To 3
        table.Columns.Add()
      Next

      ' This table has three columns, but every row gives only a label and a value, so the third
      ' column stays empty.
      table.Rows.Add(MLString.ml_string(13371, "MINPU"), GetValue(ReportData._87_MinRestrainedPickup, "", UNIT_TAPS))
      table.Rows.Add(MLString.ml_string(13372, "SECPU"), GetValue(ReportData._87_2ndRestrainedPickup))
      table.Rows.Add(MLString.ml_string(13373, "SLOPE1"), GetValue(ReportData._87_Slope1, "", UNIT_PERCENT))
      table.Rows.Add(MLString.ml_string(13374, "SLOPE2"), GetValue(ReportData._87_Slope2, "", UNIT_PERCENT))
      table.Rows.Add(MLString.ml_string(13375, "ALARM SLOPE"), GetValue(ReportData._87_AlarmSlope, "", UNIT_PERCENT))

      ' GetValue returns the raw value followed by a space, and CInt converts that string. A mode
      ' of 0 leaves out both unrestrained rows.
      If CInt(GetValue(ReportData._87UTripMode)) <> 0 Then
        table.Rows.Add(MLString.ml_string(13376, "UNRESTRAINED MODE"), GetProgData(ReportData._87UTripMode))
        ' The empty second argument means the raw value is shown unformatted, for example "8"
        ' becomes "8 * TAP".
        table.Rows.Add(MLString.ml_string(13377, "UNRESTRAINED VALUE"), GetValue(ReportData._87UTripPickupValue, , UNIT_TAPS))
      End If

      AddSection(table, 150, False)
    End Using

    Using table As New DataTable
      For i As Integer = 1 To 6
        table.Columns.Add()
      Next

      ' The ABC SWAP column here shows Yes/No from GetABCSwapYN, not the phase-order name used in
      ' the first table.
      table.Rows.Add(MLString.ml_string(13378, "COMPENSATION"), MLString.ml_string(13379, "ANGLE"), MLString.ml_string(13380, "ROTATE"), MLString.ml_string(13366, "ABC SWAP"), MLString.ml_string(13381, "GROUND"), MLString.ml_string(13382, "TAP"))
      ' GetValue with "F2" rounds the tap to two decimals. "3.456" gives "3.46 " because the units
      ' are empty but the separating space is still added.
      table.Rows.Add(MLString.ml_string(13383, "CT1"), GetProgData(ReportData._87Circuit1PhaseComp), GetProgData(ReportData._87Circuit1RotationComp), GetABCSwapYN(ReportData.GenPhaseRelationship), GetProgData(ReportData.GenGroundComp), GetValue(ReportData.GenTap, F2_FORMAT))
      table.Rows.Add(MLString.ml_string(13370, "CT4"), GetProgData(ReportData._87Circuit4PhaseComp), GetProgData(ReportData._87Circuit4RotationComp), GetABCSwapYN(ReportData.CT4PhaseRelationship), GetProgData(ReportData.CT4GroundComp), GetValue(ReportData.CT4Tap, F2_FORMAT))
      AddSection(table, 150, True)
    End Using

    Using table As New DataTable
      For i As Integer = 1 To 4
        table.Columns.Add()
      Next

      table.Rows.Add(MLString.ml_string(13384, "ALARMS"), MLString.ml_string(13385, "PHASE A"), MLString.ml_string(13386, "PHASE B"), MLString.ml_string(13387, "PHASE C"))
      ' Each alarm cell shows the item's ValuePrgData text unchanged.
      table.Rows.Add(MLString.ml_string(13388, "DIFFERENTIAL"), GetProgData(ReportData.DifferentialAlarmA), GetProgData(ReportData.DifferentialAlarmB), GetProgData(ReportData.DifferentialAlarmC))
      table.Rows.Add(MLString.ml_string(13389, "POLARITY"), GetProgData(ReportData.PolarityAlarmA), GetProgData(ReportData.PolarityAlarmB), GetProgData(ReportData.PolarityAlarmC))
      table.Rows.Add(MLString.ml_string(13390, "ANGLE COMP"), GetProgData(ReportData.AngleCompAlarmA), GetProgData(ReportData.AngleCompAlarmB), GetProgData(ReportData.AngleCompAlarmC))
      table.Rows.Add(MLString.ml_string(13391, "MISMATCH"), GetProgData(ReportData.MismatchAlarmA), GetProgData(ReportData.MismatchAlarmB), GetProgData(ReportData.MismatchAlarmC))
      AddSection(table, 150, True)
    End Using

    Using table As New DataTable
      For i As Integer = 1 To 4
        table.Columns.Add()
      Next

      table.Rows.Add(MLString.ml_string(13392, "MEASUREMENTS"), MLString.ml_string(13385, "PHASE A"), MLString.ml_string(13386, "PHASE B"), MLString.ml_string(13387, "PHASE C"))
      table.Rows.Add(MLString.ml_string(13393, "PRIMARY"), String.Empty, String.Empty, String.Empty)
      ' Primary values are the measured secondary magnitude multiplied by the CT value, converted
      ' to text and back with CDbl. The angle is unchanged.
      table.Rows.Add(MLString.ml_string(13383, "CT1"), GetMagAngPrimary(ReportData.MeasuredCkt1PhaseAMag, ReportData.MeasuredCkt1PhaseAAng, CStr(_plugin.CT(SettingsCollection.SettingCollectionTypeEnum.RealTimeDialogSetting))), GetMagAngPrimary(ReportData.MeasuredCkt1PhaseBMag, ReportData.MeasuredCkt1PhaseBAng, CStr(_plugin.CT(SettingsCollection.SettingCollectionTypeEnum.RealTimeDialogSetting))), GetMagAngPrimary(ReportData.MeasuredCkt1PhaseCMag, ReportData.MeasuredCkt1PhaseCAng, CStr(_plugin.CT(SettingsCollection.SettingCollectionTypeEnum.RealTimeDialogSetting))))
      table.Rows.Add(MLString.ml_string(13370, "CT4"), GetMagAngPrimary(ReportData.MeasuredCkt4PhaseAMag, ReportData.MeasuredCkt4PhaseAAng, CStr(_plugin.CT(SettingsCollection.SettingCollectionTypeEnum.RealTimeDialogSetting))), GetMagAngPrimary(ReportData.MeasuredCkt4PhaseBMag, ReportData.MeasuredCkt4PhaseBAng, CStr(_plugin.CT(SettingsCollection.SettingCollectionTypeEnum.RealTimeDialogSetting))), GetMagAngPrimary(ReportData.MeasuredCkt4PhaseCMag, ReportData.MeasuredCkt4PhaseCAng, CStr(_plugin.CT(SettingsCollection.SettingCollectionTypeEnum.RealTimeDialogSetting))))

      ' All-empty rows act as spacers between the PRIMARY, SECONDARY and COMPENSATED blocks.
      table.Rows.Add(String.Empty, String.Empty, String.Empty, String.Empty)
      table.Rows.Add(MLString.ml_string(13394, "SECONDARY"), String.Empty, String.Empty, String.Empty)
      ' Secondary rows show the same measured items as the primary rows above, without multiplying
      ' by the CT value.
      table.Rows.Add(MLString.ml_string(13383, "CT1"), GetMagAngSecondary(ReportData.MeasuredCkt1PhaseAMag, ReportData.MeasuredCkt1PhaseAAng), GetMagAngSecondary(ReportData.MeasuredCkt1PhaseBMag, ReportData.MeasuredCkt1PhaseBAng), GetMagAngSecondary(ReportData.MeasuredCkt1PhaseCMag, ReportData.MeasuredCkt1PhaseCAng))
      table.Rows.Add(MLString.ml_string(13370, "CT4"), GetMagAngSecondary(ReportData.MeasuredCkt4PhaseAMag, ReportData.MeasuredCkt4PhaseAAng), GetMagAngSecondary(ReportData.MeasuredCkt4PhaseBMag, ReportData.MeasuredCkt4PhaseBAng), GetMagAngSecondary(ReportData.MeasuredCkt4PhaseCMag, ReportData.MeasuredCkt4PhaseCAng))

      table.Rows.Add(String.Empty, String.Empty, String.Empty, String.Empty)
      table.Rows.Add(MLString.ml_string(13395, "COMPENSATED"), String.Empty, String.Empty, String.Empty)
      ' Compensated rows use the Compensated items for circuits 1 and 4 and the same magnitude @
      ' angle format.
      table.Rows.Add(MLString.ml_string(13383, "CT1"), GetMagAngSecondary(ReportData.CompensatedCkt1PhaseAMag, ReportData.CompensatedCkt1PhaseAAng), GetMagAngSecondary(ReportData.CompensatedCkt1PhaseBMag, ReportData.CompensatedCkt1PhaseBAng), GetMagAngSecondary(ReportData.CompensatedCkt1PhaseCMag, ReportData.CompensatedCkt1PhaseCAng))
      table.Rows.Add(MLString.ml_string(13370, "CT4"), GetMagAngSecondary(ReportData.CompensatedCkt4PhaseAMag, ReportData.CompensatedCkt4PhaseAAng), GetMagAngSecondary(ReportData.CompensatedCkt4PhaseBMag, ReportData.CompensatedCkt4PhaseBAng), GetMagAngSecondary(ReportData.CompensatedCkt4PhaseCMag, ReportData.CompensatedCkt4PhaseCAng))

      table.Rows.Add(String.Empty, String.Empty, String.Empty, String.Empty)
      ' Operating (IOP) and restraint (IR) values are shown to two decimals with the tap suffix,
      ' for example 0.5 gives "0.50 * TAP".
      table.Rows.Add(MLString.ml_string(13396, "IOP"), GetValue(ReportData.IopA, F2_FORMAT, UNIT_TAPS), GetValue(ReportData.IopB, F2_FORMAT, UNIT_TAPS), GetValue(ReportData.IopC, F2_FORMAT, UNIT_TAPS))
      table.Rows.Add(MLString.ml_string(13397, "IR"), GetValue(ReportData.IrA, F2_FORMAT, UNIT_TAPS), GetValue(ReportData.IrB, F2_FORMAT, UNIT_TAPS), GetValue(ReportData.IrC, F2_FORMAT, UNIT_TAPS))

      ' Each cell is either a percentage of at least 1.0 or "---".
      table.Rows.Add(MLString.ml_string(13398, "SLOPE RATIO 1"), GetSlopeRatio(ReportData.SlopeRatio1A), GetSlopeRatio(ReportData.SlopeRatio1B), GetSlopeRatio(ReportData.SlopeRatio1C))
      table.Rows.Add(MLString.ml_string(13399, "SLOPE RATIO 2"), GetSlopeRatio(ReportData.SlopeRatio2A), GetSlopeRatio(ReportData.SlopeRatio2B), GetSlopeRatio(ReportData.SlopeRatio2C))

      AddSection(table, 150, True)
    End Using
  End Sub

  ''' <summary>
  ''' The integer values follow declaration order: SinglePhase is 0 and ThreePhase is 1.
  ''' </summary>
  Private Enum ActivePhase
    SinglePhase
    ThreePhase
  End Enum


#Region "Helper Functions"

  ''' <summary>
  ''' By default this reads the data-set value. AddSections passes RealTimeDialogSetting, so the
  ''' real-time value is read instead.
  ''' </summary>
  Private Function Get87GCTConnection(Optional dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.DataSetSetting) As IDGC2020HD.GenCTConnectionModes
    Dim settingName As String = "_87GCurrConfig.Connection"
    Return CType(GetSettingValue(settingName, dataType), IDGC2020HD.GenCTConnectionModes)
  End Function

  Private Function GetSettingValue(settingName As String, Optional dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.RealTimeDialogSetting) As String
    Dim value As String = String.Empty

    ' Only RealTimeDialogSetting reads the real-time value. Every other collection type reads
    ' through App.GetSettingValue.
    If dataType = SettingsCollection.SettingCollectionTypeEnum.RealTimeDialogSetting Then
      value = App.GetRTSettingValue(settingName)
    Else
      value = App.GetSettingValue(settingName)
    End If

    Return value
  End Function

  Private Function GetEnumString(settingName As String, Optional dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.RealTimeDialogSetting) As String
    ' dataType is not used. The name is converted to its key, and the display text is read with
    ' the second argument True.
    Dim textKey As String = App.GetSettingKey(settingName)

    Return App.GetComboProgramString(textKey, True)
  End Function

#Region "Report Data Reader Calls"

  ''' <summary>
  ''' Looks up a loaded item by name. With no format, it returns the raw text, a space and the
  ''' units, for example "35" and "%" give "35 %". With a format, it returns the value parsed as a
  ''' Double and formatted.
  ''' </summary>
  Private Function GetValue(name As String, Optional fmt As String = "", Optional units As String = "") As String
    Dim data As ReportDataReader.DataItem = _reportData.GetLoadedData(name)

    If String.IsNullOrEmpty(fmt) Then
      Return data.Value & " " & units
    Else
      ' CDbl throws InvalidCastException if the value is not numeric. For example, "1.5" with F2
      ' and taps gives "1.50 * TAP".
      Return (CDbl(data.Value)).ToString(fmt) & " " & units
    End If
  End Function

  ''' <summary>
  ''' Returns "magnitude @ angle". The magnitude is the value times ct, to three decimals, and the
  ''' angle is to one decimal. Either part becomes "?" when its item is not valid, for example "? @
  ''' -120.0".
  ''' </summary>
  Private Function GetMagAngPrimary(mag As String, ang As String, ct As String) As String
    Dim dataMag As ReportDataReader.DataItem = _reportData.GetLoadedData(mag)
    Dim dataAng As ReportDataReader.DataItem = _reportData.GetLoadedData(ang)

    Dim samag As String = "?"
    Dim saang As String = "?"

    If dataMag.Valid Then
      ' ct arrives as text and must be numeric for CDbl. For example, a magnitude of 0.25 and a ct
      ' of "400" give "100.000".
      Dim result As Double = CDbl(dataMag.Value) * CDbl(ct)
      samag = result.ToString("F3")
    End If

    If dataAng.Valid Then
      ' The zero test runs on the formatted magnitude, so any magnitude that shows as "0.000"
      ' forces the angle to "0.0". The real angle is kept when the magnitude is invalid.
      If Not dataMag.Valid OrElse Not IsMagZero(samag) Then
        saang = (CDbl(dataAng.Value)).ToString("F1")
      Else
        saang = "0.0"
      End If

    End If

    Return samag & " @ " & saang
  End Function

  ''' <summary>
  ''' Works like GetMagAngPrimary but without the CT multiplier. For example, 0.0002 @ 45 gives
  ''' "0.000 @ 0.0", because the rounded magnitude counts as zero.
  ''' </summary>
  Private Function GetMagAngSecondary(mag As String, ang As String) As String
    Dim dataMag As ReportDataReader.DataItem = _reportData.GetLoadedData(mag)
    Dim dataAng As ReportDataReader.DataItem = _reportData.GetLoadedData(ang)

    Dim samag As String = "?"
    Dim saang As String = "?"

    If dataMag.Valid Then
      samag = (CDbl(dataMag.Value)).ToString("F3")
    End If

    If dataAng.Valid Then
      If Not dataMag.Valid OrElse Not IsMagZero(samag) Then
        saang = (CDbl(dataAng.Value)).ToString("F1")
      Else
        saang = "0.0"
      End If
    End If

    Return samag & " @ " & saang
  End Function

  ''' <summary>
  ''' Returns "---" when the value is not numeric. Otherwise it multiplies the ratio by 100: 0.253
  ''' gives "25.3 %", while 0.005 (0.5 %) and any negative ratio fall below 1 and stay "---".
  ''' </summary>
  Private Function GetSlopeRatio(ratioName As String) As String
    Dim data As ReportDataReader.DataItem = _reportData.GetLoadedData(ratioName)

    Dim result As String = "---"

    If IsNumeric(data.Value) Then
      Dim value As Double = CDbl(data.Value)
      Dim percentSlopeRatio As Double = value * 100.0

      If percentSlopeRatio >= 1 Then
        result = (value * 100.0).ToString("F1") & " %"
      End If

    End If
    Return result
  End Function

  ''' <summary>
  ''' Returns the item's ValuePrgData text, as opposed to the raw Value that GetValue uses.
  ''' </summary>
  Private Function GetProgData(name As String) As String
    Dim data As ReportDataReader.DataItem = _reportData.GetLoadedData(name)
    Return data.ValuePrgData
  End Function

  ''' <summary>
  ''' Only a raw value of exactly "1" gives Yes. Empty, "0" or any other text gives No.
  ''' </summary>
  Private Function GetComp180(name As String) As String
    Dim data As ReportDataReader.DataItem = _reportData.GetLoadedData(name)

    Dim result As String = data.Value
    If result = "1" Then
      Return MLString.ml_string(9013, "Yes")
    Else
      Return MLString.ml_string(9012, "No")
    End If
  End Function

  ''' <summary>
  ''' Compares the uppercased ValuePrgData text: A gives ABC, B gives BCA and C gives CAB. Anything
  ''' else gives an empty cell.
  ''' </summary>
  Private Function GetABCSwap(name As String) As String
    Dim data As ReportDataReader.DataItem = _reportData.GetLoadedData(name)

    Dim result As String = data.ValuePrgData.ToUpper

    Select Case result
      Case "A"
        Return MLString.ml_string(9070, "ABC")
      Case "B"
        Return MLString.ml_string(13400, "BCA")
      Case "C"
        Return MLString.ml_string(13401, "CAB")
      Case Else
        Return String.Empty
    End Select

  End Function

  ''' <summary>
  ''' Only "A", which GetABCSwap shows as ABC, gives No. Every other value, including an empty one,
  ''' gives Yes.
  ''' </summary>
  Private Function GetABCSwapYN(name As String) As String
    Dim data As ReportDataReader.DataItem = _reportData.GetLoadedData(name)

    Dim result As String = data.ValuePrgData.ToUpper

    If result = "A" Then
      Return MLString.ml_string(9012, "No")
    Else
      Return MLString.ml_string(9013, "Yes")
    End If
  End Function

  ''' <summary>
  ''' Parses the formatted magnitude. Values with an absolute size below 0.001 count as zero, so
  ''' "0.000" is zero and "0.001" is not.
  ''' </summary>
  Private Function IsMagZero(s As String) As Boolean
    Return Math.Abs(CDbl(s)) < .001
  End Function
#End Region

#End Region

#Region "Report Data"

  ''' <summary>
  ''' Holds the item names that the controller passes to GetLoadedData. The constant names match
  ''' their string values, and LoadData receives GetType(ReportData).
  ''' </summary>
  Private Class ReportData
    Inherits ReportDataReader

    Public Const SettingsFileName As String = "SettingsFileName"
    Public Const GenDiffCkt As String = "GenDiffCkt"
    Public Const GenGroundComp As String = "GenGroundComp"
    Public Const GenPhaseRelationship As String = "GenPhaseRelationship"
    Public Const GenReverseCurrent As String = "GenReverseCurrent"
    Public Const GenTap As String = "GenTap"
    Public Const GenXfrmrConn As String = "GenXfrmrConn"
    Public Const CT4DiffCkt As String = "CT4DiffCkt"
    Public Const CT4GroundComp As String = "CT4GroundComp"
    Public Const CT4PhaseRelationship As String = "CT4PhaseRelationship"
    Public Const CT4ReverseCurrent As String = "CT4ReverseCurrent"
    Public Const CT4Tap As String = "CT4Tap"
    Public Const CT4XfrmrConn As String = "CT4XfrmrConn"
    Public Const _87_2ndRestrainedPickup As String = "_87_2ndRestrainedPickup"
    Public Const _87_MinRestrainedPickup As String = "_87_MinRestrainedPickup"
    Public Const _87_Slope1 As String = "_87_Slope1"
    Public Const _87_Slope2 As String = "_87_Slope2"
    Public Const _87_AlarmSlope As String = "_87_AlarmSlope"
    Public Const _87UTripMode As String = "_87UTripMode"
    Public Const _87UTripPickupValue As String = "_87UTripPickupValue"
    Public Const AngleCompAlarmA As String = "AngleCompAlarmA"
    Public Const AngleCompAlarmB As String = "AngleCompAlarmB"
    Public Const AngleCompAlarmC As String = "AngleCompAlarmC"
    Public Const CompensatedCkt1PhaseAAng As String = "CompensatedCkt1PhaseAAng"
    Public Const CompensatedCkt1PhaseAMag As String = "CompensatedCkt1PhaseAMag"
    Public Const CompensatedCkt1PhaseBAng As String = "CompensatedCkt1PhaseBAng"
    Public Const CompensatedCkt1PhaseBMag As String = "CompensatedCkt1PhaseBMag"
    Public Const CompensatedCkt1PhaseCAng As String = "CompensatedCkt1PhaseCAng"
    Public Const CompensatedCkt1PhaseCMag As String = "CompensatedCkt1PhaseCMag"
    Public Const CompensatedCkt2PhaseAAng As String = "CompensatedCkt2PhaseAAng"
    Public Const CompensatedCkt2PhaseAMag As String = "CompensatedCkt2PhaseAMag"
    Public Const CompensatedCkt2PhaseBAng As String = "CompensatedCkt2PhaseBAng"
    Public Const CompensatedCkt2PhaseBMag As String = "CompensatedCkt2PhaseBMag"
    Public Const CompensatedCkt2PhaseCAng As String = "CompensatedCkt2PhaseCAng"
    Public Const CompensatedCkt2PhaseCMag As String = "CompensatedCkt2PhaseCMag"
    Public Const CompensatedCkt3PhaseAAng As String = "CompensatedCkt3PhaseAAng"
    Public Const CompensatedCkt3PhaseAMag As String = "CompensatedCkt3PhaseAMag"
    Public Const CompensatedCkt3PhaseBAng As String = "CompensatedCkt3PhaseBAng"
    Public Const CompensatedCkt3PhaseBMag As String = "CompensatedCkt3PhaseBMag"
    Public Const CompensatedCkt3PhaseCAng As String = "CompensatedCkt3PhaseCAng"
    Public Const CompensatedCkt3PhaseCMag As String = "CompensatedCkt3PhaseCMag"
    Public Const CompensatedCkt4PhaseAAng As String = "CompensatedCkt4PhaseAAng"
    Public Const CompensatedCkt4PhaseAMag As String = "CompensatedCkt4PhaseAMag"
    Public Const CompensatedCkt4PhaseBAng As String = "CompensatedCkt4PhaseBAng"
    Public Const CompensatedCkt4PhaseBMag As String = "CompensatedCkt4PhaseBMag"
    Public Const CompensatedCkt4PhaseCAng As String = "CompensatedCkt4PhaseCAng"
    Public Const CompensatedCkt4PhaseCMag As String = "CompensatedCkt4PhaseCMag"
    Public Const DifferentialAlarmA As String = "DifferentialAlarmA"
    Public Const DifferentialAlarmB As String = "DifferentialAlarmB"
    Public Const DifferentialAlarmC As String = "DifferentialAlarmC"
    Public Const IopA As String = "IopA"
    Public Const IopB As String = "IopB"
    Public Const IopC As String = "IopC"
    Public Const IrA As String = "IrA"
    Public Const IrB As String = "IrB"
    Public Const IrC As String = "IrC"
    Public Const MeasuredCkt1PhaseAAng As String = "MeasuredCkt1PhaseAAng"
    Public Const MeasuredCkt1PhaseAMag As String = "MeasuredCkt1PhaseAMag"
    Public Const MeasuredCkt1PhaseBAng As String = "MeasuredCkt1PhaseBAng"
    Public Const MeasuredCkt1PhaseBMag As String = "MeasuredCkt1PhaseBMag"
    Public Const MeasuredCkt1PhaseCAng As String = "MeasuredCkt1PhaseCAng"
    Public Const MeasuredCkt1PhaseCMag As String = "MeasuredCkt1PhaseCMag"
    Public Const MeasuredCkt2PhaseAAng As String = "MeasuredCkt2PhaseAAng"
    Public Const MeasuredCkt2PhaseAMag As String = "MeasuredCkt2PhaseAMag"
    Public Const MeasuredCkt2PhaseBAng As String = "MeasuredCkt2PhaseBAng"
    Public Const MeasuredCkt2PhaseBMag As String = "MeasuredCkt2PhaseBMag"
    Public Const MeasuredCkt2PhaseCAng As String = "MeasuredCkt2PhaseCAng"
    Public Const MeasuredCkt2PhaseCMag As String = "MeasuredCkt2PhaseCMag"
    Public Const MeasuredCkt3PhaseAAng As String = "MeasuredCkt3PhaseAAng"
    Public Const MeasuredCkt3PhaseAMag As String = "MeasuredCkt3PhaseAMag"
    Public Const MeasuredCkt3PhaseBAng As String = "MeasuredCkt3PhaseBAng"
    Public Const MeasuredCkt3PhaseBMag As String = "MeasuredCkt3PhaseBMag"
    Public Const MeasuredCkt3PhaseCAng As String = "MeasuredCkt3PhaseCAng"
    Public Const MeasuredCkt3PhaseCMag As String = "MeasuredCkt3PhaseCMag"
    Public Const MeasuredCkt4PhaseAAng As String = "MeasuredCkt4PhaseAAng"
    Public Const MeasuredCkt4PhaseAMag As String = "MeasuredCkt4PhaseAMag"
    Public Const MeasuredCkt4PhaseBAng As String = "MeasuredCkt4PhaseBAng"
    Public Const MeasuredCkt4PhaseBMag As String = "MeasuredCkt4PhaseBMag"
    Public Const MeasuredCkt4PhaseCAng As String = "MeasuredCkt4PhaseCAng"
    Public Const MeasuredCkt4PhaseCMag As String = "MeasuredCkt4PhaseCMag"
    Public Const MismatchAlarmA As String = "MismatchAlarmA"
    Public Const MismatchAlarmB As String = "MismatchAlarmB"
    Public Const MismatchAlarmC As String = "MismatchAlarmC"
    Public Const PolarityAlarmA As String = "PolarityAlarmA"
    Public Const PolarityAlarmB As String = "PolarityAlarmB"
    Public Const PolarityAlarmC As String = "PolarityAlarmC"
    Public Const SettingsGroup As String = "SettingsGroup"
    Public Const _87Circuit1PhaseComp As String = "_87Circuit1PhaseComp"
    Public Const _87Circuit1RotationComp As String = "_87Circuit1RotationComp"
    Public Const _87Circuit2PhaseComp As String = "_87Circuit2PhaseComp"
    Public Const _87Circuit2RotationComp As String = "_87Circuit2RotationComp"
    Public Const _87Circuit3PhaseComp As String = "_87Circuit3PhaseComp"
    Public Const _87Circuit3RotationComp As String = "_87Circuit3RotationComp"
    Public Const _87Circuit4PhaseComp As String = "_87Circuit4PhaseComp"
    Public Const _87Circuit4RotationComp As String = "_87Circuit4RotationComp"
    Public Const SlopeRatio1A As String = "SlopeRatio1A"
    Public Const SlopeRatio1B As String = "SlopeRatio1B"
    Public Const SlopeRatio1C As String = "SlopeRatio1C"
    Public Const SlopeRatio2A As String = "SlopeRatio2A"
    Public Const SlopeRatio2B As String = "SlopeRatio2B"
    Public Const SlopeRatio2C As String = "SlopeRatio2C"

    ''' <summary>
    ''' Passes the application and view identity to the base reader. BeforeGenerateReport uses the
    ''' view control's Name and its ViewNameSuffix.
    ''' </summary>
    Public Sub New(app As IApplication, viewName As String, viewNameSuffix As String)
      MyBase.New(app, viewName, viewNameSuffix)
    End Sub

  End Class
#End Region
End Class
