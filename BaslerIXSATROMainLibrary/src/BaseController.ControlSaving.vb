Imports Basler.TracerX
Imports DevExpress.XtraEditors.Controls
Imports System.Text.RegularExpressions
Imports System.Drawing
Imports System.Windows.Forms
Imports Basler.IXSATRO.CustomControls
Imports Basler.Utilities
Imports DevExpress.XtraTreeList.Nodes

Partial Public MustInherit Class BaseController

#Region "Control Specific Events"

#Region "Save"

    Protected Overridable Sub SaveControl(sender As Object, e As System.ComponentModel.CancelEventArgs)

        Dim ctl As Control = DirectCast(sender, Control)
        Dim workObject As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(Me.View, ctl)

        ' This matches the exact runtime type name, so a class derived from one of these controls
        ' falls through and nothing is saved.
        Select Case ctl.GetType.ToString
            Case "Basler.IXSATRO.CustomControls.BaslerCheckBox"
                SaveBaslerCheckBoxData(sender, e, workObject)

            Case "Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel", "Basler.IXSATRO.CustomControls.BaslerComboBox"
                SaveBaslerComboBoxData(sender, e, workObject)

            Case "Basler.IXSATRO.CustomControls.BaslerListBox"
                SaveBaslerListBoxData(sender, e, workObject)

            Case "Basler.IXSATRO.CustomControls.BaslerRadioControl"
                SaveBaslerRadioControlData(sender, e, workObject)

            Case "Basler.IXSATRO.CustomControls.BinaryCheckBox"
                SaveBinaryCheckBoxData(sender, e, workObject)

            Case "Basler.IXSATRO.CustomControls.DeviceInfoListBox"
                SaveDeviceInfoListBoxData(sender, e, workObject)

            Case "Basler.IXSATRO.CustomControls.IpAddressControl"
                SaveIPAddressData(sender, e, workObject)
        End Select
    End Sub

    Private Sub SaveBaslerCheckBoxData(sender As Object, e As System.ComponentModel.CancelEventArgs, workObject As ScreenObjectCollection.ScreenObjectItem)

        Dim bc As BaslerCheckBox = DirectCast(sender, BaslerCheckBox)
        Dim currentEnabledFlag As Boolean = bc.Enabled

        ' Disabling the control during the send blocks further clicks from starting another save.
        ' Afterwards the prior Enabled state is restored rather than forcing True.
        bc.Enabled = False
        Dim delimiters As Char() = ",".ToCharArray
        Dim comboDeviceDatas As String() = workObject.ComboDeviceData

        'do not save screen if color is set to orange, due to data invalidity
        If Not bc.BackColor.Equals(Color.OrangeRed) AndAlso bc.OldState <> bc.Checked Then

            Dim args As ControllerEventArgs = New ControllerEventArgs()

            ' Set event arguments
            args.Sender = sender
            args.CancelArgs = e
            args.WorkObject = workObject
            args.SendArgs.Success = False

            Dim key As String = String.Empty
            Dim settingName As String = String.Empty

            workObject.InsertSettingGroupInfo(settingName, key, _app.SettingGroup(True))

            If workObject.IsDeviceSetting Then
                If bc.Checked Then
                    ' Entry 1 is the checked value and entry 0 the unchecked value, so
                    ' ComboDeviceData needs at least two entries.
                    args.SendArgs.AddDeviceData(comboDeviceDatas(1).ToString, settingName, workObject.SettingDataType)
                Else
                    args.SendArgs.AddDeviceData(comboDeviceDatas(0).ToString, settingName, workObject.SettingDataType)
                End If

                ' The outcome is read from args after this call: Success, then RestoreOldData,
                ' then SaveNewData.
                SendDataToDevice(args, False)

            Else
                ' Settings that are not device settings are only stored locally, so they count as
                ' sent.
                args.SendArgs.Success = True
            End If

            ' 3, Set Event Args and restore data
            If args.SendArgs.Success Then

                If bc.Checked Then
                    SaveSetting(key, comboDeviceDatas(1).ToString)
                Else
                    SaveSetting(key, comboDeviceDatas(0).ToString)
                End If

                ' OldState is the reference for detecting a change, so it advances only when the
                ' value is stored.
                bc.OldState = bc.Checked
            Else
                If args.RestoreOldData Then

                    ' ViewActive is off while reverting, so the programmatic change is not handled
                    ' as a user edit.
                    ViewActive = False
                    bc.Checked = bc.OldState
                    ViewActive = True

                    e.Cancel = True

                ElseIf args.SaveNewData Then

                    If bc.Checked Then
                        SaveSetting(key, comboDeviceDatas(1).ToString)
                    Else
                        SaveSetting(key, comboDeviceDatas(0).ToString)
                    End If

                    bc.OldState = bc.Checked
                Else
                    ' If the data is neither restored nor saved, the new value stays on screen
                    ' unsaved. OldState is kept, so the next validation tries again.
                    e.Cancel = True
                End If

            End If

        End If

        bc.Enabled = currentEnabledFlag

        ' Disabling a focused control moves focus away, so focus is put back on the checkbox.
        bc.Focus()
    End Sub

    Private Sub SaveBaslerComboBoxData(sender As Object, e As System.ComponentModel.CancelEventArgs, workObject As ScreenObjectCollection.ScreenObjectItem)

        Dim com As IComboBox = DirectCast(sender, IComboBox)
        Dim ctl As Control = DirectCast(sender, Control)

        Dim delimiters As Char() = ",".ToCharArray
        Dim comboDeviceDatas As String()

        ' Data for this marker is regenerated on each save instead of being taken from the screen
        ' object.
        If workObject.ControlSpecificData.Contains("CUSTOMCOMBODATA-") Then
            'custom combo data may change with each screen. 
            comboDeviceDatas = GenerateCustomComboDeviceData(workObject)
        Else
            comboDeviceDatas = workObject.ComboDeviceData
        End If

        'Checking whether the BackColor is OrangeRed or not.
        'If the color is OrangeRed, then we should not save any screen.
        If ctl.BackColor.Equals(Color.OrangeRed) Then
            'do not save screen if color is set to orange, due to data invalidity
            Exit Sub
        End If

        'check for the user changing dropdown entry twice before it is saved, in case the first time invalidated the data (Note: This code only works because the lastSelectedValue is set before the "if" construct is exited on OK)
        If (Not com.Items.LastSelectedValue Is Nothing AndAlso com.Items.IndexOf(com.Items.LastSelectedValue) <> com.SelectedIndex) OrElse (workObject.ControlSpecificData = "NO_CHANGE_OK") Then

            ' This guard stops a second save from starting while a send for this combo is still
            ' running. A reentrant call is cancelled instead.
            If com.DisabledWhileUpdatingDevice = False Then

                Dim args As ControllerEventArgs = New ControllerEventArgs()

                ' Set event arguments
                args.Sender = sender
                args.CancelArgs = e
                args.WorkObject = workObject
                args.SendArgs.Success = False

                ' 1, Send data to device
                Dim isRealTime As Boolean = workObject.ObjectType = ScreenObjectCollection.ScreenObjectType.ProgramRTSetting
                Dim key As String = String.Empty
                Dim settingName As String = String.Empty

                workObject.InsertSettingGroupInfo(key, settingName, _app.SettingGroup(True))

                Try

                    'PCbug - Setting to True, so that it is set to False after the data is received from the device.
                    com.DisabledWhileUpdatingDevice = True
                    ' Real-time settings are sent even when they are not device settings, and
                    ' SendDataToDevice is told which kind of send it is.
                    If workObject.IsDeviceSetting OrElse isRealTime Then

                        'VerboseFormat let the string concatenations be added unless the logging level is set to "VERBOSE"
                        'verbose is lower than the info level. This way we avoid the CPU time used for string concatenations when the logging level is INFO
                        If Not com.Tag Is Nothing Then
                            'retrieve data from the tag, if they are provided there
                            Dim tagData As String = com.Tag.ToString
                            Dim delimiters2 As Char() = ",".ToCharArray
                            Dim tagDatas As String() = tagData.Split(delimiters2)
                            ' A comma-separated Tag replaces ComboDeviceData as the value source.
                            ' It needs one entry per list index, and a SelectedIndex of -1 throws
                            ' here.
                            args.SendArgs.AddDeviceData(tagDatas(com.SelectedIndex).ToString, key, workObject.SettingDataType)
                        Else
                            args.SendArgs.AddDeviceData(comboDeviceDatas(com.SelectedIndex).ToString, key, workObject.SettingDataType)
                        End If


                        Log.VerboseFormat("[IxsaTroPlus] Sending Value: key={0}, val={1}, settingName={2}",
                                          key, If(com.Tag IsNot Nothing, com.Tag.ToString.Split(","c)(com.SelectedIndex), comboDeviceDatas(com.SelectedIndex).ToString()), settingName)

                        SendDataToDevice(args, isRealTime)

                    Else
                        args.SendArgs.Success = True
                    End If

                    ' 3, Set Event Args and restore data
                    If args.SendArgs.Success Then

                        If Not com.Tag Is Nothing Then
                            'retrieve data from the tag, if they are provided there
                            Dim tagData As String = com.Tag.ToString
                            Dim delimiters2 As Char() = ",".ToCharArray
                            Dim tagDatas As String() = tagData.Split(delimiters2)
                            SaveSetting(settingName, tagDatas(com.SelectedIndex).ToString)
                        Else
                            SaveSetting(settingName, comboDeviceDatas(com.SelectedIndex).ToString)
                        End If

                        ' The stored index is what a later rollback restores.
                        com.OldState = com.SelectedIndex

                    Else
                        If args.RestoreOldData Then

                            ViewActive = False
                            com.SelectedIndex = com.OldState
                            ViewActive = True

                            e.Cancel = True

                        ElseIf args.SaveNewData Then

                            If Not com.Tag Is Nothing Then
                                'retrieve data from the tag, if they are provided there
                                Dim tagData As String = com.Tag.ToString
                                Dim delimiters2 As Char() = ",".ToCharArray
                                Dim tagDatas As String() = tagData.Split(delimiters2)
                                SaveSetting(settingName, tagDatas(com.SelectedIndex).ToString)
                            Else
                                SaveSetting(settingName, comboDeviceDatas(com.SelectedIndex).ToString)
                            End If

                            com.OldState = com.SelectedIndex
                        Else
                            e.Cancel = True
                        End If
                    End If

                Finally
                    'PCbug Setting it to False in the finally block, with in the try block.
                    com.DisabledWhileUpdatingDevice = False
                End Try
            Else
                e.Cancel = True
            End If
        Else
            e.Cancel = True
        End If

    End Sub

    Private Sub SaveBaslerListBoxData(sender As Object, e As System.ComponentModel.CancelEventArgs, workObject As ScreenObjectCollection.ScreenObjectItem)

        Dim lb As BaslerListBox = DirectCast(sender, BaslerListBox)

        Dim delimiters As Char() = ",".ToCharArray
        Dim comboDeviceDatas As String() = workObject.ComboDeviceData


        If lb.BackColor = Color.OrangeRed Then
            'do not save screen if color is set to orange, due to data invalidity
            Exit Sub
        End If

        ' Nothing is sent unless the selection moved away from the last stored index.
        If lb.OldState <> lb.SelectedIndex Then

            Dim args As ControllerEventArgs = New ControllerEventArgs()

            ' Set event arguments
            args.Sender = sender
            args.CancelArgs = e
            args.WorkObject = workObject
            args.SendArgs.Success = False

            ' 1, Send data to device
            Dim key As String = String.Empty
            Dim settingName As String = String.Empty

            workObject.InsertSettingGroupInfo(key, settingName, _app.SettingGroup(True))

            If workObject.IsDeviceSetting Then
                args.SendArgs.AddDeviceData(comboDeviceDatas(lb.SelectedIndex).ToString, key, workObject.SettingDataType)
                SendDataToDevice(args, False)
            Else
                args.SendArgs.Success = True
            End If

            ' 3, Set Event Args and restore data
            If args.SendArgs.Success Then
                SaveSetting(settingName, comboDeviceDatas(lb.SelectedIndex).ToString)
                lb.OldState = lb.SelectedIndex
            Else
                If args.RestoreOldData Then

                    ViewActive = False
                    lb.SelectedIndex = lb.OldState
                    ViewActive = True

                    e.Cancel = True

                ElseIf args.SaveNewData Then
                    SaveSetting(settingName, comboDeviceDatas(lb.SelectedIndex).ToString)
                    lb.OldState = lb.SelectedIndex

                Else
                    e.Cancel = True
                End If

            End If

        End If

    End Sub

    Private Sub SaveBaslerRadioControlData(sender As Object, e As System.ComponentModel.CancelEventArgs, workObject As ScreenObjectCollection.ScreenObjectItem)

        Dim radioCtl As BaslerRadioControl = DirectCast(sender, BaslerRadioControl)

        If radioCtl.BackColor.Equals(Color.OrangeRed) Then
            'do not save screen if color is set to orange, due to data invalidity
            Exit Sub
        End If
        ' Both the button losing its check and the one gaining it can arrive here; only the newly
        ' checked button saves.
        If radioCtl.Checked = False Then Exit Sub

        Dim args As New ControllerEventArgs

        Dim key As String = String.Empty
        Dim settingName As String = String.Empty

        workObject.InsertSettingGroupInfo(key, settingName, _app.SettingGroup(True))

        Dim keyValue As String = _app.GetSettingValue(settingName)
        Dim radioValue As String
        If radioCtl.RadioButtonMode = BaslerRadioControl.RadioButtonModeType.Normal Then
            radioValue = workObject.RawComboDeviceData()
        Else
            ' In bit mode RawComboDeviceData holds a bit number, not a value. For example, with a
            ' stored value of 5 (binary 101) and bit 1, the OR gives 7; with bit 2, the inverted
            ' branch clears it and gives 1.
            Dim bitNumber As Integer = CInt(workObject.RawComboDeviceData)
            If radioCtl.BinaryBitState = BaslerRadioControl.BinaryBitStateType.InvertedBitChecked Then
                'Clear bit in channel
                radioValue = (CLng(keyValue) And Not CLng((Math.Pow(2, bitNumber)))).ToString
            Else
                'Toggle bit in channel
                radioValue = (CLng(keyValue) Or CLng((Math.Pow(2, bitNumber)))).ToString
            End If
        End If


        'Do not process if user selected the current setting again
        If keyValue = radioValue Then Exit Sub

        ' Set event arguments
        args.Sender = sender
        args.CancelArgs = e
        args.WorkObject = workObject
        args.SendArgs.Success = False

        ' 1, Send data to device
        If workObject.IsDeviceSetting Then
            args.SendArgs.AddDeviceData(radioValue, key, workObject.SettingDataType)
            SendDataToDevice(args, False)
        Else
            args.SendArgs.Success = True
        End If

        ' 3, Set Event Args and restore data
        If args.SendArgs.Success Then
            SaveSetting(settingName, radioValue)
        Else
            If args.RestoreOldData Then

                ViewActive = False
                ' The whole group under the parent is restored, because checking one button also
                ' changed its siblings.
                RestoreRadioControlsState(radioCtl.Parent)
                ViewActive = True

                e.Cancel = True

            ElseIf args.SaveNewData Then
                SaveSetting(settingName, radioValue)
            Else
                e.Cancel = True
            End If

        End If
    End Sub

    Private Sub SaveBaslerRadioControlContainerData(sender As Object, e As System.ComponentModel.CancelEventArgs, workObject As ScreenObjectCollection.ScreenObjectItem, index As Integer)

        Dim radioCtl As BaslerRadioControl = DirectCast(sender, BaslerRadioControl)

        If radioCtl.BackColor.Equals(Color.OrangeRed) Then
            'do not save screen if color is set to orange, due to data invalidity
            Exit Sub
        End If
        If radioCtl.Checked = False Then Exit Sub

        Dim args As New ControllerEventArgs

        Dim key As String = String.Empty
        Dim settingName As String = String.Empty
        workObject.InsertSettingGroupInfo(key, settingName, _app.SettingGroup(True))

        Dim keyValue As String = _app.GetSettingValue(settingName)
        Dim radioValue As String
        If radioCtl.RadioButtonMode = BaslerRadioControl.RadioButtonModeType.Normal Then
            ' In normal mode, index picks which ComboDeviceData entry this button stands for. In
            ' bit mode, index is not used.
            radioValue = workObject.ComboDeviceData()(index)
        Else
            Dim bitNumber As Integer = CInt(workObject.RawComboDeviceData)
            If radioCtl.BinaryBitState = BaslerRadioControl.BinaryBitStateType.InvertedBitChecked Then
                'Clear bit in channel
                radioValue = (CLng(keyValue) And Not CLng((Math.Pow(2, bitNumber)))).ToString
            Else
                'Toggle bit in channel
                radioValue = (CLng(keyValue) Or CLng((Math.Pow(2, bitNumber)))).ToString
            End If
        End If

        'Do not process if user selected the current setting again

        If keyValue = radioValue Then Exit Sub

        ' Set event arguments
        args.Sender = sender
        args.CancelArgs = e
        args.WorkObject = workObject
        args.SendArgs.Success = False

        ' 1, Send data to device
        If workObject.IsDeviceSetting Then

            args.SendArgs.AddDeviceData(radioValue, key, workObject.SettingDataType)
            SendDataToDevice(args, False)
        Else
            args.SendArgs.Success = True
        End If

        ' 3, Set Event Args and restore data
        If args.SendArgs.Success Then
            SaveSetting(settingName, radioValue)
        Else
            If args.RestoreOldData Then

                ViewActive = False
                RestoreRadioControlContainerState(radioCtl.Parent)
                ViewActive = True

                e.Cancel = True

            ElseIf args.SaveNewData Then
                SaveSetting(settingName, radioValue)
            Else
                e.Cancel = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' This only stores the value and never sends it to the device.
    ''' </summary>
    Private Sub SaveBaslerTextBoxData(ByVal sender As Object, ByVal workObject As ScreenObjectCollection.ScreenObjectItem)

        Dim key As String = String.Empty
        Dim settingName As String = String.Empty
        workObject.InsertSettingGroupInfo(settingName, key, _app.SettingGroup(True))

        Dim ctl As IBaseTextBoxControl = DirectCast(sender, IBaseTextBoxControl)
        If Not DirectCast(sender, Control).BackColor.Equals(Color.OrangeRed) Then
            SaveSetting(key, ctl.DataToSend)
        End If
    End Sub

    Private Sub SaveNumericTextBoxData(ByVal sender As Object, ByVal workObject As ScreenObjectCollection.ScreenObjectItem)

        Dim key As String = String.Empty
        Dim settingName As String = String.Empty
        workObject.InsertSettingGroupInfo(settingName, key, _app.SettingGroup(True))

        Dim ctl As INumericControl = DirectCast(sender, INumericControl)
        If Not DirectCast(sender, Control).BackColor.Equals(Color.OrangeRed) Then
            SaveSetting(key, ctl.DeviceData)
        End If
    End Sub

    Private Sub SaveBinaryCheckBoxData(sender As Object, e As System.ComponentModel.CancelEventArgs, workObject As ScreenObjectCollection.ScreenObjectItem)

        Dim bcb As BinaryCheckBox = DirectCast(sender, BinaryCheckBox)

        If bcb.BackColor = Color.OrangeRed Then
            'do not save screen if color is set to orange, due to data invalidity
            Exit Sub
        End If

        If bcb.OldState <> bcb.Checked Then
            Dim key As String = String.Empty
            Dim settingName As String = String.Empty

            workObject.InsertSettingGroupInfo(key, settingName, _app.SettingGroup(True))

            Dim keyValue As String = _app.GetSettingValue(settingName)
            ' For example, with a stored value of 8 and bit 0, checking gives 9 and unchecking 9
            ' gives 8.
            Dim bitNumber As Integer = CInt(workObject.RawComboDeviceData())


            If bcb.Checked Then
                'Toggle bit in channel
                keyValue = (CLng(keyValue) Or CLng((Math.Pow(2, bitNumber)))).ToString

            Else
                'Clear bit in channel
                keyValue = (CLng(keyValue) And Not CLng((Math.Pow(2, bitNumber)))).ToString

            End If

            Dim args As ControllerEventArgs = New ControllerEventArgs()

            ' Set event arguments
            args.Sender = sender
            args.CancelArgs = e
            args.WorkObject = workObject
            args.SendArgs.Success = False

            ' 1, Send data to device
            If workObject.IsDeviceSetting Then
                args.SendArgs.AddDeviceData(keyValue, key, workObject.SettingDataType)
                SendDataToDevice(args, False)
            Else
                args.SendArgs.Success = True
            End If


            ' 3, Set Event Args and restore data
            If args.SendArgs.Success Then

                SaveSetting(settingName, keyValue)

                bcb.OldState = bcb.Checked

            Else
                If args.RestoreOldData Then

                    ViewActive = False
                    bcb.Checked = bcb.OldState
                    ViewActive = True

                    e.Cancel = True

                ElseIf args.SaveNewData Then
                    SaveSetting(settingName, keyValue)

                    bcb.OldState = bcb.Checked
                Else
                    e.Cancel = True
                End If
            End If

        End If

    End Sub

    Private Sub SaveDeviceInfoListBoxData(sender As Object, e As System.ComponentModel.CancelEventArgs, workObject As ScreenObjectCollection.ScreenObjectItem)

        Dim lb As DeviceInfoListBox = DirectCast(sender, DeviceInfoListBox)

        Dim delimiters As Char() = ",".ToCharArray
        Dim comboDeviceDatas As String() = workObject.ComboDeviceData

        'Checking whether the BackColor is OrangeRed or not
        'If the color is OrangeRed, then not saving data
        If lb.BackColor = Color.OrangeRed Then
            'do not save screen if color is set to orange, due to data invalidity
            Exit Sub
        End If

        'Saving data in SETTING_LOG
        Dim settingName As String = String.Empty

        ' This overload fills only the setting name.
        workObject.InsertSettingGroupInfo(settingName, _app.SettingGroup(True))
        ' The stored value is one-based: index 0 is saved as "1". With no selection, index -1 is
        ' saved as "0". Nothing is sent to the device here.
        SaveSetting(settingName, (lb.SelectedIndex + 1).ToString)

    End Sub

    Private Sub SaveIPAddressData(sender As Object, e As System.ComponentModel.CancelEventArgs, workObject As ScreenObjectCollection.ScreenObjectItem)

        Dim ipControl As IpAddressControl = DirectCast(sender, IpAddressControl)
        'If error has already happened during DeviceData and Key forming process 
        'We should not send setting via communication handler
        If Not e.Cancel Then
            If Not DirectCast(sender, Control).BackColor.Equals(Color.OrangeRed) Then

                ' Only an edited address is sent. The dirty flag is cleared once the value is
                ' stored, so the next validation does not resend.
                If ipControl.ControlDataDirty Then
                    Dim args As ControllerEventArgs = New ControllerEventArgs

                    args.Sender = sender
                    args.CancelArgs = e
                    args.WorkObject = workObject
                    args.SendArgs.Success = False

                    Dim key As String = String.Empty
                    Dim settingName As String = String.Empty
                    workObject.InsertSettingGroupInfo(key, settingName, _app.SettingGroup(True))

                    If workObject.IsDeviceSetting Then
                        args.SendArgs.AddDeviceData(ipControl.DataToSend, key, workObject.SettingDataType)
                        SendDataToDevice(args, False)
                    Else
                        args.SendArgs.Success = True
                    End If

                    If args.SendArgs.Success Then
                        SaveSetting(settingName, ipControl.DataToSend)
                        ipControl.ResetControlDataDirty()
                    ElseIf args.RestoreOldData Then
                        ' The control reverts its own text to the previous address.
                        ipControl.RestoreOldData()
                        e.Cancel = True
                    ElseIf args.SaveNewData Then
                        SaveSetting(settingName, ipControl.DataToSend)
                        ipControl.ResetControlDataDirty()
                    Else
                        e.Cancel = True
                    End If
                End If
            End If
        Else
            ShowErrorTypeMessage(ipControl)
        End If
    End Sub

    Private Sub Save43Button(sender As Object, e As System.ComponentModel.CancelEventArgs, ByVal workObject As ScreenObjectCollection.ScreenObjectItem)

        Dim button As _43Button = DirectCast(sender, _43Button)

        If button.BackColor = Color.OrangeRed Then
            'do not save screen if color is set to orange, due to data invalidity
            Exit Sub
        End If

        Dim settingName As String = String.Empty
        workObject.InsertSettingGroupInfo(settingName, _app.SettingGroup(True))

        ' The button state is stored as text without a device send.
        SaveSetting(settingName, CStr(button.State))

    End Sub

    ''' <summary>
    ''' Used to save data from a BaslerCheckedListBox 
    ''' </summary>
    ''' <param name="sender">Sender control</param>
    ''' <param name="e">Event args</param>
    ''' <param name="cancelArgs">Indicate to inherit by setting cancel argument</param>
    ''' <param name="workObject">Work object</param>
    ''' <remarks></remarks>
    Private Sub SaveCheckedListBox(sender As Object, ByVal e As ItemCheckEventArgs, ByVal cancelArgs As System.ComponentModel.CancelEventArgs, ByVal workObject As ScreenObjectCollection.ScreenObjectItem)

        Try

            'Autosave should only work if the change was made by the user
            If ViewActive = False Then
                Exit Sub
            End If

            Dim latestLifeSafetyCheckedListBox As BaslerCheckedListBox = DirectCast(sender, BaslerCheckedListBox)

            Dim sourceArr() As Byte = New Byte() {}
            Dim settingName As String = String.Empty
            Dim key As String = String.Empty

            'Toggle the bit that is specified by the activeSetting for the deviceData
            workObject.InsertSettingGroupInfo(key, settingName, App.SettingGroup(True))
            ' The stored setting is converted to bytes so a single bit can be flipped.
            BinaryUtils.AppendDataToByteArray(BinaryUtils.ConvertAsciiToByteArray(App.GetSettingValue(settingName), workObject.SettingDataType, True), sourceArr)

            Dim deviceDatas As String() = workObject.ComboDeviceData
            Dim programDatas As String() = workObject.ComboProgramData
            Dim deviceData As Integer = 0
            ' If no entry in ComboProgramData matches the selected item, the loop ends with
            ' deviceData equal to deviceDatas.Length, so the lookup below throws; the exception is
            ' logged and the check change is not reverted.
            For deviceData = 0 To deviceDatas.Length - 1
                If programDatas(deviceData) = latestLifeSafetyCheckedListBox.SelectedItem.ToString() Then
                    Exit For
                End If
            Next

            sourceArr = BinaryUtils.ToggleBitInByteArray(sourceArr, CInt(deviceDatas(deviceData)), BinaryUtils.BitOrderingEnum.Bit0LocationOnRight)
            Dim hexData As String = BinaryUtils.ByteArrayToHex(sourceArr, False)
            'This method ensures that the string isn't blank before performing Save operation    
            If Not SaveAndSendDataToDevice(hexData, key, True, False) Then
                ' Setting NewValue back to CurrentValue undoes the check before ItemCheck applies
                ' it.
                e.NewValue = e.CurrentValue
                cancelArgs.Cancel = True
            End If

        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Saves the data in data store.
    ''' </summary>
    ''' <param name="sender">Sender Control</param>
    ''' <param name="e">Event Args</param>
    ''' <param name="cancelArgs">ItemCheck Event Args</param>
    ''' <param name="workObject">The screen object.</param>
    Private Sub SaveHMICheckedTreeView(sender As Object, e As HMISaveDataEventArgs, cancelArgs As System.ComponentModel.CancelEventArgs, ByVal workObject As ScreenObjectCollection.ScreenObjectItem)

        Try
            'Autosave should only work if the change was made by the user
            If ViewActive = False Then
                Exit Sub
            End If

            Dim checkbox As HMICheckedTreeView = DirectCast(sender, HMICheckedTreeView)


            Dim sourceArr() As Byte = New Byte() {}
            Dim settingName As String = String.Empty
            Dim key As String = String.Empty

            'Toggle the bit that is specified by the activeSetting for the deviceData
            workObject.InsertSettingGroupInfo(key, settingName, App.SettingGroup(True))
            BinaryUtils.AppendDataToByteArray(BinaryUtils.ConvertAsciiToByteArray(App.GetSettingValue(settingName), workObject.SettingDataType, True), sourceArr)

            ' The node Tag holds comma-separated bit numbers, so one node can drive several bits.
            ' All of them take the node's checked state.
            Dim deviceData As String() = e.Node.Tag.ToString().Split(","c)


            For i As Integer = 0 To deviceData.Length - 1

                ' BitOrder decides how a bit number maps to a byte and position.
                BinaryUtils.SetBitInByteArray(sourceArr, CInt(deviceData(i)), e.Node.Checked, checkbox.BitOrder)

            Next

            Dim hexData As String = BinaryUtils.ByteArrayToHex(sourceArr, False)

            Log.VerboseFormat("[IxsaTroPlus] Sending Value: key={0}, value={1}, settingName={2}", key, hexData, settingName)

            'This method ensures that the string isn't blank before performing Save operation
            If Not SaveAndSendDataToDevice(hexData, key, True, False) Then

                cancelArgs.Cancel = True
                e.Cancel = True
                ViewActive = False
                ' After a failed save, the tree is rebuilt from the stored value with ViewActive
                ' off, so the rebuild is not saved.
                SetupHMICheckedTreeView(checkbox)
                ViewActive = True

            End If
        Catch ex As Exception
            Log.Error(ex)
        End Try

    End Sub

#End Region

#End Region

#Region "NEW Control Setups - No longer Virtual - use and set Control.Tag to indicate"

#Region "Buttons"


    ''' <summary>
    ''' Set up an ordinary button control and indicate to cast it with Control.Tag = "Button"
    ''' </summary>
    ''' <remarks>
    '''   Similar to Basler button, but only for those BaslerButtonTypes that don't take
    '''   data and for which no workobject is required. Therefore more leaniently checked
    '''    for assignment to group box field
    ''' </remarks>
    Private Sub SetupBaslerButton(ctl As Control)

        ' Handlers are attached only on the first setup pass. Attaching them again would make each
        ' event fire more than once.
        If EventHandlersInitialized = False Then

            AddHandler ctl.Enter, AddressOf EnterEvent
            AddHandler ctl.Click, AddressOf ClickEvent

            AddHandler ctl.Validated, AddressOf ValidatedEvent
            AddHandler ctl.Leave, AddressOf LeaveEvent

            InitControlTesting(ctl)

        End If

        Dim workObject As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(View, ctl)

        Dim delimiters As Char() = ",".ToCharArray

        Dim baslerButton As BaslerButton = TryCast(ctl, BaslerButton)

        If Not baslerButton Is Nothing Then

            If Not workObject Is Nothing Then

                CheckCCField(workObject, ctl)
                'don't let the initial value be used as a change.
                If Not baslerButton.Initialized Then
                    ' DataToSend is set only once, so a later setup pass cannot overwrite a
                    ' pending value.
                    baslerButton.DataToSend = workObject.RawComboDeviceData
                End If
            End If

            ' The button is marked initialized even when no screen object exists.
            baslerButton.Initialized = True

        End If
    End Sub

#End Region

#Region "Checkboxes"

    Private Sub SetupBaslerCheckBox(ByVal ctl As Control)

        Dim cb As BaslerCheckBox = DirectCast(ctl, BaslerCheckBox)

        If EventHandlersInitialized = False Then
            AddHandler ctl.Enter, AddressOf EnterEvent

            AddHandler ctl.Validated, AddressOf ValidatedEvent
            AddHandler ctl.Leave, AddressOf LeaveEvent

            'Handles what occurs when a user clicks on the checkbox.
            'Also handles the case where the user inputs an "Enter" value while the
            'checkbox potentially has focus.
            AddHandler cb.EnterKeyPressed, AddressOf EnterKeyPressedEvent
            ' CheckedChanged is routed to ClickEvent, so keyboard toggles are handled like mouse
            ' clicks.
            AddHandler cb.CheckedChanged, AddressOf ClickEvent

            InitControlTesting(ctl)
        End If


        Dim workObject As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(View, ctl)
        Dim delimiters As Char() = ",".ToCharArray

        'Do not run if the sceenobject data hasn't been set yet.
        If workObject Is Nothing OrElse workObject.HasValidSettingItem() = False Then
            Exit Sub
        End If

        Dim comboDeviceData As String()

        comboDeviceData = workObject.ComboDeviceData

        Try
            Dim key As String = String.Empty

            workObject.InsertSettingGroupInfo(key, _app.SettingGroup(True))

            cb.Text = workObject.Description()

            'Set the checkbox based on whether the first value in the ComboProgramData or the second value is true
            Dim val As String = App.GetSettingValue(key)
            ' The box is checked only when the stored value equals entry 1 exactly. Entry 0 and
            ' any unknown value both show as unchecked.
            If comboDeviceData(1).ToString = val.ToString Then
                cb.Checked = True
                ' OldState is set to match, so loading the screen is not later treated as a user
                ' change.
                cb.OldState = True
            Else
                cb.Checked = False
                cb.OldState = False
            End If

            SetControlBackColor(cb, ControlState.Ok)
            CheckCCField(workObject, ctl)
        Catch ex As Exception
            Log.Error(ex)
            ' Errors such as ComboDeviceData having fewer than two entries mark the control with
            ' the error colour instead of throwing.
            SetControlBackColor(cb, ControlState.Error)
        End Try
    End Sub

#End Region


#End Region

End Class
