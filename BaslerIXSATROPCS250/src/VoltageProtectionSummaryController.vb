' Drives the voltage protection summary screen, where each element has an LED and, for the 27,
' 27X, 59 and 59X groups, also a mode label. SetupForm shows or hides element controls according
' to the style, and SetLEDS refreshes LEDs and labels through the shared Set methods. Each Set
' method pairs a view-name constant with a suffix and the setting names "Mode" and "Pickup" and
' passes them to SetLED. The 27/59 Set methods also call SetModeLabel with a function that turns
' the raw mode value into short text. _view is assigned in Initialize and read by both SetupForm
' and SetLEDS.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class VoltageProtectionSummaryController
  Inherits BaseSummaryController

  ''' <summary>
  ''' Typed view cast from Me.View in Initialize; it is Nothing until then, so SetupForm and SetLEDS
  ''' depend on Initialize having run first.
  ''' </summary>
  Dim _view As VoltageProtectionSummary

#Region "Variables"
  ''' <summary>
  ''' View and setting names used by Set24; this element has three pickup settings rather than the
  ''' single "Pickup" the other groups use.
  ''' </summary>
  Public Const _24VIEWNAME As String = "_24View"
  Public Const _24MODENAMEe As String = "uiMode"
  Public Const _24ITPICKUPNAME As String = "uiITPickup"
  Public Const _24DTPICKUP1NAME As String = "uiDTPickup1"
  Public Const _24DTPICKUP2NAME As String = "uiDTPickup2"

  ''' <summary>
  ''' Names used by Set25, which reads one mode setting and one pickup setting.
  ''' </summary>
  Public Const _25VIEWNAME As String = "_25View"
  Public Const _25MODENAME As String = "MainGroupMode"
  Public Const _25PICKUPNAME As String = "MainGroupVoltageDiff"


  ''' <summary>
  ''' View names for the 27, 27X, 59 and 59X groups; the element within a view is chosen by the
  ''' suffix passed alongside, such as "P3" or "X2", and the setting names are the fixed strings
  ''' "Mode" and "Pickup".
  ''' </summary>
  Public Const _27VIEWNAME As String = "_27View"
  Public Const _27XVIEWNAME As String = "_27XView"
  Public Const _59VIEWNAME As String = "_59View"
  Public Const _59XVIEWNAME As String = "_59XView"
#End Region


  ''' <summary>
  ''' Sets _view before the base initialization, so any override the base calls during it (such as
  ''' SetupForm or SetLEDS) finds the typed view ready.
  ''' </summary>
  Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
    _view = CType(Me.View, VoltageProtectionSummary)
    MyBase.Initialize(app, viewNameSuffix, viewText)
  End Sub

  ''' <summary>
  ''' A True result from IsFunctionDisabledbyStyle on the SHARED collection hides the LED and, where
  ''' present, the mode label; any other result shows them. The 27P-1 to 27P-4 and 59P-1, 59P-2,
  ''' 59X-1, 59X-2 controls are not touched here and keep whatever visibility they already have.
  ''' </summary>
  Protected Overrides Sub SetupForm()
    If FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Volt_86I, "", SettingsCollection.SettingCollectionTypeEnum.SHARED) = True Then
      _view.ui24LED.Visible = False
    Else
      _view.ui24LED.Visible = True
    End If

    If FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Volt_60, "", SettingsCollection.SettingCollectionTypeEnum.SHARED) = True Then
      _view.ui25LED.Visible = False
    Else
      _view.ui25LED.Visible = True
    End If

    ' The second argument selects one element within a function group. The four 27X elements all
    ' test Volt_2764_X1 and differ only in this string, so a style can hide some elements of a
    ' group and keep others.
    If FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Volt_2764_1, "27P-5", SettingsCollection.SettingCollectionTypeEnum.SHARED) = True Then
      _view.ui27P_5LED.Visible = False
      _view.ui27P_5Mode.Visible = False
    Else
      _view.ui27P_5LED.Visible = True
      _view.ui27P_5Mode.Visible = True
    End If

    If FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Volt_2764_X1, "27X-1", SettingsCollection.SettingCollectionTypeEnum.SHARED) = True Then
      _view.ui27X_1LED.Visible = False
      _view.ui27X_1Mode.Visible = False
    Else
      _view.ui27X_1LED.Visible = True
      _view.ui27X_1Mode.Visible = True
    End If

    If FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Volt_2764_X1, "27X-2", SettingsCollection.SettingCollectionTypeEnum.SHARED) = True Then
      _view.ui27X_2LED.Visible = False
      _view.ui27X_2Mode.Visible = False
    Else
      _view.ui27X_2LED.Visible = True
      _view.ui27X_2Mode.Visible = True
    End If

    If FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Volt_2764_X1, "27X-3", SettingsCollection.SettingCollectionTypeEnum.SHARED) = True Then
      _view.ui27X_3LED.Visible = False
      _view.ui27X_3Mode.Visible = False
    Else
      _view.ui27X_3LED.Visible = True
      _view.ui27X_3Mode.Visible = True
    End If

    If FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Volt_2764_X1, "27X-4", SettingsCollection.SettingCollectionTypeEnum.SHARED) = True Then
      _view.ui27X_4LED.Visible = False
      _view.ui27X_4Mode.Visible = False
    Else
      _view.ui27X_4LED.Visible = True
      _view.ui27X_4Mode.Visible = True
    End If

    If FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Volt_5996_3, "59P-3", SettingsCollection.SettingCollectionTypeEnum.SHARED) = True Then
      _view.ui59P_3LED.Visible = False
      _view.ui59P_3Mode.Visible = False
    Else
      _view.ui59P_3LED.Visible = True
      _view.ui59P_3Mode.Visible = True
    End If

    If FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Volt_5996_3, "59P-4", SettingsCollection.SettingCollectionTypeEnum.SHARED) = True Then
      _view.ui59P_4LED.Visible = False
      _view.ui59P_4Mode.Visible = False
    Else
      _view.ui59P_4LED.Visible = True
      _view.ui59P_4Mode.Visible = True
    End If

    If FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Volt_5996_X3, "59X-3", SettingsCollection.SettingCollectionTypeEnum.SHARED) = True Then
      _view.ui59X_3LED.Visible = False
      _view.ui59X_3Mode.Visible = False
    Else
      _view.ui59X_3LED.Visible = True
      _view.ui59X_3Mode.Visible = True
    End If

    If FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Volt_5996_X3, "59X-4", SettingsCollection.SettingCollectionTypeEnum.SHARED) = True Then
      _view.ui59X_4LED.Visible = False
      _view.ui59X_4Mode.Visible = False
    Else
      _view.ui59X_4LED.Visible = True
      _view.ui59X_4Mode.Visible = True
    End If
  End Sub
  ''' <summary>
  ''' All calls share one Try block, so an exception in one call skips every call after it; the
  ''' exception is logged and not rethrown.
  ''' </summary>
  Protected Overrides Sub SetLEDS()
    Try
      With _view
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
      End With
    Catch ex As Exception
      Log.Error(ex)
    End Try
  End Sub
  ''' <summary>
  ''' Passes an empty view suffix, and the three pickup names go to SetLED as an array rather than a
  ''' single name.
  ''' </summary>
  Public Shared Sub Set24(led As SummaryLEDAndLabel, viewNamesuffix As String, app As IApplication)
    SetLED(led, _24VIEWNAME, "", _24MODENAMEe, {_24ITPICKUPNAME, _24DTPICKUP1NAME, _24DTPICKUP2NAME}, app)
  End Sub
  Public Shared Sub Set25(led As SummaryLEDAndLabel, viewNamesuffix As String, app As IApplication)
    SetLED(led, _25VIEWNAME, "", _25MODENAME, _25PICKUPNAME, app)
  End Sub
  ''' <summary>
  ''' Example: with suffix "P3", the LED reads "Mode" and "Pickup" of _27View for element P3. The
  ''' same mode setting is then passed to SetModeLabel with Get27PModeShortDesciption, which turns
  ''' the raw value into the label's short text.
  ''' </summary>
  Public Shared Sub Set27(led As SummaryLEDAndLabel, modeLabel As BaslerResizingLabel, toolTipControl As ToolTip, viewNamesuffix As String, app As IApplication)
    SetLED(led, _27VIEWNAME, viewNamesuffix, "Mode", "Pickup", app)
    SetModeLabel(modeLabel, toolTipControl, _27VIEWNAME, viewNamesuffix, "Mode", app, AddressOf Get27PModeShortDesciption)
  End Sub
  ''' <summary>
  ''' Same as Set27 but for _27XView, whose mode values map through the 27X table.
  ''' </summary>
  Public Shared Sub Set27X(led As SummaryLEDAndLabel, modeLabel As BaslerResizingLabel, tooTipControl As ToolTip, viewNamesuffix As String, app As IApplication)
    SetLED(led, _27XVIEWNAME, viewNamesuffix, "Mode", "Pickup", app)
    SetModeLabel(modeLabel, tooTipControl, _27XVIEWNAME, viewNamesuffix, "Mode", app, AddressOf Get27XModeShortDesciption)
  End Sub
  Public Shared Sub Set59(led As SummaryLEDAndLabel, modeLabel As BaslerResizingLabel, toolTipControl As ToolTip, viewNamesuffix As String, app As IApplication)
    SetLED(led, _59VIEWNAME, viewNamesuffix, "Mode", "Pickup", app)
    SetModeLabel(modeLabel, toolTipControl, _59VIEWNAME, viewNamesuffix, "Mode", app, AddressOf Get59PModeShortDesciption)
  End Sub
  Public Shared Sub Set59X(led As SummaryLEDAndLabel, modeLabel As BaslerResizingLabel, toolTipControl As ToolTip, viewNamesuffix As String, app As IApplication)
    SetLED(led, _59XVIEWNAME, viewNamesuffix, "Mode", "Pickup", app)
    SetModeLabel(modeLabel, toolTipControl, _59XVIEWNAME, viewNamesuffix, "Mode", app, AddressOf Get59XModeShortDesciption)
  End Sub
  ''' <summary>
  ''' Maps the mode setting, held as a numeric string: "0" gives "~", and "1" to "3" give "1 of 3"
  ''' to "3 of 3". Any other string gives "**ERROR**".
  ''' </summary>
  Private Shared Function Get27PModeShortDesciption(settingValue As String) As String
    Select Case settingValue
      Case "0"
        Return "~"
      Case "1"
        Return "1 of 3"
      Case "2"
        Return "2 of 3"
      Case "3"
        Return "3 of 3"
      Case Else
        Return "**ERROR**"
    End Select
  End Function
  ''' <summary>
  ''' The table has seven entries, "0" to "6"; for example, "4" gives "Fund". Any value outside "0"
  ''' to "6" gives "**ERROR**".
  ''' </summary>
  Private Shared Function Get27XModeShortDesciption(settingValue As String) As String
    Select Case settingValue
      Case "0"
        Return "~"
      Case "1"
        Return "3V0"
      Case "2"
        Return "V1"
      Case "3"
        Return "V2"
      Case "4"
        Return "Fund"
      Case "5"
        Return "3rd H"
      Case "6"
        Return "Vx Fund"
      Case Else
        Return "**ERROR**"
    End Select
  End Function

  ''' <summary>
  ''' Same values and texts as the 27P table, but a separate function, so an edit to one table does
  ''' not change the other.
  ''' </summary>
  Private Shared Function Get59PModeShortDesciption(settingValue As String) As String
    Select Case settingValue
      Case "0"
        Return "~"
      Case "1"
        Return "1 of 3"
      Case "2"
        Return "2 of 3"
      Case "3"
        Return "3 of 3"
      Case Else
        Return "**ERROR**"
    End Select
  End Function
  ''' <summary>
  ''' Same values and texts as the 27X table, for the 59X elements.
  ''' </summary>
  Private Shared Function Get59XModeShortDesciption(settingValue As String) As String
    Select Case settingValue
      Case "0"
        Return "~"
      Case "1"
        Return "3V0"
      Case "2"
        Return "V1"
      Case "3"
        Return "V2"
      Case "4"
        Return "Fund"
      Case "5"
        Return "3rd H"
      Case "6"
        Return "Vx Fund"
      Case Else
        Return "**ERROR**"
    End Select
  End Function
End Class
