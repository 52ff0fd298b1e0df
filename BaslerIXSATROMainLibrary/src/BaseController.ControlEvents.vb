Imports System.Collections.ObjectModel
Imports System.ComponentModel

Imports Basler.TracerX
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls


Partial Public MustInherit Class BaseController

#Region " Events "

    ''' <summary>
    ''' Raised for each control type that UpdateSingleControl does not handle itself.
    ''' </summary>
    Public Event UpdateOtherControl As UpdateOtherControlEventHandler
    Public Event AppConnectionCreated As AppConnectionCreatedEventHandler
    Public Event AppConnectionDestroyed As AppConnectionDestroyedEventHandler
    Public Event AppStyleNumberChanged As AppStyleNumberChangedEventHandler

#End Region 'Events

#Region " Rule Variables"

#End Region 'Rule Variables

#Region " Controller Attributes "

#End Region 'Controller Attributes

#Region " Virtual Methods "

    Protected Overridable Sub UpdateSingleControl(ByVal ctl As Control, Optional ByVal IsRecursive As Boolean = True)
        ' IgnoredRefreshControls must be assigned before the first refresh. Names are matched
        ' exactly, and an ignored control's children are skipped too.
        If Not IgnoredRefreshControls.Contains(ctl.Name) Then

            Dim bDoUpdateChildControls As Boolean = True
            ' Dispatch goes by the exact runtime type name, so a subclass of any listed
            ' control does not match its base type's case and falls through to
            ' UpdateOtherControl. Renaming a type or its namespace silently moves it to that
            ' branch as well.
            Dim ctlType As String = ctl.GetType.ToString()


            ' The enabled state is applied to every non-ignored control before its
            ' type-specific setup, including types handled only through UpdateOtherControl.
            OnSetCtlEnabledState(ctl)

            Select Case ctlType
                Case "Basler.IXSATRO.CustomControls.BaslerButton"
                    SetupBaslerButton(ctl)
                Case "Basler.IXSATRO.CustomControls.BaslerCheckBox"
                    SetupBaslerCheckBox(ctl)
                Case "Basler.IXSATRO.CustomControls.BaslerComboBox", _
                     "Basler.IXSATRO.CustomControls.StyleOptionComboBox"
                    SetupBaslerComboBox(ctl)
                Case "Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel"
                    ' Composite controls fill their own children, so recursing into them would
                    ' set up the inner controls a second time.
                    bDoUpdateChildControls = False
                    SetupBaslerComboBox(ctl)
                Case "Basler.IXSATRO.CustomControls.BaslerListBox"
                    'BaslerListBoxes need to update themselves - it saves the controller 
                    'from having to know what kind of data is in a BaslerListBox.
                    SetupBaslerListBox(ctl)
                Case "Basler.IXSATRO.CustomControls.BaslerRadioControl"
                    SetupBaslerRadioControl(ctl)
                Case "Basler.IXSATRO.CustomControls.BaslerTextBox", "Basler.IXSATRO.CustomControls.BaslerResizingTextBox"
                    SetupBaslerTextBox(ctl)
                Case "Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel"
                    bDoUpdateChildControls = False
                    SetupBaslerTextBox(ctl)
                Case "Basler.IXSATRO.CustomControls.BinaryCheckBox"
                    SetupBinaryCheckBox(ctl)
                Case "Basler.IXSATRO.CustomControls.DeviceInfoListBox"
                    SetupDeviceInfoListBox(ctl)
                Case "Basler.IXSATRO.CustomControls.HMICheckedTreeView"
                    SetupHMICheckedTreeView(ctl)
                Case "Basler.IXSATRO.CustomControls.NumericTextBox"
                    SetupNumericTextBox(ctl)
                Case "Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel"
                    bDoUpdateChildControls = False
                    SetupNumericTextBox(ctl)
                Case "Basler.IXSATRO.CustomControls.SummaryLEDAndLabel"
                    bDoUpdateChildControls = False
                Case "Basler.IXSATRO.CustomControls.IpAddressControl"
                    bDoUpdateChildControls = False
                    SetupIpAddress(ctl)
                Case "Basler.IXSATRO.CustomControls.BaslerCheckedListBox"
                    SetupBaslerCheckedListListBox(ctl)
                Case "Basler.IXSATRO.CustomControls.BaslerTitle"
                    'Do nothing, title already displays static information
                Case "Basler.IXSATRO.CustomControls.ParamGraphUC"
                    ' Only the parameter combo box of the graph is filled from settings; the
                    ' graph children are not walked.
                    Dim CB As BaslerComboBox = CType(ctl, ParamGraphUC).uiParameter
                    bDoUpdateChildControls = False
                    SetupBaslerComboBox(CB)
                Case "Basler.IXSATRO.CustomControls.BaslerGroupBox"
                    Dim group As BaslerGroupBoxBase = CType(ctl, BaslerGroupBoxBase)
                    ' A group box that is not a radio container gets no setup of its own, only
                    ' its children.
                    If group.IsRadioButtonContainer() Then
                        SetupBaslerRadioControlContainer(ctl)
                    End If
                Case "Basler.IXSATRO.CustomControls.BaslerDataLabel"
                    SetupBaslerDataLabel(ctl)
                Case "Basler.IXSATRO.CustomControls.BaslerZedGraphControl"
                    bDoUpdateChildControls = False
                Case Else
                    ' Unknown control types are handed to subscribers, and their children are
                    ' still walked below.
                    RaiseEvent UpdateOtherControl(ctl)
            End Select

            ' With IsRecursive False only this control is refreshed; its children are left
            ' unchanged.
            If IsRecursive Then
                If bDoUpdateChildControls Then
                    UpdateChildControls(ctl)
                End If
            End If
        End If

    End Sub

    Protected Overridable Sub ShowErrorProvider(ByVal ctl As Control, ByVal message As String)
        ControlHelpers.ShowErrorProvider(ctl, message, _errorProvider)
    End Sub

    Protected Overridable Sub ShowErrorTypeMessage(ByVal ctl As Control)
        ControlHelpers.ShowErrorTypeMessage(ctl, _errorProvider)
    End Sub

    Protected Overridable Sub RunRules()

        For Each CurrentRule As RuleDelegate In Rules.Values
            ' Rules run one after another with no handler, so an exception in one rule stops
            ' the rules that follow.
            CurrentRule.Invoke()
        Next

    End Sub

    Protected Overridable Sub UpdateComboBoxValue(ByVal workObject As ScreenObjectCollection.ScreenObjectItem, ByVal ctl As Control)
        SetComboBoxValue(workObject, ctl)
    End Sub

    ''' <summary>
    ''' Returns whether or not to use lists to populate controls with matched settings 
    ''' based on the controls's matching config collection items.
    ''' </summary>
    ''' <returns><c>true</c> if we should use lists; otherwise, <c>false</c>.</returns>
    ''' <remarks>If lists should be used to populate the controls, then every setting in the view that
    ''' has a matching config collection item should have the values for that setting injected
    ''' into the lists in those config collection items. 
    ''' Settings that don't have a matching config collection item can be resolved (matched)
    ''' using the Rx/Tx/Ld/etc lists (as appropriate for the setting's data type).
    ''' <para>In both cases (config collection or Rx/Tx lists) the lists must already
    ''' be filled when UpdateListContent is called (during initialization).</para></remarks>
    Public Overridable Function UseListsForMatchedSettings() As Boolean
        ' Overrides that return False take settings off the matched-list path; when True, the
        ' lists must be filled before UpdateListContent runs.
        Return True
    End Function


    Public Overridable Function IsControlPrintable(ByVal ctl As Control) As Boolean
        ' By default every control is printable; overrides can exclude some.
        Return True ' Default to True
    End Function

    Public Overridable Function IsControlAlwaysPrinted(ByVal ctl As Control) As Boolean
        ' By default no control is forced into the printout.
        Return False
    End Function

    ''' <summary>
    ''' Determines if a mapping is available on the current device/style/firmware 
    ''' with respect to a particular ui control. Empty mapped value is always available.
    ''' Default implementation returns true always.
    ''' </summary>
    ''' <param name="ctl">The UI control</param>
    ''' <param name="mapping"><see cref="ListMapping"/> to check for availability</param>
    ''' <returns>True if the <paramref name="mapping"/> is available for the current
    ''' conditions, false otherwise.</returns>
    Protected Overridable Function IsListMappingAvailable(ByVal ctl As Control, ByVal mapping As ListMapping) As Boolean
        ' Overrides decide availability per control. By default every mapping is offered.
        Return True
    End Function

    Public Overridable Function GetCustomPrintData(ByVal ctl As Control) As String
        Return Nothing ' Default to nothing
    End Function

    Public Overridable Function GetCustomPrintDescription(ByVal ctl As Control) As String
        Return Nothing ' Default to nothing
    End Function

    Public Overridable Function GetCustomPrintControlItems(ByVal ctl As Control) As Report.ControlItem()
        Return Nothing
    End Function

    ''' <summary>
    ''' Determines how many columns should appear in settings print view.
    ''' 3 (Name, label/tooltip, current/factory/new device value(s)) by default.
    ''' </summary>
    ''' <returns>The number of columns to print.</returns>
    ''' <remarks>Override this function to return 2. In such case the second and/or third column
    ''' of <see cref="GetCustomPrintControlItems"/>'s result array should be null.</remarks>
    Public Overridable Function GetPrintColumnCount() As Integer
        ' Returning 2 requires the second and/or third entries of GetCustomPrintControlItems
        ' to be Nothing.
        Return 3
    End Function

#End Region 'Virtual Methods

#Region " Protected Methods "


    ''' <summary>
    ''' Returns the value of the toggle button.  When a toggle button is only one
    ''' setting that can be sent to the device.  This value is a complement of the
    ''' setting value obtained by sending ctlName to the device.
    ''' </summary>
    ''' <param name="ctlName">The name of the control.</param>
    ''' <param name="cancel"></param>
    ''' <returns>A string containing the values.</returns>
    ''' <remarks>If TRUE is returned for the parameter cancel, then the calling method
    ''' should NOT send out a value for the setting.  This is the case of there are
    ''' multiple controls tied to one setting.  FALSE is always returned for the 
    ''' parameter cancel.</remarks>
    Protected Overridable Function GetToggleButtonValue(ByVal ctlName As String, ByRef cancel As Boolean) As String
        Dim toggleValue As String = String.Empty

        ' Cancel is always False here; overrides can set it when several controls share one
        ' setting, so that no value is sent.
        cancel = False

        Dim valueFromDevice As String = GetSettingValueFromDevice(ctlName, True)
        ' The toggle sends the complement of the device value: "0" gives "1" and "1" gives
        ' "0". Any other device value, including an empty one, gives an empty string.
        Select Case valueFromDevice
            Case "0"
                toggleValue = "1"
            Case "1"
                toggleValue = "0"
        End Select

        Return toggleValue
    End Function

#End Region 'Protected Methods


#Region " WinForms Events "


    ''' <summary>
    ''' Restore the radio button control states for all children of the given parent control.
    ''' </summary>
    ''' <param name="parentControl">The parent whose children need their radio button control
    ''' states restored.</param>
    Private Sub RestoreRadioControlsState(ByVal parentControl As Control)
        For Each ctl As Control In parentControl.Controls
            If ctl.GetType.ToString = "Basler.IXSATRO.CustomControls.BaslerRadioControl" Then
                SetupBaslerRadioControl(ctl)
            End If
        Next
    End Sub


    ''' <summary>
    ''' Restore the radio button control states for the given parent((grouped) container)
    ''' </summary>
    ''' <param name="parent">The parent whose children need their radio button control
    ''' states restored.</param>
    Private Sub RestoreRadioControlContainerState(ByVal parent As Control)
        SetupBaslerRadioControlContainer(parent)
    End Sub


#End Region ' WinForms Events

#Region " Event Handlers "

    ''' <summary>
    ''' Adds the element attributees to the numeric controls - which in turn
    ''' are used to correctly display numeric entries on non-english UI machines.
    ''' </summary>
    ''' <param name="workObject">The work object.</param>
    ''' <param name="ctl">The control.</param>
    Private Sub AddElementAttributes(ByVal workObject As ScreenObjectCollection.ScreenObjectItem, ByVal ctl As INumericControl)
        Try
            ' Before initialization the attribute dictionary is emptied so the same keys are
            ' not added twice. After initialization a control that already has attributes
            ' keeps them unchanged.
            If Not Initialized Then
                'to avoid multiple entries in the dictionary (they cause a crash)
                ctl.ElementAttributes.Clear()
            End If
            If ctl.ElementAttributes.Count = 0 Then
                Dim eas As ElementAttribute() = workObject.ElementAttributes
                For Each ea As ElementAttribute In eas
                    ' Attributes are keyed by ConfigurationMembership. Two attributes with the
                    ' same membership make Add throw, and the catch below leaves the
                    ' dictionary holding only the entries added before the duplicate.
                    ctl.ElementAttributes.Add(ea.ConfigurationMembership, ea)
                Next
            End If
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the enabled or visible status on a control based on the contents of the 
    ''' CCField
    ''' </summary>
    ''' <param name="workObject">The current control object from the screen</param>
    ''' <param name="ctl">The current control from the screen being populated</param>
    ''' <remarks>
    ''' If the ccField on the settings item's securing configuration collection item doesn't 
    ''' match ACTIVECCDATA, then we need to either disable or make invisible the control 
    ''' based on the current setting of the ProcessNonUpgradedCCFields property.  It can 
    ''' be passed in by the calling app or can be set as a user setting.
    ''' </remarks>
    Private Sub CheckCCField(ByVal workObject As ScreenObjectCollection.ScreenObjectItem, ByVal ctl As Control)
        ' Both branches set the state, so running this again after the active data changes
        ' shows or re-enables the control.
        If Not App.CustomAppRules.CCIsIncludedInCCField(workObject.CCField, _app.ActiveCCData) Then
            If TypeOf ctl Is ICompatibilityControl Then
                ' Compatibility controls are flagged rather than hidden, leaving their own
                ' display to decide how to present it.
                CType(ctl, ICompatibilityControl).IsCompatible = False
            Else
                ctl.Visible = False
            End If
        Else
            If TypeOf ctl Is ICompatibilityControl Then
                CType(ctl, ICompatibilityControl).IsCompatible = True
            Else
                ctl.Visible = True
            End If
        End If
    End Sub

    Private Sub _app_ConnectionCreated(ByVal e As Communications.ConnectedEventArgs) Handles _app.ConnectionCreated
        RaiseEvent AppConnectionCreated()
    End Sub

    Private Sub _app_ConnectionDestroyed(ByVal e As Communications.DisconnectedEventArgs) Handles _app.ConnectionDestroyed
        RaiseEvent AppConnectionDestroyed()
    End Sub

    Private Sub _app_StyleNumberChanged(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) Handles _app.StyleNumberChanged
        RaiseEvent AppStyleNumberChanged(dataType)
    End Sub

    Private Sub SetAutoScrollPosition(ByVal p As Point)
        ' AutoScrollPosition reads back negative offsets but must be set with positive ones.
        ' For example, a read value of (0, -240) is set as (0, 240).
        p.X = Math.Abs(p.X)
        p.Y = Math.Abs(p.Y)
        CType(View, ScrollableControl).AutoScrollPosition = p

        Exit Sub
    End Sub

    Private Sub ClickEvent(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ctl As Control = CType(sender, Control)
        If Not View Is Nothing Then
            Dim workObject As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(View, ctl)

            If workObject IsNot Nothing Then
                ' Without a valid setting item, only buttons send; other controls still raise
                ' ControlClick and ControlSaved.
                If workObject.HasValidSettingItem() Then
                    ' Nothing is saved or raised while the view is inactive.
                    If ViewActive Then
                        Dim cancelSave As New CancelEventArgs()
                        Dim cancelClick As New CancelEventArgs()
                        ' BeforeControlClick can cancel the click before any data is saved.
                        BeforeControlClick(sender, cancelClick)
                        If Not cancelClick.Cancel Then
                            Select Case ctl.GetType.ToString
                                Case "Basler.IXSATRO.CustomControls.BaslerCheckBox"
                                    SaveBaslerCheckBoxData(sender, cancelSave, workObject)
                                Case "Basler.IXSATRO.CustomControls.BaslerRadioControl"
                                    SaveBaslerRadioControlData(sender, cancelSave, workObject)
                                Case "Basler.IXSATRO.CustomControls.BinaryCheckBox"
                                    SaveBinaryCheckBoxData(sender, cancelSave, workObject)
                                Case "Basler.IXSATRO.CustomControls.BaslerButton"
                                    'Special Send client button click.
                                    SendButton(sender, cancelSave, workObject)
                            End Select

                            ' A cancelled save also suppresses ControlClick and ControlSaved.
                            If Not cancelSave.Cancel Then
                                ControlClick(sender, e)
                                ControlSaved(sender, e)
                            End If
                        End If
                    End If
                Else
                    Dim ctrlType As String = ctl.GetType.ToString
                    Dim cancelSave As New CancelEventArgs()

                    ' Buttons send even when they have no valid setting item.
                    If ctrlType = "Basler.IXSATRO.CustomControls.BaslerButton" Then
                        'Special Send client button click.
                        SendButton(sender, cancelSave, workObject)
                    End If

                    If Not cancelSave.Cancel Then
                        ControlClick(sender, e)
                        ControlSaved(sender, e)
                    End If
                End If
            End If

        End If
    End Sub

    Private Sub RadioButtonClickEvent(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ctl As Control = CType(sender, Control)
        Dim parent As Control = ctl.Parent
        ' Radio buttons inside a container share one screen object, so the lookup uses the
        ' parent and not the clicked button.
        Dim workObject As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(View, parent)

        If workObject IsNot Nothing Then
            If workObject.HasValidSettingItem Then
                If ViewActive Then
                    Dim cancel As New CancelEventArgs()
                    BeforeControlClick(parent, cancel)
                    If Not cancel.Cancel Then
                        ' The selected radio is identified by its z-order index within the
                        ' container. Reordering or bringing child controls to front changes
                        ' which value is saved.
                        Dim childIndex As Integer = parent.Controls.GetChildIndex(ctl)
                        SaveBaslerRadioControlContainerData(sender, cancel, workObject, childIndex)
                        If Not cancel.Cancel Then
                            ControlClick(sender, e)
                            ' ControlSaved receives the container, not the radio button that
                            ' was clicked.
                            ControlSaved(ctl.Parent, e)
                        End If
                    End If
                End If
            Else
                ControlClick(sender, e)
                ControlSaved(ctl.Parent, e)
            End If
        End If
    End Sub

    Private Sub EnterEvent(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not View Is Nothing Then
            ControlEnter(sender, e)
        End If
    End Sub

    Private Sub EnterKeyPressedEvent(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ControlEnterKeyPressed(sender, e)
    End Sub

    Private Sub LeaveEvent(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ControlLeave(sender, e)
    End Sub

    Private Sub SelectedIndexChangeEvent(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ctl As Control = CType(sender, Control)
        'Workobject is not required when saving the control - see #138982
        If HasValidSettingItem(ctl) Then
            If ViewActive Then
                Dim bEnabled As Boolean = ctl.Enabled
                Dim bFocused As Boolean = ctl.Focused
                Try
                    ' The control stays disabled while saving so that further selection
                    ' changes cannot re-enter this handler mid-save.
                    ctl.Enabled = False
                    Dim cancel As New CancelEventArgs()
                    ControlSelectedIndexChanged_BeforeSave(sender, cancel)
                    ' Hidden controls run the before-save hook but are never saved.
                    If Not cancel.Cancel And ctl.Visible Then
                        SaveControl(sender, cancel)
                        If Not cancel.Cancel Then
                            RefreshViewElementAttributes()
                            ControlSelectedIndexChanged(sender, e)
                            ControlSaved(sender, e)
                        End If
                    End If
                Finally
                    ' Enabled is restored in the Finally even if saving throws. Focus is given
                    ' back because disabling the control takes focus away from it.
                    ctl.Enabled = bEnabled
                    If bFocused Then
                        ctl.Focus()
                    End If
                End Try
            End If
        Else
            ' Without a valid setting item the change is still reported, whether or not the
            ' view is active.
            ControlSelectedIndexChanged(sender, e)
        End If
    End Sub

    Private Sub SpinChangeValidating(ByVal sender As Object, ByVal e As SpinChangeValidatingEventArgs)
        ControlSpinChangeValidating(sender, e)
    End Sub

    Private Sub SpinButtonChangeEvent(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ControlSpinChange(sender, e)
    End Sub

    Private Sub ValidatingEvent(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim ctl As Control = CType(sender, Control)
        If HasValidSettingItem(ctl) Then
            Dim validatingArgs As New ValidatingEventArgs()

            'Clear the error in the UI
            ShowErrorProvider(ctl, "")

            ControlValidating(sender, validatingArgs)
            If Not validatingArgs.Cancel Then
                ''''''''''''''''''''''''''''''''''''''
                ' ControlValidating has been raised.'
                ''''''''''''''''''''''''''''''''''''''
                If validatingArgs.SendAndSaveData Then
                    ''''''''''''''''''''''''''''''''''''''
                    ' Send and save the value.'
                    ''''''''''''''''''''''''''''''''''''''
                    SaveControl(sender, e)
                    ControlSaved(sender, e)
                End If
            Else
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ' User has determined that data should not be saved. '
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                e.Cancel = True

                'Log the error
                If validatingArgs.ShowErrorMessage Then
                    ShowErrorProvider(ctl, validatingArgs.ErrorMessage)
                End If
            End If
        End If
    End Sub

    Private Sub ValidatingTextBoxEvent(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim ctl As Control = CType(sender, Control)

        ' A Cancel already set by an earlier handler means the text could not be converted, so
        ' only the type error is shown and nothing is sent.
        If Not e.Cancel Then
            'Clear the error in the UI
            ShowErrorProvider(ctl, String.Empty)

            ' Perform user's range checking.'
            Dim validatingArgs As New ValidatingEventArgs()
            ControlValidating(sender, validatingArgs)
            If Not validatingArgs.Cancel Then
                '  User Ok '

                Dim workObject As ScreenObjectCollection.ScreenObjectItem = _app.GetScreenObject(View, ctl)
                If Not workObject Is Nothing Then
                    ' Workobject Is Not Nothing '
                    If validatingArgs.SendAndSaveData And workObject.HasValidSettingItem() Then
                        Dim IBTB As IBaseTextBoxControl = CType(sender, IBaseTextBoxControl)
                        ' Only edited text is sent; an unchanged value skips the send and save
                        ' but still reaches ControlSaved below.
                        If IBTB.ControlDataDirty Then
                            ''''''''''''''''''''''''''''''''''''''
                            ' Send and save the value to device.'
                            ''''''''''''''''''''''''''''''''''''''

                            Dim controllerArgs As New ControllerEventArgs With {
                                .Sender = sender,
                                .CancelArgs = e,
                                .WorkObject = workObject
                            }

                            controllerArgs.SendArgs.Success = False

                            Dim settingName As String = String.Empty
                            If workObject.IsDeviceSetting Then
                                'Calls to SendDataToDevice with GetSettingData = False expect 
                                'gui string data to come from SendArgs, SendRegisterData, or WorkObject (in 
                                'descending order of preference)
                                Dim useName As String = String.Empty
                                ' InsertSettingGroupInfo fills useName with the name to send
                                ' for the active setting group. The data itself comes from
                                ' DataToSend and not from the screen object.
                                workObject.InsertSettingGroupInfo(useName, settingName, _app.SettingGroup(True))

                                controllerArgs.SendArgs.AddDeviceData(IBTB.DataToSend, useName, workObject.SettingDataType)
                                SendDataToDevice(controllerArgs, False)
                            Else
                                ' Settings that do not live in the device are treated as sent
                                ' successfully and only saved locally.
                                settingName = workObject.SettingName
                                controllerArgs.SendArgs.Success = True
                            End If

                            If controllerArgs.SendArgs.Success Then
                                IBTB.ResetControlDataDirty()
                            Else
                                If controllerArgs.RestoreOldData Then
                                    ''''''''''''''''''''''''''''''''''''''''''''''''''
                                    ' Send timeout when writing the data to device. '
                                    ' Pull data from device.                         '
                                    ''''''''''''''''''''''''''''''''''''''''''''''''''
                                    IBTB.RestoreOldData()
                                    ' Leaving here skips the local save and ControlSaved, so
                                    ' the control shows the restored value.
                                    Exit Sub

                                ElseIf controllerArgs.SaveNewData Then
                                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                    ' Send timeout when writing the data to device (ignore). '
                                    ' Save data to database. Default action.                 '
                                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                    IBTB.ResetControlDataDirty()
                                Else
                                    '''''''''''''''''''''''''
                                    ' Do not save options. '
                                    '''''''''''''''''''''''''
                                    e.Cancel = True
                                    ' Cancelling keeps focus in the text box, and nothing is
                                    ' saved locally.
                                    Exit Sub
                                End If
                            End If

                            Dim valueString As String = ctl.GetType.ToString
                            Select Case valueString
                                Case "Basler.IXSATRO.CustomControls.BaslerTextBox", "Basler.IXSATRO.CustomControls.BaslerResizingTextBox", "Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel"
                                    SaveBaslerTextBoxData(sender, workObject)
                                Case "Basler.IXSATRO.CustomControls.NumericTextBox", "Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel"
                                    ' AfterValidating runs on the numeric control before its
                                    ' value is saved.
                                    DirectCast(ctl, INumericControl).AfterValidating()
                                    SaveNumericTextBoxData(sender, workObject)
                            End Select
                        End If
                    End If
                    'Clear the error in the UI
                    ShowErrorProvider(ctl, String.Empty)
                    ' Raised for every non-null screen object that passes the user's
                    ' validation, even when nothing was sent.
                    ControlSaved(sender, e)
                End If

            Else
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ' User has determined that data should not be saved.  '
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                e.Cancel = True

                'Log the error
                If validatingArgs.ShowErrorMessage Then
                    ShowErrorProvider(ctl, validatingArgs.ErrorMessage)
                End If
            End If
        Else
            ShowErrorTypeMessage(ctl)
        End If
    End Sub


    Private Sub ValidatedEvent(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ControlValidated(sender, e)
    End Sub

    Private Sub ListBoxItemChecked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        Dim ctl As Control = CType(sender, Control)
        Dim workObject As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(View, ctl)

        If workObject IsNot Nothing AndAlso workObject.HasValidSettingItem() Then
            Dim cancel As New CancelEventArgs()
            If ViewActive Then
                If TypeOf sender Is BaslerCheckedListBox Then
                    SaveCheckedListBox(sender, e, cancel, workObject)
                End If
            End If
            ' When the view is inactive nothing is saved, but ControlSaved is still raised
            ' because cancel stays False.
            If Not cancel.Cancel Then
                ControlSaved(sender, e)
            End If
        End If
    End Sub

    Private Sub HMICheckedTreeViewSaveData(ByVal sender As System.Object, ByVal e As HMISaveDataEventArgs)
        Dim ctl As Control = CType(sender, Control)
        Dim workObject As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(View, ctl)

        If workObject IsNot Nothing AndAlso workObject.HasValidSettingItem() Then
            Dim cancel As New CancelEventArgs()
            If ViewActive Then
                If TypeOf sender Is HMICheckedTreeView Then
                    SaveHMICheckedTreeView(sender, e, cancel, workObject)
                End If
            End If
            ' As with the checked list box, ControlSaved is raised even when the view is
            ' inactive and nothing was saved.
            If Not cancel.Cancel Then
                ControlSaved(sender, e)
            End If
        End If
    End Sub

#End Region

#Region " Saving "

    Protected Overridable Sub SaveSetting(ByVal settingName As String, ByVal newData As String)
        ' The setting is saved through the application object only; nothing is sent to the
        ' device here.
        _app.SaveSetting(settingName, newData)
    End Sub

#End Region

End Class
