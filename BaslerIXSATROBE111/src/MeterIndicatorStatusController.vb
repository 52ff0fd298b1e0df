Imports System.Windows.Forms
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.LogicLibrary2
Imports Basler.IXSATRO.MainLibrary.CommandLibrary.BitmappedValueInfo
Imports System.ComponentModel
Imports Basler.IXSATRO.DataLibrary.SettingsCollection

Public Class MeterIndicatorStatusController
    Inherits BaseMeterController

#Region " Constants "
    ''' <summary>
    ''' One binary point number per LED, matched by suffix to the ViewLED control names and
    ''' KeyLabelLED setting keys below.
    ''' </summary>
    Const BPILED1 As Integer = 4416
    Const BPILED2 As Integer = 4417
    Const BPILED3 As Integer = 4418
    Const BPILED4 As Integer = 4419
    Const BPILED5 As Integer = 4420
    Const BPILED6 As Integer = 4421
    Const BPILED7 As Integer = 4422

    Const ViewLED1 As String = "IndicatorStatusLEDsIndicator1"
    Const ViewLED2 As String = "IndicatorStatusLEDsIndicator2"
    Const ViewLED3 As String = "IndicatorStatusLEDsIndicator3"
    Const ViewLED4 As String = "IndicatorStatusLEDsIndicator4"
    Const ViewLED5 As String = "IndicatorStatusLEDsIndicator5"
    Const ViewLED6 As String = "IndicatorStatusLEDsIndicator6"
    Const ViewLED7 As String = "IndicatorStatusLEDsIndicator7"

    ''' <summary>
    ''' Keys passed to GetRTSettingValueByKey to fetch each LED's description; public, so other code
    ''' can refer to them.
    ''' </summary>
    Public Const KeyLabelLED1 As String = "600390129"
    Public Const KeyLabelLED2 As String = "600390130"
    Public Const KeyLabelLED3 As String = "600390131"
    Public Const KeyLabelLED4 As String = "600390132"
    Public Const KeyLabelLED5 As String = "600390133"
    Public Const KeyLabelLED6 As String = "600390134"
    Public Const KeyLabelLED7 As String = "600390135"

#End Region ' Constants

#Region " Private Members "
    ''' <summary>
    ''' Written by FunctionDisabledCheck only when it returns True; stays Nothing until a check
    ''' disables the screen.
    ''' </summary>
    Private _fdInfo As Domain.FunctionDisabledInfo
    Private _app As Domain

#End Region ' Private Members

#Region " Constructors "
    Public Sub New()
        MyBase.new
    End Sub

    Protected Overrides Sub Initialize(ByVal appInstance As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' Cached cast so Domain members can be called; CType throws InvalidCastException if the
        ' application is not a Domain.
        Me._app = CType(appInstance, Domain)
        MyBase.Initialize(appInstance, viewNameSuffix, viewText)
    End Sub
#End Region ' Constructors

#Region "Private Methods"

#Region " Event Subsriptions "

    Private Sub MeterLockoutStatusController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        InitLeds()
    End Sub

    Private Sub MeterLockoutStatusController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        SetLEDLabels()
    End Sub

#End Region ' Event Subsriptions

    Private Sub InitLeds()
        ' Needs the view's controls to exist, which is why it runs from AutoGenControlsAdded
        ' rather than from Initialize.
        CType(View.ControlTable(ViewLED1), BaslerLEDAndLabel).Bit = BPILED1
        CType(View.ControlTable(ViewLED2), BaslerLEDAndLabel).Bit = BPILED2
        CType(View.ControlTable(ViewLED3), BaslerLEDAndLabel).Bit = BPILED3
        CType(View.ControlTable(ViewLED4), BaslerLEDAndLabel).Bit = BPILED4
        CType(View.ControlTable(ViewLED5), BaslerLEDAndLabel).Bit = BPILED5
        CType(View.ControlTable(ViewLED6), BaslerLEDAndLabel).Bit = BPILED6
        CType(View.ControlTable(ViewLED7), BaslerLEDAndLabel).Bit = BPILED7
    End Sub

    Private Sub SetLEDLabels()
        SetLEDLabel(KeyLabelLED1, ViewLED1)
        SetLEDLabel(KeyLabelLED2, ViewLED2)
        SetLEDLabel(KeyLabelLED3, ViewLED3)
        SetLEDLabel(KeyLabelLED4, ViewLED4)
        SetLEDLabel(KeyLabelLED5, ViewLED5)
        SetLEDLabel(KeyLabelLED6, ViewLED6)
        SetLEDLabel(KeyLabelLED7, ViewLED7)
    End Sub

    Protected Sub SetLEDLabel(ByVal Key As String, ByVal ctlName As String)
        Dim control As BaslerLEDAndLabel = CType(View.ControlTable(ctlName), BaslerLEDAndLabel)
        ' Runs on every update, so descriptions follow changes to the runtime settings.
        control.Description = App.GetRTSettingValueByKey(Key)
    End Sub

#End Region ' Private Methods

#Region " Protected Methods "
    Protected Overrides Function SetBitmappedLEDState(ByVal led As CustomControls.BaslerLEDAndLabel, ByVal workObject As MainLibrary.ScreenObjectCollection.ScreenObjectItem) As Boolean

        ' Ignores workObject; the state comes only from the bit assigned in InitLeds. Always
        ' returns True.
        led.LEDState = GetBpiValue(led.Bit)
        Return True
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        _app.DisplayFunctionDisabledMessageIfDisabled(Me, _fdInfo)
    End Sub

    Protected Overrides Function FunctionDisabledCheck(ByVal dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum) As Boolean
        Dim style As String = App.ApplicationOption(dataType)
        ' Left at its default False when neither rule below applies, so _fdInfo keeps its previous
        ' value.
        Dim result As Boolean
        Dim styleNo As String = App.StyleNumber(dataType)
        ' "M" is tested first, so a style that is both "M" and case J is reported as disabled by
        ' application, not by style.
        If style = "M" Then
            ' Both branches record the DataFile collection type regardless of the dataType that
            ' was checked.
            _fdInfo = New Domain.FunctionDisabledInfo(Domain.FDType.DisabledByApp, "", SettingCollectionTypeEnum.DataFile, "")
            result = True
        ElseIf BE1_11StyleChartRules.IsCaseJ(styleNo) Then
            _fdInfo = New Domain.FunctionDisabledInfo(Domain.FDType.DisabledByStyle, Domain.GetFunctionDisabledByStyleMsg_Metering(), SettingCollectionTypeEnum.DataFile, "")
            result = True
        End If
        Return result
    End Function

#End Region ' Protected Methods

End Class
