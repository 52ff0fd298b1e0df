' Drives the status LEDs and mode labels of a voltage protection summary screen from control
' values found in other views. SetupForm hides the rows whose function is disabled by style.
' SetLEDS then refreshes every row through a public shared Set helper, which gives
' BaseSummaryController.SetLED a view name, a suffix and the names of the mode and pickup controls
' to read. Rows that have a mode label also go through SetModeLabel, which is handed one of the
' private mappers that turn a raw mode setting string into short display text. The view field is
' cast once in Initialize, and both SetupForm and SetLEDS read it.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO

Public Class VoltageProtectionSummaryController
    Inherits BaseSummaryController

#Region " Class Constants "

    ''' <summary>
    ''' View and control names used by Set24 to locate its source. Set24 always passes an empty
    ''' suffix, so these names are used with no element suffix.
    ''' </summary>
    Public Const _24VIEWNAME As String = "_24View"
    Public Const _24MODENAMEe As String = "uiMode"
    Public Const _24ITPICKUPNAME As String = "uiITPickup"
    Public Const _24DTPICKUP1NAME As String = "uiDTPickup1"
    ''' <summary>
    ''' The second delayed pickup; it is passed to SetLED together with the other two pickups as one
    ''' array.
    ''' </summary>
    Public Const _24DTPICKUP2NAME As String = "uiDTPickup2"

    ''' <summary>
    ''' Set25 passes these names through the single-pickup overload of SetLED, with an empty suffix.
    ''' </summary>
    Public Const _25VIEWNAME As String = "_25View"
    Public Const _25MODENAME As String = "MainGroupMode"
    Public Const _25PICKUPNAME As String = "MainGroupVoltageDiff"

    ''' <summary>
    ''' The P and X rows read their Mode and Pickup controls from these two views. The element
    ''' suffix, for example "P3" or "X2", tells the instances apart.
    ''' </summary>
    Public Const _27VIEWNAME As String = "_27View"
    Public Const _27XVIEWNAME As String = "_27XView"

    ''' <summary>
    ''' Shared by Set59 and Set59X. The P and X rows differ only by suffix and by which mode mapper
    ''' formats their label.
    ''' </summary>
    Public Const _59VIEWNAME As String = "_59View"

    Public Const _78VVIEWNAME As String = "_78VView"


#End Region


#Region " Fields and Properties "

    ''' <summary>
    ''' Typed reference to the base View, so the row controls can be reached directly. It is Nothing
    ''' until Initialize runs, and SetupForm and SetLEDS dereference it without checking.
    ''' </summary>
    Private _view As VoltageProtectionSummary


#End Region


#Region " Protected Methods "

    Protected Overloads Overrides Sub Initialize(ByVal app As Basler.IXSATRO.MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        ' Assigned before the base call so it is already set if base initialization reaches the
        ' overrides below. DirectCast throws InvalidCastException if View is not a
        ' VoltageProtectionSummary.
        _view = DirectCast(Me.View, VoltageProtectionSummary)

        MyBase.Initialize(app, viewNameSuffix, viewText)

    End Sub

    ''' <summary>
    ''' Functions that need to be enable or disabled
    ''' </summary>
    Protected Overrides Sub SetupForm()
        ' DirectCast throws if App is not a Domain. Only the 78V row needs it.
        Dim domainApp As Domain = DirectCast(App, Domain)

        Dim funcEnabled As Boolean

        ' Each row is shown only when its function is not disabled by style. Where a row has both
        ' an LED and a mode label, both get the same flag.
        funcEnabled = (Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._24))
        _view.ui24LED.Visible = funcEnabled

        funcEnabled = (Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._25))
        _view.ui25LED.Visible = funcEnabled

        ' Of the 27P rows, only P5 is toggled here. P1 to P4 keep the visibility set in the
        ' designer, and the same holds for 59P and 59X rows 1 and 2.
        funcEnabled = (Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._27P, FunctionString._27P5))
        _view.ui27P_5LED.Visible = funcEnabled : _view.ui27P_5Mode.Visible = funcEnabled

        funcEnabled = (Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._27X, FunctionString._27X1))
        _view.ui27X_1LED.Visible = funcEnabled : _view.ui27X_1Mode.Visible = funcEnabled

        funcEnabled = (Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._27X, FunctionString._27X2))
        _view.ui27X_2LED.Visible = funcEnabled : _view.ui27X_2Mode.Visible = funcEnabled

        funcEnabled = (Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._27X, FunctionString._27X3))
        _view.ui27X_3LED.Visible = funcEnabled : _view.ui27X_3Mode.Visible = funcEnabled

        funcEnabled = (Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._27X, FunctionString._27X4))
        _view.ui27X_4LED.Visible = funcEnabled : _view.ui27X_4Mode.Visible = funcEnabled

        funcEnabled = (Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._59P, FunctionString._59P3))
        _view.ui59P_3LED.Visible = funcEnabled : _view.ui59P_3Mode.Visible = funcEnabled

        funcEnabled = (Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._59P, FunctionString._59P4))
        _view.ui59P_4LED.Visible = funcEnabled : _view.ui59P_4Mode.Visible = funcEnabled

        funcEnabled = (Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._59X, FunctionString._59X3))
        _view.ui59X_3LED.Visible = funcEnabled : _view.ui59X_3Mode.Visible = funcEnabled

        funcEnabled = (Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._59X, FunctionString._59X4))
        _view.ui59X_4LED.Visible = funcEnabled : _view.ui59X_4Mode.Visible = funcEnabled

        ' The 78V row takes its flag from the Domain's disabled-type object instead of the style
        ' check used above.
        funcEnabled = domainApp.GetFunctionDisabledType(FunctionListEnum._78V).IsEnabled()
        _view.ui78V_LED.Visible = funcEnabled

    End Sub

#End Region


    Protected Overloads Overrides Sub SetLEDS()

        ' One Try surrounds every row. If one Set call throws, the error is logged and the rows
        ' after it keep their old state.
        Try
            With _view

                ' The suffix given here is not used, because Set24 itself passes an empty suffix
                ' to SetLED.
                Set24(.ui24LED, "", App)
                Set25(.ui25LED, "", App)
                Set27(.ui27P_1LED, .ui27P_1Mode, .uiToolTip, "P1", App)
                Set27(.ui27P_2LED, .ui27P_2Mode, .uiToolTip, "P2", App)
                Set27(.ui27P_3LED, .ui27P_3Mode, .uiToolTip, "P3", App)
                Set27(.ui27P_4LED, .ui27P_4Mode, .uiToolTip, "P4", App)
                Set27(.ui27P_5LED, .ui27P_5Mode, .uiToolTip, "P5", App)
                Set27X(.ui27X_1LED, .ui27X_1Mode, .uiToolTip, "X1", App)
                Set27X(.ui27X_2LED, .ui27X_2Mode, .uiToolTip, "X2", App)
                Set27X(.ui27X_3LED, .ui27X_3Mode, .uiToolTip, "X3", App)
                Set27X(.ui27X_4LED, .ui27X_4Mode, .uiToolTip, "X4", App)

                Set59(.ui59P_1LED, .ui59P_1Mode, .uiToolTip, "P1", App)
                Set59(.ui59P_2LED, .ui59P_2Mode, .uiToolTip, "P2", App)
                Set59(.ui59P_3LED, .ui59P_3Mode, .uiToolTip, "P3", App)
                Set59(.ui59P_4LED, .ui59P_4Mode, .uiToolTip, "P4", App)

                Set59X(.ui59X_1LED, .ui59X_1Mode, .uiToolTip, "X1", App)
                Set59X(.ui59X_2LED, .ui59X_2Mode, .uiToolTip, "X2", App)
                Set59X(.ui59X_3LED, .ui59X_3Mode, .uiToolTip, "X3", App)
                Set59X(.ui59X_4LED, .ui59X_4Mode, .uiToolTip, "X4", App)

                Set78V(.ui78V_LED, String.Empty, App)

            End With
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    Public Shared Sub Set24(ByVal led As SummaryLEDAndLabel, ByVal viewNamesuffix As String, ByVal app As IApplication)

        ' The only call that checks several pickups. With RequirementType.Any, all three pickup
        ' names are handed to SetLED as one requirement set.
        BaseSummaryController.SetLED(led, _24VIEWNAME, "", _24MODENAMEe, New String() {_24ITPICKUPNAME, _24DTPICKUP1NAME, _24DTPICKUP2NAME}, app, BaseSummaryController.RequirementType.Any, BaseSummaryController.CheckingType.Normal)

    End Sub

    Public Shared Sub Set25(ByVal led As SummaryLEDAndLabel, ByVal viewNamesuffix As String, ByVal app As IApplication)
        BaseSummaryController.SetLED(led, _25VIEWNAME, "", _25MODENAME, _25PICKUPNAME, app, BaseSummaryController.CheckingType.Normal)

    End Sub

    Public Shared Sub Set27(ByVal led As SummaryLEDAndLabel, ByVal modeLabel As BaslerResizingLabel, ByVal toolTipControl As ToolTip, ByVal viewNamesuffix As String, ByVal app As IApplication)

        ' First updates the LED from the Mode and Pickup controls of the suffixed 27 view. It then
        ' formats the same Mode setting for the label and tooltip through
        ' Get27PModeShortDesciption.
        BaseSummaryController.SetLED(led, _27VIEWNAME, viewNamesuffix, "Mode", "Pickup", app, BaseSummaryController.CheckingType.Normal)
        BaseSummaryController.SetModeLabel(modeLabel, toolTipControl, _27VIEWNAME, viewNamesuffix, "Mode", app, AddressOf Get27PModeShortDesciption)
    End Sub

    Public Shared Sub Set27X(ByVal led As SummaryLEDAndLabel, ByVal modeLabel As BaslerResizingLabel, ByVal tooTipControl As ToolTip, ByVal viewNamesuffix As String, ByVal app As IApplication)

        BaseSummaryController.SetLED(led, _27XVIEWNAME, viewNamesuffix, "Mode", "Pickup", app, BaseSummaryController.CheckingType.Normal)
        ' Same two steps as Set27, but against the 27X view and with the X mode mapper.
        BaseSummaryController.SetModeLabel(modeLabel, tooTipControl, _27XVIEWNAME, viewNamesuffix, "Mode", app, AddressOf Get27XModeShortDesciption)
    End Sub

    Public Shared Sub Set59(ByVal led As SummaryLEDAndLabel, ByVal modeLabel As BaslerResizingLabel, ByVal toolTipControl As ToolTip, ByVal viewNamesuffix As String, ByVal app As IApplication)

        BaseSummaryController.SetLED(led, _59VIEWNAME, viewNamesuffix, "Mode", "Pickup", app, BaseSummaryController.CheckingType.Normal)
        BaseSummaryController.SetModeLabel(modeLabel, toolTipControl, _59VIEWNAME, viewNamesuffix, "Mode", app, AddressOf Get59PModeShortDesciption)
    End Sub

    Public Shared Sub Set59X(ByVal led As SummaryLEDAndLabel, ByVal modeLabel As BaslerResizingLabel, ByVal toolTipControl As ToolTip, ByVal viewNamesuffix As String, ByVal app As IApplication)

        ' Reads the same 59 view as Set59. Only the suffix passed by SetLEDS ("X1" to "X4") and
        ' the X mode mapper tell these rows apart.
        BaseSummaryController.SetLED(led, _59VIEWNAME, viewNamesuffix, "Mode", "Pickup", app, BaseSummaryController.CheckingType.Normal)
        BaseSummaryController.SetModeLabel(modeLabel, toolTipControl, _59VIEWNAME, viewNamesuffix, "Mode", app, AddressOf Get59XModeShortDesciption)
    End Sub


    Public Shared Sub Set78V(ByVal led As SummaryLEDAndLabel, ByVal viewNamesuffix As String, ByVal app As IApplication)

        ' No mode label is set for 78V, so this row only updates its LED.
        BaseSummaryController.SetLED(led, _78VVIEWNAME, viewNamesuffix, "Mode", "Pickup", app, BaseSummaryController.CheckingType.Normal)

    End Sub


#Region " 27 Private Static Methods "


    ''' <summary>
    ''' Maps the raw mode setting string to short label text. The match is an exact string
    ''' comparison: "0" gives "~", "2" gives the text looked up with key 4455 and default "2 of 3",
    ''' and any other value, including " 1" or "", gives "**ERROR**".
    ''' </summary>
    Private Shared Function Get27PModeShortDesciption(ByVal settingValue As String) As String

        Select Case settingValue

            Case "0"
                Return "~"

            Case "1"
                Return MLString.ml_string(4454, "1 of 3")  ' "1 of 3"

            Case "2"
                Return MLString.ml_string(4455, "2 of 3")  ' "2 of 3"

            Case "3"
                Return MLString.ml_string(4456, "3 of 3")  ' "3 of 3"

            Case Else
                Return "**ERROR**"

        End Select
    End Function

    ''' <summary>
    ''' Accepts "0" to "6". "0" gives "~", and each of "1" to "6" gives a looked-up string with a
    ''' fixed key and default, for example "3" gives key 7399 with default "V2". Any other value
    ''' gives "**ERROR**".
    ''' </summary>
    Private Shared Function Get27XModeShortDesciption(ByVal settingValue As String) As String

        Select Case settingValue

            Case "0"
                Return "~"

            Case "1"
                Return MLString.ml_string(11120, "3V0") ' "3V0"

            Case "2"
                Return MLString.ml_string(7391, "V1") '  "V1" 

            Case "3"
                Return MLString.ml_string(7399, "V2") '  "V2" 

            Case "4"
                Return MLString.ml_string(4502, "Fund") ' "Fund" 

            Case "5"
                Return MLString.ml_string(4503, "3rd H") '  "3rd H" 

            Case "6"
                Return MLString.ml_string(4504, "Vx Fund") '  "Vx Fund" 

            Case Else
                Return "**ERROR**"
        End Select

    End Function

    ''' <summary>
    ''' Gives the same results as Get27PModeShortDesciption for every input, with the same keys and
    ''' defaults.
    ''' </summary>
    Private Shared Function Get59PModeShortDesciption(ByVal settingValue As String) As String

        Select Case settingValue

            Case "0"
                Return "~"

            Case "1"
                Return MLString.ml_string(4454, "1 of 3") ' "1 of 3"

            Case "2"
                Return MLString.ml_string(4455, "2 of 3") '  "2 of 3"

            Case "3"
                Return MLString.ml_string(4456, "3 of 3") '  "3 of 3"

            Case Else
                Return "**ERROR**"

        End Select
    End Function

    ''' <summary>
    ''' Gives the same results as Get27XModeShortDesciption for "0" to "6" and "**ERROR**" for
    ''' anything else.
    ''' </summary>
    Private Shared Function Get59XModeShortDesciption(ByVal settingValue As String) As String

        Select Case settingValue

            Case "0"
                Return "~"

            Case "1"
                Return MLString.ml_string(11120, "3V0") ' "3V0"

            Case "2"
                Return MLString.ml_string(7391, "V1") ' "V1" 

            Case "3"
                Return MLString.ml_string(7399, "V2") '  "V2" 

            Case "4"
                Return MLString.ml_string(4502, "Fund") ' "Fund" 

            Case "5"
                Return MLString.ml_string(4503, "3rd H") '  "3rd H" 

            Case "6"
                Return MLString.ml_string(4504, "Vx Fund") '  "Vx Fund" 

            Case Else
                Return "**ERROR**"

        End Select
    End Function


#End Region


End Class
