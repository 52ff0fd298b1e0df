#Region "Imports"
Imports Basler.DeviceLibrary
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.ViewInfo

Imports Basler.TracerX
Imports Basler.Utilities
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.AutoGenLibrary
Imports System.ComponentModel
Imports System.Windows.Forms
#End Region

Partial Public MustInherit Class BaseController

#Region " Variables and Constants "
    '*** Variables

    '*** Protected variables

#End Region

#Region "Methods"

#Region "Setter Methods"

    ''' <summary>
    ''' Marshals onto the control's UI thread and returns. Past that point the combo is selected by
    ''' matching the stored or device value, as text, against the active setting list. Any exception
    ''' is logged and only turns the control to the error colour.
    ''' </summary>
    Protected Sub SetComboBoxValue(ByVal workObject As ScreenObjectCollection.ScreenObjectItem, ByVal ctl As Control)
        If ctl.InvokeRequired Then
            ctl.Invoke(New SetControlValueDelegate(AddressOf SetComboBoxValue), workObject, ctl)
            Exit Sub
        End If

        Try
            Dim comboctl As IComboBox = DirectCast(ctl, IComboBox)
            Dim splitter As Char() = (",").ToCharArray 'Change this if multiplexer function changes splitter format
            Dim isRTSetting As Boolean = (workObject.ObjectType = ScreenObjectCollection.ScreenObjectType.ProgramRTSetting)
            Dim settingList As String() = Nothing

            'If control is custom generated, then generate the data for the custom combo.
            'Otherwize set the comboDeviceData = to the predefined data in the screen object.
            If (workObject.ControlSpecificData.Contains("CUSTOMCOMBODATA-")) Then
                ' If the combo is based upon the custom combo
                ' data flag then parse the screen object data
                settingList = GenerateCustomComboDeviceData(workObject)
            Else
                settingList = workObject.ComboDeviceData
            End If

            'Check to see if the tag exists with the user defined list data.
            If comboctl.Tag IsNot Nothing Then
                ' A comma-separated list in the Tag replaces both the custom list and
                ' ComboDeviceData. The match below compares against these entries, not against
                ' what the combo displays.
                settingList = comboctl.Tag.ToString.Split(splitter)
            End If

            Dim key As String = String.Empty
            ' Key is passed in empty. Whatever InsertSettingGroupInfo leaves in it is the key for
            ' both the RT save and GetSettingValue.
            workObject.InsertSettingGroupInfo(key, App.SettingGroup())

            'Read RT Programmable Setting control values from device and save to database
            'The preference in this case is that when dealing with RT settings, 
            'that the values in the control be the DEVICE VALUES not the values that
            'would appear in a save program file until all devices are flashed with
            'code that allows multiple program setting definitions
            Dim value As String = String.Empty
            ' For an RT setting while disconnected, value stays empty. The selection is then left
            ' as it was unless the list holds an empty entry.
            If isRTSetting Then
                If App.IsConnected Then
                    'Read from device if app is connected. If we set this while 
                    '    disconnected, the polling system will set the dirty flag and we  
                    '    will have a bogus wrong before we finish reading everything.
                    value = GetSettingValueFromDevice(ctl.Name, True)
                    App.SaveRTSetting(key, value)
                Else
                    'Only mark as dirty if app is disconnected.  When connected 
                    '    let the polling system set the dirty flag.
                    workObject.IsDirty = True
                End If
            Else
                value = App.GetSettingValue(key)
            End If

            ' The first matching entry wins, so with duplicate entries the earlier index is
            ' selected. When nothing matches, SelectedIndex and OldState keep their previous
            ' values, yet the colour is still set to Ok.
            For ndx As Integer = 0 To settingList.GetLength(0) - 1
                If settingList(ndx).ToString = value.ToString Then
                    comboctl.SelectedIndex = ndx
                    ' OldState is kept equal to the loaded index so that a later change can be
                    ' compared against the value that came from storage or the device.
                    comboctl.OldState = ndx
                    Exit For
                End If
            Next
            SetControlBackColor(ctl, ControlState.Ok)

            CheckCCField(workObject, ctl)

        Catch ex As Exception
            Log.Error(ex)
            SetControlBackColor(ctl, ControlState.Error)
        End Try

    End Sub


#End Region

#Region "AutoGen Rules"

    Protected Overridable Sub RunResizingRules()
        LayoutController.RunResizingRules()

        If LayoutController.DoesRuleExist(BaseControllerFormatResizeAndLayout.LayoutRules.ResizeAndLayoutScreenOnceOnly) Then
            ResizeAndLayoutScreenOnlyOnce = True
        End If

    End Sub

    ''' <summary>
    ''' Conditions are cleared only on a full pass, so "@" variables from an earlier pass never leak
    ''' in. An exception from any rule is caught here and ends the rest of the pass.
    ''' </summary>
    Protected Sub RunAutoGenRules()
        Try
            If AutoGenRules IsNot Nothing AndAlso AutoGenRules.Count > 0 Then
                'Clear AutoGen Rule Condition Variables
                _autoGenRuleConditions.Clear()
                For Each rule In AutoGenRules.Values
                    RunAutoGenRule(rule)
                Next
            End If
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs only rules whose TriggerName equals triggerName exactly, including any "@" prefix.
    ''' There is no Try here, so exceptions reach the caller.
    ''' </summary>
    Private Sub RunAutoGenRules(ByVal triggerName As String)
        If AutoGenRules IsNot Nothing AndAlso AutoGenRules.Count > 0 Then
            For Each rule In AutoGenRules.Values
                If rule.TriggerName = triggerName Then
                    RunAutoGenRule(rule)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Action names are matched case-sensitively. A rule with any other action does nothing.
    ''' </summary>
    Protected Sub RunAutoGenRule(ByVal rule As AutoGenRulesCollection.AutoGenRule)
        Select Case rule.Action
            Case "Disable"
                SetEnabled(rule.ActionNames, IsTriggerSet(rule) = False)
            Case "DisableAll"
                ' An empty ActionNames selects the overload without a name list. Otherwise only
                ' the listed names are passed.
                If rule.ActionNames.Length = 0 Then
                    SetEnabledAllControls(IsTriggerSet(rule) = False)
                Else
                    SetEnabledAllControls(rule.ActionNames, IsTriggerSet(rule) = False)
                End If
            Case "Enable"
                SetEnabled(rule.ActionNames, IsTriggerSet(rule))
            Case "EnableAll"
                If rule.ActionNames.Length = 0 Then
                    SetEnabledAllControls(IsTriggerSet(rule))
                Else
                    SetEnabledAllControls(rule.ActionNames, IsTriggerSet(rule))
                End If
            Case "SetVar"
                SetActionNameVar(rule, IsTriggerSet(rule))
            Case "And"
                ' The trigger variable must already be set earlier in this pass, or the indexer
                ' throws. Operands that are not yet set are skipped rather than read as False.
                ' Example: @A=True, @B=False and @C unset gives False for And and True for Or.
                Dim state As Boolean = _autoGenRuleConditions(rule.TriggerName.TrimStart("@"c))
                For Each working In rule.ActionValues
                    If _autoGenRuleConditions.ContainsKey(working.TrimStart("@"c)) Then
                        state = state And _autoGenRuleConditions(working.TrimStart("@"c))
                    End If
                Next
                SetActionNameVar(rule, state)
            Case "Or"
                Dim state As Boolean = _autoGenRuleConditions(rule.TriggerName.TrimStart("@"c))
                For Each working In rule.ActionValues
                    If _autoGenRuleConditions.ContainsKey(working.TrimStart("@"c)) Then
                        state = state Or _autoGenRuleConditions(working.TrimStart("@"c))
                    End If
                Next
                SetActionNameVar(rule, state)
            Case "SetValue"
                If IsTriggerSet(rule) = True Then
                    ' ActionValues(0) is the value and must exist. An optional second entry is
                    ' read with CBool and defaults to True when absent.
                    If rule.ActionValues.Length > 1 Then
                        SetValue(rule.ActionNames, rule.ActionValues(0), CBool(rule.ActionValues(1)))
                    Else
                        SetValue(rule.ActionNames, rule.ActionValues(0), True)
                    End If
                End If
            Case "Visible"
                SetVisible(rule.ActionNames, IsTriggerSet(rule))
            Case "SetProperty"
                If (rule.ActionValues.Length > 0) Then
                    For Each prop As String In rule.ActionValues
                        ' Each entry must be "Name=Value" with exactly one "=". Entries with none,
                        ' or with more than one, are ignored.
                        Dim vals As String() = prop.Split("="c)
                        If (vals.Length = 2) Then
                            SetControlProperty(rule.ActionNames, vals(0), vals(1))
                        End If
                    Next
                End If
        End Select

    End Sub

    ''' <summary>
    ''' The prefix of TriggerName picks the source. "$" is a stored setting, "@" is a rule variable,
    ''' "^" is a public instance property of App read by reflection, and anything else is a control
    ''' name in View.ControlTable. Failures in the "$", "@" and "^" branches give False.
    ''' </summary>
    Protected Function IsTriggerSet(ByVal rule As AutoGenRulesCollection.AutoGenRule) As Boolean
        Dim result As Boolean = False

        '* Check for Trigger condition
        If rule.TriggerName = "" AndAlso rule.TriggerValues(0).ToUpper = "TRUE" Then
            result = True
        ElseIf rule.TriggerName = "" AndAlso rule.TriggerValues(0).ToUpper = "FALSE" Then
            result = False
        ElseIf rule.TriggerName.StartsWith("$") Then
            Try
                Dim value As String = App.GetSettingValue(rule.TriggerName.TrimStart("$"c))
                result = CheckTriggerValues(rule.TriggerValues, value)
            Catch ex As Exception
                result = False
            End Try
        ElseIf rule.TriggerName.StartsWith("@") Then
            Try
                ' Compares the stored variable with CBool of the first trigger value. For example,
                ' a stored False with trigger "False" gives True. An unset variable gives False.
                result = _autoGenRuleConditions(rule.TriggerName.TrimStart("@"c)) = CBool(rule.TriggerValues(0))
            Catch ex As Exception
                result = False
            End Try
        ElseIf rule.TriggerName.StartsWith("^") Then
            Try
                Dim propName As String = rule.TriggerName.TrimStart("^"c)
                Dim value As String = CStr(DirectCast(App, BaseDomain).GetType.GetProperty(propName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public).GetValue(App, Nothing))
                result = CheckTriggerValues(rule.TriggerValues, value)
            Catch ex As Exception
                result = False
            End Try
        Else
            '*** Based Device Value of in Setting Group
            Dim workControl As Control = View.ControlTable(rule.TriggerName)
            Select Case True
                Case TypeOf workControl Is IComboBox
                    Dim workCombo As IComboBox = DirectCast(workControl, IComboBox)
                    ' Combo triggers compare the selected position as text, so trigger values are
                    ' indexes: "0" for the first item and "-1" for no selection.
                    Dim value As String = workCombo.SelectedIndex.ToString
                    result = CheckTriggerValues(rule.TriggerValues, value)
                Case TypeOf workControl Is BaslerRadioControl
                    Dim workControlRB As BaslerRadioControl = DirectCast(workControl, BaslerRadioControl)
                    ' True when any trigger value, read with CBool, equals Checked. A list holding
                    ' both "True" and "False" therefore always matches.
                    For Each ctlVar As String In rule.TriggerValues
                        If CBool(ctlVar) = workControlRB.Checked Then
                            result = True
                            Exit For
                        End If
                    Next
                Case TypeOf workControl Is BaslerCheckBox
                    Dim workCheckBox As BaslerCheckBox = DirectCast(workControl, BaslerCheckBox)
                    For Each ctlVar As String In rule.TriggerValues
                        If CBool(ctlVar) = workCheckBox.Checked Then
                            result = True
                            Exit For
                        End If
                    Next
                Case TypeOf workControl Is INumericControl
                    Dim workNum As INumericControl = DirectCast(workControl, INumericControl)
                    For Each ctlVar As String In rule.TriggerValues
                        ' Compared as Double, so "1" and "1.0" both match a device value of 1.
                        If CDbl(ctlVar) = CDbl(workNum.DeviceData) Then
                            result = True
                            Exit For
                        End If
                    Next
            End Select
        End If

        Return result
    End Function

    ''' <summary>
    ''' Only the first trigger value decides the mode. If it contains "-" or "+", it is treated as a
    ''' CC field expression, and value must convert with CInt or this throws. Even a plain "-1"
    ''' takes that path. Otherwise the match is exact and case-sensitive.
    ''' </summary>
    Protected Function CheckTriggerValues(ByVal triggerValues As String(), ByVal value As String) As Boolean
        ' LINQ to objects does not support searching for a string value in an array of strings
        ' Linq into sql can do it but not into objects.  Therefore, this check.
        Dim result As Boolean = False
        If triggerValues(0).Contains("-") OrElse triggerValues(0).Contains("+") Then
            result = App.CustomAppRules.CCIsIncludedInCCField(triggerValues(0), New DeviceCCData(CInt(value)))
        Else
            result = (Array.IndexOf(triggerValues, value) > -1)
        End If
        Return result
    End Function

    Protected Sub SetActionNameVar(ByVal rule As AutoGenLibrary.AutoGenRulesCollection.AutoGenRule, ByVal value As Boolean)
        ' Only the first action name is the variable, stored without its "@".
        Dim varName As String = rule.ActionNames(0).TrimStart("@"c)
        If _autoGenRuleConditions.ContainsKey(varName) Then
            _autoGenRuleConditions(varName) = value
        Else
            _autoGenRuleConditions.Add(varName, value)
        End If

        ' Passes the name with its "@" so that rules triggered by this variable run at once.
        ' SetVar, And and Or rules must not form a cycle, since each update re-enters this chain.
        RunAutoGenRules(rule.ActionNames(0))
    End Sub

#End Region

#Region "Naviagation"

    Public Overridable Sub Destroy()
        View = Nothing
        _app = Nothing
    End Sub

#End Region

#Region "FileInfo"

    Protected Overridable Function HasValidSettingItem(ByVal workControl As Control) As Boolean
        Dim result As Boolean

        Dim workObject As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(View, workControl)
        If workObject IsNot Nothing AndAlso workObject.HasValidSettingItem Then
            result = True
        Else
            result = False
        End If

        Return result
    End Function

#End Region

#Region "Control Events"

    Public Overridable Sub AddUpgradeFileInfo(ByVal listBox As DeviceInfoListBox)
        'Base class doesn't do anything, but simply inherits method for other derived classes.
    End Sub

    Public Overridable Sub BeforeControlClick(ByVal sender As Object, ByVal e As CancelEventArgs)
        'Base class doesn't do anything, but simply inherits method for other derived classes.
    End Sub

    Protected Overridable Sub ControlClick(ByVal sender As Object, ByVal e As System.EventArgs)
        'Base class doesn't do anything, but simply inherits method for other derived classes.
    End Sub

    ''' <summary>
    ''' Workaround for bug #4841813 (Custom DevExpress Checked List box cannot scroll to control when focused with keyboard).
    ''' </summary>
    Protected Overridable Sub ControlEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Posts the current scroll position through the message queue. SetAutoScrollPosition then
        ' runs after the focus change has finished scrolling the view.
        If TypeOf DirectCast(sender, Control) Is BaslerCheckedListBox Then
            Dim asyncVariable As New AutoScrollPositionDelegate(AddressOf SetAutoScrollPosition)
            View.BeginInvoke(asyncVariable, New Object() {View.AutoScrollPosition})
        End If
    End Sub


    Protected Overridable Sub ControlEnterKeyPressed(ByVal sender As Object, ByVal e As EventArgs)
        ' When connected in live mode, Validate alone triggers the send and focus stays put.
        ' Otherwise focus moves forward to the next tab stop, searching nested controls and
        ' wrapping.
        If (App.ServiceManager.IsValidComms AndAlso App.IsLiveMode) Then
            View.Validate()
        Else
            View.Validate()
            View.SelectNextControl(View.ActiveControl, True, True, True, True)
        End If
    End Sub

    Protected Friend Overridable Sub ControlLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        'Base class doesn't do anything, but simply inherits method for other derived classes.
    End Sub

    Protected Friend Overridable Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        'Base class doesn't do anything, but simply inherits method for other derived classes.
    End Sub

    Protected Friend Overridable Sub ControlSelectedIndexChanged_BeforeSave(ByVal sender As Object, ByVal e As CancelEventArgs)
        'Base class doesn't do anything, but simply inherits method for other derived classes.        
    End Sub

    Protected Overridable Sub ControlSpinChangeValidating(ByVal sender As Object, ByVal e As SpinChangeValidatingEventArgs)
        'Base class doesn't do anything, but simply inherits method for other derived classes.        
    End Sub

    Protected Overridable Sub ControlSpinChange(ByVal sender As Object, ByVal e As System.EventArgs)
        View.Validate() 'validate will enter next control and remove focus from this control so only a property changed highlight/unhighlight occurs, before the change event.
    End Sub

    Protected Overridable Sub ControlValidating(ByVal sender As Object, ByVal e As ValidatingEventArgs)
        'Base class doesn't do anything, but simply inherits method for other derived classes.
    End Sub

    Protected Overridable Sub ControlValidated(ByVal sender As Object, ByVal e As System.EventArgs)
        'Base class doesn't do anything, but simply inherits method for other derived classes.
    End Sub

    Protected Overridable Sub ControlSaved(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Rules run only while the view is active. The controller rule keyed by the control name
        ' runs before any AutoGen rule triggered by that name.
        If ViewActive Then
            Dim key As String = DirectCast(sender, Control).Name

            ' Run controller-level rule if it exists.
            If Rules.ContainsKey(key) Then
                Dim del As RuleDelegate = Rules(key)
                del()
            End If

            ' If any AutoGen rules have a trigger with this key, run that rule
            RunAutoGenRules(key)
        End If
    End Sub

#End Region

#Region "Printing"

    Public Overridable Function GetPrintFlags() As PrintFlags
        'Return the print flags
        Return PrintFlags.None
    End Function

#End Region

#Region "Control Specific Code" ' should be overwritten by the required screen controller

    Protected Overridable Function GenerateCustomComboDeviceData(ByVal workobject As ScreenObjectCollection.ScreenObjectItem) As String()
        ' Expects "CUSTOMCOMBODATA-N" and builds "1".."N"; for example, N=4 gives
        ' {"1","2","3","4"}. N=0 gives an empty list. A non-numeric N throws.
        Dim workData As String = workobject.ControlSpecificData.Split("-"c)(1)
        Dim maxVal As Integer = Convert.ToInt32(workData)
        Dim dataArray(maxVal - 1) As String
        For x As Integer = 1 To maxVal
            dataArray(x - 1) = x.ToString()
        Next
        Return dataArray
    End Function

    Protected Overridable Function GenerateCustomComboProgramData(ByVal ctl As System.Windows.Forms.Control, ByVal workObject As ScreenObjectCollection.ScreenObjectItem) As String()
        Dim workData As String = workObject.ControlSpecificData.Split("-"c)(1)
        Dim maxVal As Integer = Convert.ToInt32(workData)
        Dim dataArray(maxVal - 1) As String
        For x As Integer = 1 To maxVal
            dataArray(x - 1) = x.ToString()
        Next
        Return dataArray
    End Function

#End Region

#Region "ViewActivate/Closed"

    Public Overridable Sub ViewActivated()
    End Sub

    Private Sub ViewClosedEvt(sender As Object, e As FormClosedEventArgs) Handles _view.FormClosed
        ' ViewClosed is only called for a controller that finished initialising.
        If Initialized Then ViewClosed()
    End Sub

    Public Overridable Sub ViewClosed()
    End Sub

#End Region

#Region "Data Sending Methods"

    Protected Overridable Sub SendDataToDevice(ByVal e As ControllerEventArgs, Optional ByVal sendWhileNotInLiveMode As Boolean = False)


        Try
            'If The application is in live mode and is connected.
            If ((sendWhileNotInLiveMode OrElse App.IsLiveMode) And App.ServiceManager.IsValidComms) Then
                'Re-initialize e.sendargs in case of aborted send
                e.SendArgs.ErrorMessage = ""
                'Start the sending process to the device
                Using DlgPleaseWait As New WaitView
                ' The wait dialog runs the private SendDataToDevice overload, with e as its state.
                DlgPleaseWait.Initialize(MLString.ml_string(311, "Sending Setting to Device, Please Wait..."), MLString.ml_string(312, "Sending Setting to Device"), MLString.ml_string(135, "(Please Wait...)"), False, 100, 1, True, AddressOf SendDataToDevice, e, False)
                DlgPleaseWait.HideDisplay = SuppressSendDataToDeviceDisplay
                DlgPleaseWait.ShowDialog(View)
                End Using
            Else
                ' Indicate that the data was send successfully
                e.SendArgs.Success = True
            End If

        Catch ex As Exception
            Log.Error(ex)
        Finally
            'All controllers responsible for sending data will implement this code
            HandleResponse(e)
        End Try

    End Sub

    ''' <summary>
    ''' Real-time polling is paused for the whole send and then put back to its earlier value. This
    ''' happens both on the early return and in Finally.
    ''' </summary>
    Private Sub SendDataToDevice(ByVal closeFormDelegate As WaitView.CloseFormDelegate, ByVal waitview As IStatusView, ByVal state As Object)
        'Pause auto-updating until the user is done with the window
        Dim pauseRealTime As Boolean = _app.ServiceManager.PauseRealTimeService
        _app.ServiceManager.PauseRealTimeService = True

        Try
            Dim workState As ControllerEventArgs = DirectCast(state, ControllerEventArgs)
            Dim highestAccessLevel As ISecurity.AccessLevels = 0

            'Detect if any setting has access level 'all' (eg. point naming) and order only level 1 password
            If (workState.SendArgs.Count > 1) Then
                For Each item As SendDataEventArgs.DeviceData In workState.SendArgs.ToDeviceDataArray
                    highestAccessLevel = Math.Max(_app.GetSettingWriteAccess(item.Key), highestAccessLevel)
                Next
            Else
                highestAccessLevel = _app.GetSettingWriteAccess(workState.SendArgs.ToDeviceDataArray(0).Key)
            End If
            'If values are to be sent from an edit/wizard dialog, the owner window is still active, otherwise a childform
            'from an edit/wizard dialog would be active. (E.G. Power Metering Settings from Voltage Dep Limits dialog)
            Dim owner As Form = Nothing
            ' The wait dialog, when shown, owns the login and edit prompts. Otherwise the view
            ' owns them.
            If waitview IsNot Nothing Then
                'Not send via the comm window, so waitview is being displayed
                owner = waitview.ThisForm
            Else
                owner = Me.View
            End If

            'Prompt for the access level
            Dim args As New RequestEventArgs(Nothing, True, "*EMPTY*")
            If Not _app.Security.PromptUntilRequiredAccess(highestAccessLevel, MLString.ml_string(4662, "Log in"), owner, False, Nothing, args) Then
                ' Cancelled is set only when the user cancelled, which lets HandleResponse skip
                ' the error box. Either way the old data is restored.
                If args.Cancelled Then
                    workState.SendArgs.Cancelled = True
                End If
                workState.SendArgs.Success = False
                workState.RestoreOldData = True 'Indicates this subroutine has failed in sending data or was cancelled
                _app.ServiceManager.PauseRealTimeService = pauseRealTime
                Return   'The user could not or did not enter a valid password, stop here
            End If

            'Still send to Edit in Live Mode but pass in eLiveMode False and let Edit handle 
            'whether to SaveToFlash and/or SaveRuntime.
            'Send to Edit through RequestEdit to determine save to flash and/or runtime.
            Dim result As Boolean
            Dim serv As IServiceManager = _app.ServiceManager
            Dim servArgs As New RequestParameters("LiveMode Edit", workState.SendArgs.ToDeviceDataArray(), 10000, True)
            Dim requestArgs As RequestEventArgs = serv.GetNewRequestArgs(servArgs, True)

            Dim saveArgs As BaseBEProtocol.RequestSaveArgs = New BaseBEProtocol.RequestSaveArgs()
            ' AutoSave and configuration mode use the same save options, while ActivateOnly uses
            ' different ones. Any other LiveModeOperation only sends (neither save nor activate).
            If (App.IsLiveMode) Then
                Select Case App.ProgramData.LiveModeOperation
                    Case IApplication.LiveModeOperations.AutoSave
                        saveArgs = New BaseBEProtocol.RequestSaveArgs(False, False, True, False)
                    Case IApplication.LiveModeOperations.ActivateOnly
                        saveArgs = New BaseBEProtocol.RequestSaveArgs(False, True, False, False)
                End Select
            Else   'default save options for configuration mode.
                saveArgs = New BaseBEProtocol.RequestSaveArgs(False, False, True, False)
            End If

            result = serv.BaseProtocol.RequestEditKey(requestArgs, saveArgs, False, True, owner)

            If (result) Then
                workState.SendArgs.Success = True
            Else
                workState.SendArgs.Success = False
            End If
            ' Cancelled comes from the request itself, whatever the result was.
            workState.SendArgs.Cancelled = requestArgs.Cancelled

            'Track the moment data is recieved into the database
            _app.SettingsLastSent = DateTime.Now

            saveArgs = Nothing
            requestArgs = Nothing
            servArgs = Nothing
            serv = Nothing
        Catch ex As Exception
            Log.Error(ex)
        Finally
            _app.ServiceManager.PauseRealTimeService = pauseRealTime
            If closeFormDelegate IsNot Nothing Then closeFormDelegate()
        End Try

    End Sub

    Protected Overridable Sub HandleResponse(ByVal e As ControllerEventArgs)
        ' A failure always restores the old data. The error box is shown only when the failure was
        ' not a cancel.
        If (Not e.SendArgs.Success) Then
            e.RestoreOldData = True
            'Notify the user of the problem unless they elected to cancel the send
            If Not e.SendArgs.Cancelled Then
                Dim msgTitle As String = MLString.ml_string(316, "Save Setting Error")
                Dim msgBody As String = String.Format(MLString.ml_string(315, "Error occured while saving setting {0}.  This setting was not saved in the device."), e.WorkObject.Description)
                MessageBox.Show(View, msgBody, msgTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If
        Else
            e.RestoreOldData = False
            ' Logging
            Log.VerboseFormat("{0} = {1}", e.WorkObject.ObjectID, e.SendArgs.AllValuesToString())
        End If
    End Sub

#End Region

#End Region

End Class
