' Drives summary screens whose LED-and-label controls show whether a protection mode and its
' settings are in use, reading current values through IApplication and mapping them to None, Red,
' Unused or Green. Each SetLED overload and SetModeLabel resolves a control name in a view to a
' setting ID, fetches its value, and treats a value matching DISABLEDSETTINGREGEX as disabled.
' UpdateViewControls runs SetupForm, then the derived SetLEDS, then the base update. During the
' per-control update, each SummaryLEDAndLabel that has a NavigateViewID gets a hand cursor, a
' tooltip and a click handler that opens the matching settings tree view.
Imports Basler.IXSATRO.MainLibrary.View

Public MustInherit Class BaseSummaryController
    Inherits BaseSettingsController
    ''' <summary>
    ''' Several members are aliases of the same three values, so code comparing a CheckingType
    ''' cannot tell an alias from its base member. For example, CheckOR and ModeAndSetting are both
    ''' 0 and take identical paths in every SetLED overload.
    ''' </summary>
    Public Enum CheckingType
        ModeAndSetting = 0
        ModeOnly
        SettingOnly
        ' Names plug-ins use: Enabled checks the mode alone, ModeAndValue the mode and its setting.
        Enabled = ModeOnly
        ModeAndValue = ModeAndSetting
        ' Names BaslerIXSATROBE111 uses. With a mode and a setting they check both; with no setting control
        ' (NoCheck, SettingValueMatchChecking, StyleNumberDisabled) the mode alone; with no mode
        ' control (CheckNotEqualTo0) the setting alone.
        Normal = ModeAndSetting
        CheckGreaterThan0 = ModeAndSetting
        CheckOR = ModeAndSetting
        AnyCheck = ModeAndSetting
        EnabledCheckingAndSettingValueNonMatch = ModeAndSetting
        NoCheck = ModeOnly
        SettingValueMatchChecking = ModeOnly
        StyleNumberDisabled = ModeOnly
        CheckNotEqualTo0 = SettingOnly
    End Enum

    ''' <summary>
    ''' All marks a group disabled if any one member is disabled. Any, and its alias One, marks it
    ''' disabled only if every member is.
    ''' </summary>
    Public Enum RequirementType
        Any = 0
        All
        ' BaslerIXSATROBE111: enabled when at least one setting is.
        One = Any
    End Enum

    ''' <summary>
    ''' Turns a raw mode setting value into the short text that SetModeLabel shows on the label.
    ''' </summary>
    Public Delegate Function GetShortDescriptionFunction(settingValue As String) As String


    Public Const MODENAME As String = "Mode"
    Public Const PICKUPNAME As String = "Pickup"
    ''' <summary>
    ''' Matches a single 0, optionally followed by a dot and then zeros only, such as "0", "0.",
    ''' "0.000" or "00". It does not match "0.5", "1" or an empty value.
    ''' </summary>
    Public Const DISABLEDSETTINGREGEX As String = "^[0][.]?[0]*$"

    ''' <summary>
    ''' The control is identified by comparing its full type name as a string, so a subclass of
    ''' SummaryLEDAndLabel does not get the navigation wiring.
    ''' </summary>
    Protected Overrides Sub UpdateSingleControl(ctl As Control, Optional isRecursive As Boolean = True)
        Dim thisCtlTypeName As String = ctl.GetType().ToString()
        If (thisCtlTypeName = "Basler.IXSATRO.CustomControls.SummaryLEDAndLabel") Then
            SetupSummaryLedAndLabel(ctl)
        End If
        MyBase.UpdateSingleControl(ctl, isRecursive)
    End Sub

    ''' <summary>
    ''' SetupForm runs before SetLEDS so that derived setup is in place before the LEDs are
    ''' evaluated. Both run before the base update walks the controls.
    ''' </summary>
    Public Overrides Sub UpdateViewControls()
        SetupForm()
        SetLEDS()
        MyBase.UpdateViewControls()
    End Sub

    Protected Overridable Sub SetupForm()

    End Sub

    Protected MustOverride Sub SetLEDS()

    ''' <summary>
    ''' Resolves the control's screen object for the view and suffix, derives its setting ID for the
    ''' current setting group, and reports whether that setting's value matches
    ''' DISABLEDSETTINGREGEX. A failed lookup throws to the caller, and each SetLED turns that into
    ''' the error display.
    ''' </summary>
    Protected Shared Function CheckIfDisabled(ByVal thisViewName As String, ByVal viewNameSuffix As String, ByVal ctlName As String, ByVal app As IApplication) As Boolean
        Dim disabledScreenObjectItem As ScreenObjectCollection.ScreenObjectItem = _
            app.GetScreenObject(thisViewName, ctlName, viewNameSuffix)

        ' if the setting is disabled (can't occur), then this LED should always be red
        Dim disabledSettingID As String = String.Empty
        disabledScreenObjectItem.InsertSettingGroupInfo(disabledSettingID, app.SettingGroup)
        Dim isDisabled As Boolean = Text.RegularExpressions.Regex.IsMatch(app.GetSettingValue(disabledSettingID), DISABLEDSETTINGREGEX)
        Return isDisabled
    End Function

    ''' <summary>
    ''' The two flags map to states as follows: both disabled gives None, setting disabled gives
    ''' Red, mode disabled gives Unused, and neither gives Green. ModeOnly and SettingOnly copy one
    ''' flag into the other, so they can only yield None or Green. For example, with ModeOnly and a
    ''' mode value of "0", the result is None, while a value of "2" gives Green.
    ''' </summary>
    Protected Shared Sub SetLED(ByVal led As CustomControls.SummaryLEDAndLabel, ByVal viewName As String, ByVal viewNameSuffix As String, ByVal modeCtlName As String, ByVal requiredCtlName As String, ByVal app As IApplication, Optional ByVal checktype As CheckingType = CheckingType.ModeAndSetting)
        Dim isModeDisabled As Boolean = True
        Dim isSettingDisabled As Boolean = True

        ' Both flags start out True, so a branch that queries neither one would leave the LED at
        ' None.
        Try
            If (checktype = CheckingType.ModeAndSetting) Then
                isModeDisabled = CheckIfDisabled(viewName, viewNameSuffix, modeCtlName, app)
                isSettingDisabled = CheckIfDisabled(viewName, viewNameSuffix, requiredCtlName, app)
            ElseIf (checktype = CheckingType.ModeOnly) Then
                isModeDisabled = CheckIfDisabled(viewName, viewNameSuffix, modeCtlName, app)
                isSettingDisabled = isModeDisabled
            Else
                isSettingDisabled = CheckIfDisabled(viewName, viewNameSuffix, requiredCtlName, app)
                isModeDisabled = isSettingDisabled
            End If

            If (isModeDisabled = True) AndAlso (isSettingDisabled = True) Then 'controls not used settings not used
                led.SummaryLEDState = CustomControls.SummaryLEDState.SummaryLEDStates.None
            ElseIf (isSettingDisabled = True) Then 'controls used but setting is disabled
                led.SummaryLEDState = CustomControls.SummaryLEDState.SummaryLEDStates.Red
            ElseIf (isModeDisabled = True) Then 'settings are not disabled but the control is, also the else of this check is that all controls are being used
                led.SummaryLEDState = CustomControls.SummaryLEDState.SummaryLEDStates.Unused
            Else 'settings are not disabled and controls are being used
                led.SummaryLEDState = CustomControls.SummaryLEDState.SummaryLEDStates.Green
            End If
        Catch ex As Exception
            led.SummaryLEDState = CustomControls.SummaryLEDState.SummaryLEDStates.None
            led.BackColor = Color.Red
            Basler.TracerX.Logger.GetLogger("Basler.IXSATRO.MainLibrary.BaseSummaryController").Error(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Same state table as the single-setting overload, but the setting side is a group combined by
    ''' RequirementType. For SettingOnly the mode is never queried and takes the group's result. For
    ''' ModeOnly the group is never queried.
    ''' </summary>
    Protected Shared Sub SetLED(ByVal led As CustomControls.SummaryLEDAndLabel, ByVal viewName As String, ByVal viewNameSuffix As String, ByVal modeCtlName As String, ByVal requiredCtlNames As String(), ByVal app As IApplication, Optional ByVal requirement As RequirementType = RequirementType.All, Optional ByVal checkType As CheckingType = CheckingType.ModeAndSetting)
        Dim isModeDisabled As Boolean = True
        Dim areSettingsDisabled As Boolean = True
        Try
            If checkType <> CheckingType.SettingOnly Then
                isModeDisabled = CheckIfDisabled(viewName, viewNameSuffix, modeCtlName, app)
            End If
            If checkType <> CheckingType.ModeOnly Then
                areSettingsDisabled = CheckIfSettingsDisabled(viewName, viewNameSuffix, requiredCtlNames, app, requirement)
            End If

            If checkType = CheckingType.ModeOnly Then
                areSettingsDisabled = isModeDisabled
            ElseIf checkType = CheckingType.SettingOnly Then
                isModeDisabled = areSettingsDisabled
            End If

            If (isModeDisabled = True) AndAlso (areSettingsDisabled = True) Then 'controls not used settings not used
                led.SummaryLEDState = CustomControls.SummaryLEDState.SummaryLEDStates.None
            ElseIf (areSettingsDisabled = True) Then 'controls used but settings are disabled
                led.SummaryLEDState = CustomControls.SummaryLEDState.SummaryLEDStates.Red
            ElseIf (isModeDisabled = True) Then 'at least one setting is not disabled but the control is disabled, also the else of this check is that all controls are being used
                led.SummaryLEDState = CustomControls.SummaryLEDState.SummaryLEDStates.Unused
            Else 'at least one setting is not disabled and controls are being used
                led.SummaryLEDState = CustomControls.SummaryLEDState.SummaryLEDStates.Green
            End If
        Catch ex As Exception
            led.SummaryLEDState = CustomControls.SummaryLEDState.SummaryLEDStates.None
            led.BackColor = Color.Red
            Basler.TracerX.Logger.GetLogger("Basler.IXSATRO.MainLibrary.BaseSummaryController").Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' With All, the result is True as soon as any control's setting is disabled. With Any, it is
    ''' False as soon as any setting is enabled. An empty array returns False under All and True
    ''' under Any. Every control is still looked up after the answer is known, so a bad name later
    ''' in the array still throws.
    ''' </summary>
    Private Shared Function CheckIfSettingsDisabled(viewName As String, viewNameSuffix As String, controls As String(), app As IApplication, requirement As RequirementType) As Boolean
        Dim areSettingsDisabled As Boolean
        If requirement = RequirementType.All Then
            areSettingsDisabled = False
            For Each setting In controls
                If CheckIfDisabled(viewName, viewNameSuffix, setting, app) Then
                    areSettingsDisabled = True
                End If
            Next
        ElseIf requirement = RequirementType.Any Then
            areSettingsDisabled = True
            For Each setting In controls
                If CheckIfDisabled(viewName, viewNameSuffix, setting, app) = False Then
                    areSettingsDisabled = False
                End If
            Next
        End If
        Return areSettingsDisabled
    End Function

    ''' <summary>
    ''' The settings count as disabled if either group is disabled under its own requirement. OrElse
    ''' skips group 2 once group 1 is disabled. For example, if group 1 is All over A and B, A is
    ''' "0" and the mode is on, the LED goes Red without reading group 2.
    ''' </summary>
    Protected Shared Sub SetLED(ByVal led As CustomControls.SummaryLEDAndLabel, ByVal viewName As String, ByVal viewNameSuffix As String, ByVal modeCtlName As String, ByVal requiredCtl1Names As String(), ByVal requiredCtl2Names As String(), ByVal app As IApplication, Optional ByVal requirementGroup1 As RequirementType = RequirementType.All, Optional ByVal requirementGroup2 As RequirementType = RequirementType.All, Optional ByVal checkType As CheckingType = CheckingType.ModeAndSetting)
        Dim isModeDisabled As Boolean = True
        Dim areSettingsDisabled As Boolean = True

        Try
            If checkType <> CheckingType.SettingOnly Then
                isModeDisabled = CheckIfDisabled(viewName, viewNameSuffix, modeCtlName, app)
            End If
            If checkType <> CheckingType.ModeOnly Then
                areSettingsDisabled = CheckIfSettingsDisabled(viewName, viewNameSuffix, requiredCtl1Names, app, requirementGroup1) OrElse CheckIfSettingsDisabled(viewName, viewNameSuffix, requiredCtl2Names, app, requirementGroup2)
            End If
            If checkType = CheckingType.ModeOnly Then
                areSettingsDisabled = isModeDisabled
            ElseIf checkType = CheckingType.SettingOnly Then
                isModeDisabled = areSettingsDisabled
            End If

            If (isModeDisabled = True) AndAlso (areSettingsDisabled = True) Then 'controls not used setting not used
                led.SummaryLEDState = CustomControls.SummaryLEDState.SummaryLEDStates.None
            ElseIf (areSettingsDisabled = True) Then 'control used but setting is disabled
                led.SummaryLEDState = CustomControls.SummaryLEDState.SummaryLEDStates.Red
            ElseIf (isModeDisabled = True) Then 'settings are not disabled but the control is disabled, also the else of this check is that all controls are being used
                led.SummaryLEDState = CustomControls.SummaryLEDState.SummaryLEDStates.Unused
            Else 'controls are used and not disabled
                led.SummaryLEDState = CustomControls.SummaryLEDState.SummaryLEDStates.Green
            End If
        Catch ex As Exception
            led.SummaryLEDState = CustomControls.SummaryLEDState.SummaryLEDStates.None
            led.BackColor = Color.Red
            Basler.TracerX.Logger.GetLogger("Basler.IXSATRO.MainLibrary.BaseSummaryController").Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The caller supplies the setting state directly, so only the mode is read here. With
    ''' SettingOnly the mode is not read at all, and the LED is None or Green depending only on
    ''' isSettingDisabled.
    ''' </summary>
    Protected Shared Sub SetLED(ByVal led As CustomControls.SummaryLEDAndLabel, ByVal viewName As String, ByVal viewNameSuffix As String, ByVal modeCtlName As String, ByVal isSettingDisabled As Boolean, ByVal app As IApplication, Optional ByVal checkType As CheckingType = CheckingType.ModeAndSetting)
        Dim isModeDisabled As Boolean = True

        Try
            If checkType <> CheckingType.SettingOnly Then
                isModeDisabled = CheckIfDisabled(viewName, viewNameSuffix, modeCtlName, app)
            End If
            If checkType = CheckingType.ModeOnly Then
                isSettingDisabled = isModeDisabled
            ElseIf checkType = CheckingType.SettingOnly Then
                isModeDisabled = isSettingDisabled
            End If

            If (isModeDisabled = True) AndAlso (isSettingDisabled = True) Then 'controls not used settings not used
                led.SummaryLEDState = CustomControls.SummaryLEDState.SummaryLEDStates.None
            ElseIf (isSettingDisabled = True) Then 'controls used but setting is disabled
                led.SummaryLEDState = CustomControls.SummaryLEDState.SummaryLEDStates.Red
            ElseIf (isModeDisabled = True) Then 'setting not disabled but control is disabled, also the else of this check is that all controls are being used
                led.SummaryLEDState = CustomControls.SummaryLEDState.SummaryLEDStates.Unused
            Else 'controls are used and not disabled
                led.SummaryLEDState = CustomControls.SummaryLEDState.SummaryLEDStates.Green
            End If
        Catch ex As Exception
            led.SummaryLEDState = CustomControls.SummaryLEDState.SummaryLEDStates.None
            led.BackColor = Color.Red
            Basler.TracerX.Logger.GetLogger("Basler.IXSATRO.MainLibrary.BaseSummaryController").Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The label shows the delegate's short text for the mode's raw value, and the tooltip shows
    ''' the full combo text for the same screen object. On failure the label reads **ERROR** on a
    ''' red background.
    ''' </summary>
    Protected Shared Sub SetModeLabel(ByVal label As CustomControls.BaslerResizingLabel, toolTipControl As ToolTip, ByVal viewName As String, ByVal viewNameSuffix As String, ByVal modeCtlName As String, ByVal app As IApplication, ByVal getShortDescription As GetShortDescriptionFunction)
        Try
            'Get the mode's current value
            Dim modeScreenObjectItem As ScreenObjectCollection.ScreenObjectItem = app.GetScreenObject(viewName, modeCtlName, viewNameSuffix)
            Dim modeSettingID As String = String.Empty
            modeScreenObjectItem.InsertSettingGroupInfo(modeSettingID, app.SettingGroup)
            Dim modeValue As String = app.GetSettingValue(modeSettingID)
            label.Text = getShortDescription.Invoke(modeValue)
            toolTipControl.SetToolTip(label, app.GetComboProgramString(modeScreenObjectItem, False))
        Catch ex As Exception
            label.Text = "**ERROR**"
            label.BackColor = Color.Red
            Basler.TracerX.Logger.GetLogger("Basler.IXSATRO.MainLibrary.BaseSummaryController").Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds each tree item's object ID from its view name and suffix, strips every trailing
    ''' colon, and returns the first item equal to viewID, or Nothing when none matches.
    ''' </summary>
    Private Function GetTreeItemFromID(viewID As String) As TreeViewCollection.TreeViewItem
        Return App.Dac.SettingsTreeView.Values.Where(Function(itm) ScreenUtils.GetObjectID(itm.ViewName, String.Empty, itm.ViewNameSuffix, True, True).TrimEnd(CChar(":")) = viewID).FirstOrDefault()
    End Function

    Private Sub SetupSummaryLedAndLabel(ctl As Control)
        ' Navigation is wired only while the inherited EventHandlersInitialized flag is False.
        If EventHandlersInitialized Then Exit Sub
        Dim led As CustomControls.SummaryLEDAndLabel = TryCast(ctl, CustomControls.SummaryLEDAndLabel)

        If Not String.IsNullOrEmpty(led.NavigateViewID) Then
            Dim itm As TreeViewCollection.TreeViewItem = GetTreeItemFromID(led.NavigateViewID)
            ' When no tree item matches NavigateViewID, the LED gets no cursor, tooltip or
            ' handler, so it stays non-clickable.
            If itm Is Nothing Then Exit Sub
            ' The {0} placeholder receives the node name of the target tree item.
            Dim toolTipString As String = String.Format(ml_string(5031, "Jump to {0}"), itm.TreeNodeName)
            With led.Led
                .Cursor = Cursors.Hand
                View.ToolTip.SetToolTip(led.Led, toolTipString)
                ' The handler is attached to the inner Led rather than to the outer control, which
                ' is why the click handler looks at the sender's Parent.
                AddHandler .Click, AddressOf SummaryLedClickEvent
            End With
        End If
    End Sub

    ''' <summary>
    ''' Recovers the outer SummaryLEDAndLabel from the clicked Led's parent and looks its
    ''' NavigateViewID up again at click time. The view is then opened as a settings view docked as
    ''' a document. If the parent is not a SummaryLEDAndLabel or no tree item matches, the click
    ''' does nothing.
    ''' </summary>
    Private Sub SummaryLedClickEvent(sender As Object, e As EventArgs)
        Dim ctl As Control = CType(sender, Control)
        If ctl.Parent IsNot Nothing AndAlso TypeOf ctl.Parent Is CustomControls.SummaryLEDAndLabel Then
            Dim led As CustomControls.SummaryLEDAndLabel = CType(ctl.Parent, CustomControls.SummaryLEDAndLabel)
            Dim itm As TreeViewCollection.TreeViewItem = GetTreeItemFromID(led.NavigateViewID)
            If itm IsNot Nothing Then
                App.MainView.Controller.OpenNewView(itm.TreeAddress, TreeViewCollection.TreeViewLoadType.Settings, WeifenLuo.WinFormsUI.Docking.DockState.Document)
            End If
        End If
    End Sub

End Class
