' Runs a transformer setup settings screen by keeping per-circuit connection, phase, polarity and
' differential-circuit combo boxes in step with an IEC vector-group helper, and enabling tap
' fields by tap calculation mode. Initialization finds two buttons, loads the helper from the
' current selections and redraws the vector-group label. Any combo change or ControlsUpdated event
' refills the helper from the combos and redraws the label. The IEC dialog works the other way: it
' writes the helper's values back into the combos and saves the two IEC strings, with a flag
' holding off the combo-driven refresh meanwhile.
Option Explicit On
Option Strict On
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary


Public Class TransSetupController
    Inherits BaseSettingsController

#Region "Constants"

    ''' <summary>
    ''' Control names looked up in View.ControlTable; the Ckt1 and Ckt2 pairs map to circuit index 0
    ''' and 1 on the IEC helper.
    ''' </summary>
    Private Const TRANSCONNCKT1 As String = "TSGCkt1TransConn"
    Private Const TRANSCONNCKT2 As String = "TSGCkt2TransConn"
    Private Const PHASERELCKT1 As String = "TSGCkt1PhaseRel"
    Private Const PHASERELCKT2 As String = "TSGCkt2PhaseRel"
    Private Const POLARITYCKT1 As String = "TSGCkt1Polarity"
    Private Const POLARITYCKT2 As String = "TSGCkt2Polarity"
    Private Const DIFFCIRCUITCKT1 As String = "TSGCkt1DiffCircuit"
    Private Const DIFFCIRCUITCKT2 As String = "TSGCkt2DiffCircuit"

    Private Const MVARATING As String = "TTGTTHMVARating"
    Private Const TAPCALCMODE As String = "TTGTTHTapCalcMode"
    Private Const CKT1_KVRATING As String = "TTGTTGCkt1KVRating"
    Private Const CKT2_KVRATING As String = "TTGTTGCkt2KVRating"
    Private Const CKT1_TAP As String = "TTGTTGCkt1Tap"
    Private Const CKT2_TAP As String = "TTGTTGCkt2Tap"
    Private Const IECSTRING1 As String = "IECString1"
    Private Const IECSTRING2 As String = "IECString2"
    Private Const CALCTAPBUTTON As String = "TTGTTHCalcTaps"
    Private Const IECBUTTON As String = "TSGIECGIECSetup"
    Private Const IECTEXT As String = "TSGIECGIECText"

    Private Const CTGROUP1 As String = "TTGCTGCkt1"
    Private Const CTGROUP2 As String = "TTGCTGCkt2"

    Private Const TapPanel As String = "TTGTTH"

#End Region

#Region "Enums"

    Private Enum TapCalcModeType
        Manual = 0
        Automatic = 1
    End Enum

    Private Enum TapPickupAttribute
        _5A = 0
        _1A = 1
    End Enum

#End Region

#Region "Private Member Variables"

    ''' <summary>
    ''' Shared by every IEC method here and holds two circuits, index 0 and 1; it reflects the
    ''' combos only after UpdateIECCommon runs.
    ''' </summary>
    Private ReadOnly _iec As New IECCommon()
    ''' <summary>
    ''' True only while dialog results are written back into the combos, so
    ''' ControlSelectedIndexChanged does not rebuild _iec from partly updated combos.
    ''' </summary>
    Private _ignoreIECUpdates As Boolean
    ''' <summary>
    ''' The same app object is cast to both types, so it must implement I87TapApp and Domain or
    ''' CType throws before base initialization runs.
    ''' </summary>
    Private _87TapApp As I87TapApp
    Private _app As Domain
    ''' <summary>
    ''' Set by FunctionDisabledCheck and read by DisplayFunctionDisabledMessage, so the check has to
    ''' run before the message.
    ''' </summary>
    Private _fdInfo As Domain.FunctionDisabledInfo

#End Region

    Public Sub New()
        MyBase.New()
    End Sub

    Private WithEvents _CalTapButton As BaslerButton
    Private WithEvents _IECButton As BaslerButton

#Region "Private Methods"
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _87TapApp = CType(app, I87TapApp)
        _app = CType(app, Domain)
        MyBase.Initialize(app, viewNameSuffix, viewText)
        ' If a button lookup fails, the IEC helper and label are not loaded here, but CT disabling
        ' and tap-mode enabling below still run.
        Try
            _CalTapButton = CType(View.ControlTable(CALCTAPBUTTON), BaslerButton)
            _IECButton = CType(View.ControlTable(IECBUTTON), BaslerButton)

            InitIECString()
        Catch ex As Exception
            Log.Error("TransSetupControl: error finding button on form")
            Log.Error(ex)
        End Try

        ' CT groups start disabled, and no code in this class enables them again.
        EnableCTSettings(False)
        UpdateTapModeCalcType()
    End Sub

    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim name As String = CType(sender, Control).Name

        ' Tap-mode enabling is applied before the base handler runs.
        If name = TAPCALCMODE Then
            UpdateTapModeCalcType()
        End If

        MyBase.ControlSelectedIndexChanged(sender, e)

        ' Skipped while the IEC dialog result is being applied; the label is redrawn once after
        ' saving.
        If Not _ignoreIECUpdates Then
            UpdateIECCommon()
            UpdateIECLabel()
        End If
    End Sub

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        _app.DisplayFunctionDisabledMessageIfDisabled(Me, _fdInfo)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        _fdInfo = _app.GetFunctionDisabledType(FunctionListEnum.TransDiff_Xfmr, "", SettingsCollection.SettingCollectionTypeEnum.Normal)
        Return _fdInfo.IsDisabled
    End Function

    Private Sub Controller_ControlsUpdates(ByVal init As Boolean) Handles MyBase.ControlsUpdated
        UpdateTapModeCalcType()
        UpdateIECCommon()
        UpdateIECLabel()
    End Sub

    Protected Sub CalcTapButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _CalTapButton.Click
        CalculateTaps()
    End Sub

    Protected Sub IECButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _IECButton.Click
        UpdateIECSettings()
    End Sub

    Private Sub UpdateIECLabel()
        View.ControlTable(IECTEXT).Text = _iec.GetVectorGroupString()
    End Sub

    Private Sub UpdateIECCommon()

        Dim lastException As Integer

        ' Each setter takes a circuit index and the combo's selected index; a failed setter only
        ' bumps the counter, and the remaining setters still run.
        If Not _iec.SetConnection(0, GetSelectedIndex(TRANSCONNCKT1)) Then
            lastException += 1
        End If
        If Not _iec.SetConnection(1, GetSelectedIndex(TRANSCONNCKT2)) Then
            lastException += 1
        End If

        If Not _iec.SetCircuitType(0, GetSelectedIndex(DIFFCIRCUITCKT1)) Then
            lastException += 1
        End If
        If Not _iec.SetCircuitType(1, GetSelectedIndex(DIFFCIRCUITCKT2)) Then
            lastException += 1
        End If

        If Not _iec.SetPhase(0, GetSelectedIndex(PHASERELCKT1)) Then
            lastException += 1
        End If
        If Not _iec.SetPhase(1, GetSelectedIndex(PHASERELCKT2)) Then
            lastException += 1
        End If

        If Not _iec.SetPolarity(0, GetSelectedIndex(POLARITYCKT1)) Then
            lastException += 1
        End If
        If Not _iec.SetPolarity(1, GetSelectedIndex(POLARITYCKT2)) Then
            lastException += 1
        End If

        ' The two IEC strings come from the in-memory settings; placeholder values are passed to
        ' the helper as an empty string.
        Dim strValue As String = GetSettingValueFromMemory(IECSTRING1)
        If IsIECStringUndefined(strValue) Then
            strValue = ""
        End If

        _iec.SetIECString(0, strValue)

        strValue = GetSettingValueFromMemory(IECSTRING2)
        If IsIECStringUndefined(strValue) Then
            strValue = ""
        End If

        _iec.SetIECString(1, strValue)

    End Sub

    Private Shared Function IsIECStringUndefined(ByVal data As String) As Boolean
        ' Or evaluates both sides, so a Nothing value reaches ToUpper and throws. The match
        ' ignores case: "ps#" becomes "PS#" and returns True.
        Return (data = "0") Or (data.ToUpper = "PS#")
    End Function
    Private Sub UpdateIECSettings()
        Try
            Using iecDisplay As New IECSetup()
                ' Refreshing first makes the dialog open with the screen's current selections
                ' instead of stale helper values.
                UpdateIECCommon()
                iecDisplay.Initialize(_iec)

                If iecDisplay.ShowDialog() = DialogResult.OK Then
                    ' Setting SelectedIndex below can raise ControlSelectedIndexChanged, which
                    ' would overwrite _iec halfway through the copy without this flag.
                    _ignoreIECUpdates = True
                    Dim labels As New ArrayList
                    Dim values As New ArrayList

                    ' labels and values are parallel lists: entry 0 is the IECString1 key and
                    ' circuit 0's string, entry 1 the same for circuit 2.
                    labels.Add(GetSettingKey(IECSTRING1))
                    labels.Add(GetSettingKey(IECSTRING2))

                    values.Add(_iec.GetIECString(0))
                    values.Add(_iec.GetIECString(1))

                    SetComboBoxSelectedIndex(TRANSCONNCKT1, _iec.GetConnection(0))
                    SetComboBoxSelectedIndex(TRANSCONNCKT2, _iec.GetConnection(1))
                    SetComboBoxSelectedIndex(PHASERELCKT1, _iec.GetPhase(0))
                    SetComboBoxSelectedIndex(PHASERELCKT2, _iec.GetPhase(1))
                    SetComboBoxSelectedIndex(POLARITYCKT1, _iec.GetPolarity(0))
                    SetComboBoxSelectedIndex(POLARITYCKT2, _iec.GetPolarity(1))
                    SetComboBoxSelectedIndex(DIFFCIRCUITCKT1, _iec.GetCircuitType(0))
                    SetComboBoxSelectedIndex(DIFFCIRCUITCKT2, _iec.GetCircuitType(1))

                    ' Only the two IEC strings are passed here; the combo values were set directly
                    ' on the view.
                    SaveAndSendDataToDevice(values, labels, True, False)
                    _ignoreIECUpdates = False
                    UpdateIECLabel()
                End If
            End Using
        Catch ex As Exception
            Log.Error("TransSetupControl: error updating IEC settings")
            Log.Error(ex)
        Finally
            ' Clears the flag even when the dialog or save throws, so later combo changes update
            ' the label again.
            _ignoreIECUpdates = False
        End Try

    End Sub

    Private Sub SetComboBoxSelectedIndex(ByVal comboName As String, ByVal index As Integer)
        Dim ctrl As IComboBox
        ctrl = CType(View.ControlTable(comboName), IComboBox)
        ' The index from the helper is assigned unchecked; out-of-range handling is left to the
        ' combo control.
        ctrl.SelectedIndex = index
    End Sub

    Private Sub EnableCTSettings(ByVal enabled As Boolean)
        SetEnabled(CTGROUP1, enabled)
        SetEnabled(CTGROUP2, enabled)
    End Sub

    Private Sub UpdateTapModeCalcType()
        Dim combotype As TapCalcModeType
        ' Index 0 maps to Manual and 1 to Automatic; any other index, such as -1 with no
        ' selection, matches neither, so all six controls below are disabled.
        combotype = CType(GetSelectedIndex(TAPCALCMODE), TapCalcModeType)

        ' Automatic enables the calculate button and its MVA and kV inputs, while Manual enables
        ' only the two tap fields; the two groups are never enabled together.
        SetEnabled(CALCTAPBUTTON, combotype = TapCalcModeType.Automatic)
        SetEnabled(MVARATING, combotype = TapCalcModeType.Automatic)
        SetEnabled(CKT1_KVRATING, combotype = TapCalcModeType.Automatic)
        SetEnabled(CKT2_KVRATING, combotype = TapCalcModeType.Automatic)

        SetEnabled(CKT1_TAP, combotype = TapCalcModeType.Manual)
        SetEnabled(CKT2_TAP, combotype = TapCalcModeType.Manual)
    End Sub

    Private Sub CalculateTaps()
        ' The tap app gets the view and SaveAndSendDataToDevice as a callback; controls are
        ' reloaded only when it reports True.
        If (_87TapApp.CalculateTaps(CType(View, ContainerControl), AddressOf SaveAndSendDataToDevice)) Then
            UpdateViewControls()
        End If
    End Sub

    Private Sub InitIECString()
        ' The same refresh as a settings change, run once at start so the label matches the loaded
        ' settings.
        UpdateIECCommon()
        UpdateIECLabel()
    End Sub

#End Region
End Class
