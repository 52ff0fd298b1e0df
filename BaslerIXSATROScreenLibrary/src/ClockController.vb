' Drives the clock settings screen: time zone offset, daylight saving time (DST), NTP addresses
' and the order of time-update sources. Overridable Has* properties choose which groups are shown
' at Initialize, and IsControlPrintable reuses them for printing. A ClockConfigRules instance does
' the list and calendar work. Its SaveAndSendDataToDevice event is routed back to the base class
' save. TimeUpdatePriorityList is filled during Initialize. Each ControlsUpdated fills the enabled
' and disabled list boxes from it, and each move between or within those lists is written back
' through SavePriorities.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls

Public Class ClockController
    Inherits BaseSettingsController

#Region "Member Variables"

    ''' <summary>
    ''' Kept so InitializeTimeUpdatePriorityList can read the priority keys from app.CommonKeys
    ''' after Initialize has started.
    ''' </summary>
    Private _app As IApplication

    Protected WithEvents _view As ClockView

    ''' <summary>
    ''' Declared WithEvents so the handler for its SaveAndSendDataToDevice event is attached when
    ''' the field is assigned.
    ''' </summary>
    Private WithEvents _rules As ClockConfigRules

    ''' <summary>
    ''' Keyed by source name. A SortedList enumerates in key order, not in the order that entries
    ''' were added.
    ''' </summary>
    Protected TimeUpdatePriorityList As New SortedList(Of String, ClockConfigRules.TimeUpdatePriority)

#End Region

#Region "Public Constructors"

    Public Sub New()
        MyBase.New()

    End Sub

#End Region

#Region " Propertis "

    ''' <summary>
    ''' Subclasses override these flags to tailor the screen; the defaults show clock display, NTP,
    ''' time priority, IRIG year and IP address settings.
    ''' </summary>
    Protected Overridable ReadOnly Property HasClockDisplaySetup() As Boolean
        Get
            Return True
        End Get
    End Property

    Protected Overridable ReadOnly Property HasNTP() As Boolean
        Get
            Return True
        End Get
    End Property

    Protected Overridable ReadOnly Property HasMultipleNTP() As Boolean
        Get
            Return False
        End Get
    End Property

    Protected Overridable ReadOnly Property HasSingleUTCOffsetControl() As Boolean
        Get
            Return False
        End Get
    End Property

    Protected Overridable ReadOnly Property HasClockNotSetControl() As Boolean
        Get
            Return False
        End Get
    End Property

    Protected Overridable ReadOnly Property HasTimeUpdatePriority() As Boolean
        Get
            Return True
        End Get
    End Property

    Protected Overridable ReadOnly Property HasIRIGStandardSetting() As Boolean
        Get
            Return False
        End Get
    End Property

    Protected Overridable ReadOnly Property HasIRIGYearControl() As Boolean
        Get
            Return True
        End Get
    End Property

    Protected Overridable ReadOnly Property HasIPAddressControl() As Boolean
        Get
            Return True
        End Get
    End Property

#End Region

#Region "Protected Overrides"

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _app = app

        ' Created before anything else uses it, because the ControlsUpdated and event handlers
        ' below all call into _rules.
        _rules = New ClockConfigRules(app, HasTimeUpdatePriority)

        _view = DirectCast(View, ClockView)

        _view.uiNtpAddrGroup.Visible = HasNTP
        _view.uiTimePrioritySetup.Visible = HasTimeUpdatePriority
        _view.uiNtpSourcesGroup.Visible = HasMultipleNTP

        ' Exactly one of the hour/minute panel and the single total-minutes control is shown,
        ' always the opposite of the other.
        _view.uiUtcOffsetPanel.Visible = Not HasSingleUTCOffsetControl
        _view.uiUtcOffsetTotalMinute.Visible = HasSingleUTCOffsetControl

        _view.uiClockDisplaySetupGroup.Visible = HasClockDisplaySetup
        _view.uiClockNotSetGroup.Visible = HasClockNotSetControl

        _view.uiIRIGStandardGroup.Visible = HasIRIGStandardSetting

        If (HasTimeUpdatePriority = True) Then
            ' The list is filled before base initialization, so later ControlsUpdated calls can
            ' populate the list boxes from it.
            InitializeTimeUpdatePriorityList()

        End If

        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overridable Sub InitializeTimeUpdatePriorityList()
        With TimeUpdatePriorityList
            ' Each source pairs a display name with its CommonKeys priority key; Add throws if the
            ' same name is added twice.
            .Add("Ntp", New ClockConfigRules.TimeUpdatePriority("Ntp", _app.CommonKeys.ClockNtpPriority))
            .Add("IrigB", New ClockConfigRules.TimeUpdatePriority("IrigB", _app.CommonKeys.ClockIrigBPriority))
            .Add("Dnp", New ClockConfigRules.TimeUpdatePriority("Dnp", _app.CommonKeys.ClockDnpPriority))
        End With
    End Sub

    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim c As Control = DirectCast(sender, Control)

        With _view
            Select Case c.Name
                Case .uiDstConfig.Name
                    SetDstEnabled()
                Case .uiStartMonth.Name
                    ' The DstConfig value comes straight from the combo's SelectedIndex, so the
                    ' combo items must follow the enum order.
                    _rules.SetNumOfDaysInMonth(.uiStartMonth, .uiFixedStartDay, DirectCast(.uiDstConfig.SelectedIndex, ClockConfigRules.DstConfig), ViewActive, False)
                Case .uiFinishMonth.Name
                    _rules.SetNumOfDaysInMonth(.uiFinishMonth, .uiFixedFinishDay, DirectCast(.uiDstConfig.SelectedIndex, ClockConfigRules.DstConfig), ViewActive, False)
            End Select
        End With
    End Sub

    Public Overrides Function IsControlPrintable(ByVal ctl As Control) As Boolean
        Select Case ctl.Name
            ' Printing follows the same flags as visibility, so hidden controls are left out of
            ' the printout.
            Case "uiUtcOffsetTotalMinute"
                Return Me.HasSingleUTCOffsetControl

            Case "uiUtcOffsetHour"
                Return Not Me.HasSingleUTCOffsetControl

            Case "uiUtcOffsetMinute"
                Return Not Me.HasSingleUTCOffsetControl

            Case "uiTimeFormat"
                Return Me.HasClockDisplaySetup

            Case "uiDateFormat"
                Return Me.HasClockDisplaySetup

            Case "uiNtpAddr"
                Return Me.HasIPAddressControl

            Case "uiIRIGwithYear"
                Return Me.HasIRIGYearControl

            Case "uiIRIGwithoutYear"
                Return Me.HasIRIGYearControl

            ' The three extra NTP address fields print only when multiple NTP sources are enabled,
            ' matching the visibility of uiNtpSourcesGroup.
            Case "uiNtpAddr1", "uiNtpAddr2", "uiNtpAddr3"
                Return HasMultipleNTP

            Case Else
                Return MyBase.IsControlPrintable(ctl)

        End Select
    End Function

    Public Overrides Function GetPrintColumnCount() As Integer
        Return 2
    End Function

#End Region

#Region "Private Methods"

    Private Sub _view_PriorityListDisabledDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _view.PriorityListDisabledDoubleClick
        ' Saving happens only when MovePriority reports a move, so a double-click that moves
        ' nothing leaves the stored priorities alone.
        If _rules.MovePriority(_view.uiPriorityListDisabled, _view.uiPriorityListEnabled) Then
            _rules.SavePriorities(_view.uiPriorityListDisabled, _view.uiPriorityListEnabled, TimeUpdatePriorityList)
        End If
    End Sub

    Private Sub _view_PriorityListEnabledDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _view.PriorityListEnabledDoubleClick
        If _rules.MovePriority(_view.uiPriorityListEnabled, _view.uiPriorityListDisabled) Then
            _rules.SavePriorities(_view.uiPriorityListDisabled, _view.uiPriorityListEnabled, TimeUpdatePriorityList)
        End If
    End Sub

    Private Sub _view_MoveDownClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _view.MoveDownClick
        Dim enableList As BaslerListBox = _view.uiPriorityListEnabled

        ' Needs a selection that is not already last: with 3 items, index 2 is rejected, while
        ' index 1 moves to 2.
        If enableList.SelectedIndex > -1 And enableList.SelectedIndex < enableList.Items.Count - 1 Then
            Dim index As Int32 = enableList.SelectedIndex
            Dim priority As Object = enableList.SelectedItem

            enableList.Items.RemoveAt(index)
            ' Removing and then inserting at index + 1 swaps the item with the one below it, and
            ' the selection follows it.
            enableList.Items.Insert(index + 1, priority)
            enableList.SelectedIndex = index + 1

            _rules.SavePriorities(_view.uiPriorityListDisabled, _view.uiPriorityListEnabled, TimeUpdatePriorityList)
        End If
    End Sub

    Private Sub _view_MoveUpClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _view.MoveUpClick
        Dim enableList As BaslerListBox = _view.uiPriorityListEnabled

        ' Index 0 has nowhere to go, and -1 means nothing is selected, so both leave the list
        ' unchanged.
        If enableList.SelectedIndex > 0 Then
            Dim index As Int32 = enableList.SelectedIndex
            Dim priority As Object = enableList.SelectedItem

            enableList.Items.RemoveAt(index)
            enableList.Items.Insert(index - 1, priority)
            enableList.SelectedIndex = index - 1

            _rules.SavePriorities(_view.uiPriorityListDisabled, _view.uiPriorityListEnabled, TimeUpdatePriorityList)
        End If
    End Sub

    Private Sub _rules_SaveAndSendDataToDevice(ByRef success As Boolean, ByVal values As ArrayList, ByVal keys As ArrayList, ByVal saveToMemory As Boolean) Handles _rules.SaveAndSendDataToDevice
        ' The result goes back through the ByRef parameter, so ClockConfigRules learns whether the
        ' base save succeeded; the final False is always passed from here.
        success = MyBase.SaveAndSendDataToDevice(values, keys, saveToMemory, False)
    End Sub

    Private Sub SetDstEnabled()
        With _view
            Select Case .uiDstConfig.SelectedIndex
                ' The case values follow the order of the uiDstConfig combo: None disables all DST
                ' groups, Floating shows the week and day pickers, and Fixed shows the
                ' day-of-month pickers.
                Case 0 'None
                    .uiStartDayGroup.Enabled = False
                    .uiEndDayGroup.Enabled = False
                    .uiBiasGroup.Enabled = False
                Case 1 'Floating
                    .uiStartDayGroup.Enabled = True
                    .uiEndDayGroup.Enabled = True
                    .uiBiasGroup.Enabled = True

                    .uiFixedFinishDay.Visible = False
                    .uiFixedStartDay.Visible = False

                    .uiFloatFinishDay.Visible = True
                    .uiFloatFinishWeek.Visible = True
                    .uiFloatStartDay.Visible = True
                    .uiFloatStartWeek.Visible = True
                Case 2 'Fixed
                    .uiStartDayGroup.Enabled = True
                    .uiEndDayGroup.Enabled = True
                    .uiBiasGroup.Enabled = True

                    .uiFixedFinishDay.Visible = True
                    .uiFixedStartDay.Visible = True

                    .uiFloatFinishDay.Visible = False
                    .uiFloatFinishWeek.Visible = False
                    .uiFloatStartDay.Visible = False
                    .uiFloatStartWeek.Visible = False

                    ' Positions the start-side week picker and fixed-day picker relative to the
                    ' start month combo with an offset of 16. The next line does the same for the
                    ' finish side.
                    AlignTops(New Control() {_view.uiFloatStartWeek, _view.uiFixedStartDay}, _view.uiStartMonth, 16)
                    AlignTops(New Control() {_view.uiFloatFinishWeek, _view.uiFixedFinishDay}, _view.uiFinishMonth, 16)
            End Select
        End With

        ' i need to resize to get rid of the white spaces
        ResizeAndLayoutScreen()
    End Sub

#End Region

#Region "Event Handlers"

    Private Sub ClockController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' The DST layout is set first, then the priority lists are rebuilt, then the day ranges
        ' are rechecked for the current DST mode.
        SetDstEnabled()

        With _view
            _rules.PopulatePrioritiesLists(.uiPriorityListDisabled, .uiPriorityListEnabled, TimeUpdatePriorityList)

            Dim c As ClockConfigRules.DstConfig = DirectCast(.uiDstConfig.SelectedIndex, ClockConfigRules.DstConfig)
            _rules.SetNumOfDaysInMonth(.uiStartMonth, .uiFixedStartDay, c, ViewActive, False)
            _rules.SetNumOfDaysInMonth(.uiFinishMonth, .uiFixedFinishDay, c, ViewActive, False)
        End With
    End Sub

#End Region

End Class
