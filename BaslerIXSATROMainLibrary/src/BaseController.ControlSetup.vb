Imports System.ComponentModel
Imports Basler.IXSATRO.DataLibrary
Imports Basler.TracerX
Imports System.Windows.Forms

Partial Public MustInherit Class BaseController

   Private Sub SetupBaslerComboBox(ByVal ctl As Control)
      Dim baslerComboBox As Basler.IXSATRO.CustomControls.IComboBox = DirectCast(ctl, Basler.IXSATRO.CustomControls.IComboBox)

      ' Setup the event handlers if not yet done.
      If Not EventHandlersInitialized Then
         ' Handlers are added only while EventHandlersInitialized is false. A reload therefore
         ' does not attach them a second time, which would make each event run its handler
         ' twice.
         AddHandler ctl.Enter, AddressOf EnterEvent
         AddHandler ctl.Validated, AddressOf ValidatedEvent
         AddHandler ctl.Leave, AddressOf LeaveEvent
         AddHandler baslerComboBox.EnterKeyPressed, AddressOf EnterKeyPressedEvent
         AddHandler baslerComboBox.SelectedIndexChanged, AddressOf SelectedIndexChangeEvent

         ' Set the properties which trigger the ValidatedEvent.
         InitControlTesting(ctl)
      End If

      ' Set the BaslerComboBox Data from the database
      UpdateComboBoxControlData(ctl, baslerComboBox)
   End Sub

   Protected Overridable Sub UpdateComboBoxControlData(ByVal ctl As Control, ByVal comboBox As Basler.IXSATRO.CustomControls.IComboBox)
      Dim workObject As ScreenObjectCollection.ScreenObjectItem
      Dim delimiters As Char() = ",".ToCharArray()

      workObject = App.GetScreenObject(View, ctl)

      ' When there is no screen object or no valid setting item, the combo keeps its current
      ' items and description.
      If Not workObject Is Nothing AndAlso workObject.HasValidSettingItem() Then
         comboBox.Description = workObject.Description
         UpdateComboBoxControlData(ctl, comboBox, workObject)
      End If
   End Sub

   ''' <summary>
   ''' Rebuilds the combo entries from the screen object, then selects the stored value. Callers
   ''' must already have checked workObject for Nothing and for a valid setting item.
   ''' </summary>
   Protected Overridable Sub UpdateComboBoxControlData(ByVal ctl As Control, ByVal comboBox As Basler.IXSATRO.CustomControls.IComboBox, ByVal workObject As ScreenObjectCollection.ScreenObjectItem)
      Dim mappings() As ListMapping
      Dim devices As New List(Of String)
      Dim programData As New List(Of String)
      Dim settingRefs() As String
      Dim settingIndex As Integer

      ' This is a hack. Unknown what will happen otherwise.
      ctl.Tag = Nothing

      ' The "CUSTOMCOMBODATA-" marker in ControlSpecificData routes the entries through
      ' GenerateCustomComboProgramData, and the list mappings are not consulted.
      If workObject.ControlSpecificData.Contains("CUSTOMCOMBODATA-") Then
         settingRefs = GenerateCustomComboProgramData(ctl, workObject)
      Else
         ' Does not use list editors.
         If Not workObject.UsesCustomComboData Then
            ' Build device data and program data.
            mappings = workObject.ListMappings
            ' Each available mapping adds one entry to both lists in the same pass. This keeps
            ' ComboDeviceData(i) and ComboProgramData(i) describing the same choice, and that
            ' choice is combo item i. Filtering one list without the other would shift every
            ' later value against its text.
            For Each item As ListMapping In mappings
               If IsListMappingAvailable(ctl, item) Then
                  devices.Add(item.EnumValue)
                  programData.Add(item.Description)
               End If
            Next

            ' The filtered arrays are written back to workObject, so SetComboBoxValue and later
            ' readers see only the available entries, in combo order.
            workObject.ComboDeviceData = devices.ToArray
            workObject.ComboProgramData = programData.ToArray
         End If

         ' When UsesCustomComboData is set, the ComboProgramData already held by workObject is
         ' used as is.
         settingRefs = workObject.ComboProgramData
      End If

      comboBox.BeginDataUpdate()
      ' Items are cleared first because this method can run again on a loaded control. Without
      ' the clear, every reload would append a second copy of the list.
      comboBox.Items.Clear()
      'Parse the settingRefs and get the descriptive text.
      For settingIndex = 0 To settingRefs.GetLength(0) - 1
         ' One item is added per entry, in order, so item index equals the settingRefs index.
         comboBox.Items.Add(GetDescFromSettingNameRef(settingRefs(settingIndex)))
      Next
      comboBox.EndDataUpdate()
      comboBox.AdjustComboBoxWidth()

      ' Set the dirty flag to pick up on new default values if necessary.
      workObject.IsDirty = False

      ' The value is selected only after the item list has been rebuilt, so the selection maps
      ' onto the current items.
      SetComboBoxValue(workObject, ctl)
   End Sub

   ''' <summary>
   ''' Setup the control data and event handlers.
   ''' </summary>
   ''' <param name="ctl"></param>
   ''' <remarks></remarks>
   Private Sub SetupBaslerListBox(ByVal ctl As Control)
      ' ctl must be a BaslerListBox, or the cast throws before anything is wired.
      Dim baslerList As Basler.IXSATRO.CustomControls.BaslerListBox = DirectCast(ctl, Basler.IXSATRO.CustomControls.BaslerListBox)

      ' Setup the event handlers if not yet done.
      If Not EventHandlersInitialized Then
         AddHandler ctl.Enter, AddressOf EnterEvent
         AddHandler ctl.Validating, AddressOf ValidatingEvent
         AddHandler ctl.Validated, AddressOf ValidatedEvent
         AddHandler ctl.Leave, AddressOf LeaveEvent
         AddHandler baslerList.SelectedIndexChanged, AddressOf SelectedIndexChangeEvent
         AddHandler baslerList.EnterKeyPressed, AddressOf EnterKeyPressedEvent

         ' Set the properties which trigger the ValidatedEvent.
         InitControlTesting(ctl)
      End If

      ' Set the BaslerListBox Data from the database.
      Dim workObject As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(View, ctl)
      Dim delimiters As Char() = ",".ToCharArray()
      If Not workObject Is Nothing AndAlso workObject.HasValidSettingItem() Then
         Dim settingIndex As Integer
         Dim deviceSetting As String()

         deviceSetting = workObject.ComboDeviceData

         ' Initialize the combo box data.
         If Not Initialized Then
            Dim programData As String() = workObject.ComboProgramData

            For settingIndex = 0 To programData.GetLength(0) - 1
               Dim setting As String = programData(settingIndex)

               'Parse the settingRefs and get the descriptive text
               setting = GetDescFromSettingNameRef(setting)

               baslerList.Items.Add(setting)
            Next
         End If

         Try
            Dim settingName As String = String.Empty
            Dim settingValue As String
            Dim index As Integer

            ' settingName starts empty and is then used for the lookup, so the lookup depends
            ' on InsertSettingGroupInfo supplying the name for the current setting group.
            workObject.InsertSettingGroupInfo(settingName, _app.SettingGroup(True))
            settingValue = _app.GetSettingValue(settingName)

            ' Set the dropdown box selections
            For index = 0 To deviceSetting.GetLength(0) - 1
               ' The loop does not stop at the first match, so with duplicate device values the
               ' last matching index is selected. With no match the previous selection stays. A
               ' value of Nothing ends in the catch and gives the error colour.
               If deviceSetting(index).ToString = settingValue.ToString() Then
                  baslerList.SelectedIndex = index
               End If
            Next

            'Set the color to indicate some success
            SetControlBackColor(ctl, ControlState.Ok)

            'Check if the background should be set to command complete
            CheckCCField(workObject, ctl)
         Catch ex As Exception
            'Something failed so set the color to error
            SetControlBackColor(ctl, ControlState.Error)
         End Try
      End If
   End Sub

   Private Sub SetupBaslerRadioControl(ByVal ctl As Control)
      Dim radioControl As Basler.IXSATRO.CustomControls.BaslerRadioControl = DirectCast(ctl, Basler.IXSATRO.CustomControls.BaslerRadioControl)

      'Setup the event handlers if not yet done
      If Not EventHandlersInitialized Then
         AddHandler ctl.Click, AddressOf ClickEvent
         AddHandler ctl.Enter, AddressOf EnterEvent
         AddHandler ctl.Validated, AddressOf ValidatedEvent
         AddHandler ctl.Leave, AddressOf LeaveEvent
         AddHandler radioControl.EnterKeyPressed, AddressOf EnterKeyPressedEvent

         'Set the properties which trigger the ValidatedEvent
         InitControlTesting(ctl)
      End If

      'Set the BaslerComboBox Data from the database
      Dim workObject As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(View, ctl)
      Dim delimiters As Char() = ",".ToCharArray()

      If Not workObject Is Nothing AndAlso workObject.HasValidSettingItem() Then
         Dim deviceSetting As String
         deviceSetting = workObject.RawComboDeviceData

         Try
            Dim settingName As String = String.Empty
            Dim settingValue As String

            'Get the setting name
            workObject.InsertSettingGroupInfo(settingName, _app.SettingGroup(True))

            'Set the control string text
            radioControl.Description = GetDescFromSettingNameRef(workObject.Description)

            'Get the setting value.
            settingValue = App.GetSettingValue(settingName)

            'Set the radio control to default to the selected value
            If radioControl.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.EnumBitValue Then
               Dim bitValue As Int32

               ' RawComboDeviceData holds the bit number here, not a value to compare.
               bitValue = CInt(workObject.RawComboDeviceData)
               If radioControl.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.DisabledEnabled Then
                  ' Reverse the sense of the bit. In the database a one normally
                  ' is enabled and zero disabled but for radio controls a one
                  ' means disabled and zero means enabled.
                  If (CLng(settingValue) And CLng(2 ^ bitValue)) = 0 Then
                     ' For a mask value of zero we select the disabled portion of the group
                     SetRadioButtonAndPerformClick(radioControl)
                  End If
               Else
                  ' Here the button is selected only when the bit is set. With bitValue 1 the
                  ' mask is 2, and a stored value of 6 selects it.
                  If (CLng(settingValue) And CLng(2 ^ bitValue)) = CLng(2 ^ bitValue) Then
                     ' For a mask value of one we select the enabled portion of the group
                     SetRadioButtonAndPerformClick(radioControl)
                  End If
               End If
            Else
               If deviceSetting.ToString() = settingValue.ToString() Then
                  SetRadioButtonAndPerformClick(radioControl)
               End If
            End If

            'Set the color to indicate some success
            SetControlBackColor(ctl, ControlState.Ok)

            'Check if the background should be set to command complete
            CheckCCField(workObject, ctl)
         Catch ex As Exception
            'Something failed so set the color to error
            SetControlBackColor(ctl, ControlState.Error)
         End Try
      End If
   End Sub

   Private Sub SetupBaslerRadioControlContainer(ByVal parent As Control)
      ' In this radio control, the child controls of the container are the radio controls themselves.
      ' Find all children.
      Dim workObject As ScreenObjectCollection.ScreenObjectItem

      workObject = App.GetScreenObject(View, parent)
      If Not workObject Is Nothing AndAlso workObject.HasValidSettingItem Then
         ' Only the caption depends on the container's screen object; each child below repeats
         ' the lookup and its own validity check.
         parent.Text = GetDescFromSettingNameRef(workObject.Description)
      End If

      For Each child As Control In parent.Controls
         ' The match is on the exact full type name, so a class derived from BaslerRadioControl
         ' is skipped.
         Select Case child.GetType.ToString
            Case "Basler.IXSATRO.CustomControls.BaslerRadioControl"
               Dim index As Integer
               index = DirectCast(child, Basler.IXSATRO.CustomControls.BaslerRadioControl).Index

               'Index set to -1 is not found.  Go get the child index
               If index < 0 Then
                  ' An Index below zero falls back to the child's position in parent.Controls,
                  ' which follows z-order, not screen layout. That position indexes
                  ' AllComboDeviceData and AllComboProgramData.
                  index = parent.Controls.GetChildIndex(child)
               End If
               SetupContainedBaslerRadioControl(parent, child, index)
         End Select
      Next
   End Sub

   Private Sub SetupContainedBaslerRadioControl(ByVal parent As Control, ByVal ctl As Control, ByVal index As Integer)
      Dim radioControl As Basler.IXSATRO.CustomControls.BaslerRadioControl = DirectCast(ctl, Basler.IXSATRO.CustomControls.BaslerRadioControl)

      'Setup the event handlers if not yet done
      If Not EventHandlersInitialized Then
         ' Contained radio buttons get only the Click handler. Enter, Validated, Leave and
         ' InitControlTesting are not wired for them here.
         AddHandler ctl.Click, AddressOf RadioButtonClickEvent
      End If

      Try
         'Set the BaslerComboBox Data from the database
         Dim workObject As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(View, parent)
         Dim delimiters As Char() = ",".ToCharArray()
         If Not workObject Is Nothing AndAlso workObject.HasValidSettingItem() Then
            ' Device and program entries are taken by the child's index. An index beyond the
            ' arrays throws, is logged by the outer catch, and colours the button as an error.
            Dim deviceSetting As String = workObject.AllComboDeviceData(index)
            Dim programSetting As String = workObject.AllComboProgramData(index)

            'Parse the settingRefs and get the descriptive text
            programSetting = GetDescFromSettingNameRef(programSetting)
            radioControl.Text = programSetting

            Try
               Dim settingName As String = String.Empty
               Dim settingValue As String

               'Get the setting name
               workObject.InsertSettingGroupInfo(settingName, _app.SettingGroup(True))

               'Get the setting value
               settingValue = App.GetSettingValue(settingName)

               'Set the radio control to default to the seleted value
               If radioControl.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.EnumBitValue Then
                  Dim bitValue As Int32

                  ' The bit number comes from the container's screen object, so every button in
                  ' the group tests the same bit.
                  bitValue = CInt(workObject.RawComboDeviceData)
                  If radioControl.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.DisabledEnabled Then
                     ' Reverse the sense of the bit. In the database a one normally
                     ' is enabled and zero disabled but for radio controls a one
                     ' means disabled and zero means enabled.
                     If (CLng(settingValue) And CLng(2 ^ bitValue)) = 0 Then
                        ' For a mask value of zero we select the disabled portion of the group
                        If Initialized AndAlso ViewActive Then
                           radioControl.PerformClick()
                        Else
                           radioControl.Checked = True
                        End If
                     End If
                  Else
                     If (CLng(settingValue) And CLng(2 ^ bitValue)) = CLng(2 ^ bitValue) Then
                        ' For a mask value of one we select the enabled portion of the group
                        If Initialized AndAlso ViewActive Then
                           radioControl.PerformClick()
                        Else
                           radioControl.Checked = True
                        End If
                     End If
                  End If
               Else
                  If deviceSetting = settingValue.ToString() Then
                     If Initialized AndAlso ViewActive Then
                        radioControl.PerformClick()
                     Else
                        radioControl.Checked = True
                     End If
                  End If
               End If

               'Set the color to indicate some success
               SetControlBackColor(ctl, ControlState.Ok)

               'Check if the background should be set to command complete
               CheckCCField(workObject, ctl)
            Catch ex As Exception
               'Something failed so set the color to error
               SetControlBackColor(ctl, ControlState.Error)
            End Try
         End If
      Catch ex As Exception
         Log.Error(ex)
         SetControlBackColor(ctl, ControlState.Error)
      End Try
   End Sub

   Private Sub SetupBaslerTextBox(ByVal ctl As Control)
      Dim baslerTextBox As Basler.IXSATRO.CustomControls.ITextBoxControl = DirectCast(ctl, Basler.IXSATRO.CustomControls.ITextBoxControl)

      'Setup the event handlers if not yet done
      If Not EventHandlersInitialized Then
         AddHandler ctl.Enter, AddressOf EnterEvent
         AddHandler ctl.Validating, AddressOf ValidatingTextBoxEvent
         AddHandler ctl.Validated, AddressOf ValidatedEvent
         AddHandler ctl.Leave, AddressOf LeaveEvent
         AddHandler baslerTextBox.EnterKeyPressed, AddressOf EnterKeyPressedEvent

         'Set the properties which trigger the ValidatedEvent
         InitControlTesting(ctl)
      End If

      'Set the BaslerTextBox Data from the database
      Dim workObject As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(View, ctl)
      If Not workObject Is Nothing AndAlso workObject.HasValidSettingItem() Then
         Try
            Dim settingName As String = String.Empty

            workObject.InsertSettingGroupInfo(settingName, _app.SettingGroup(True))
            Dim settingValue As String = App.GetSettingValue(settingName)

            ' Special case to support bitfields with no IX file or Translation table entry.
            If Not workObject.ListMappings Is Nothing AndAlso workObject.ListMappings.Length > 0 AndAlso CType(ctl, Basler.IXSATRO.CustomControls.IBaseTextBoxControl).ReadOnly Then
               baslerTextBox.DeviceData = "---"
               For Each item As ListMapping In workObject.ListMappings
                  If CInt(item.EnumValue) = CInt(settingValue) Then
                     baslerTextBox.DeviceData = item.Description
                     Exit For
                  End If
               Next
            Else
               baslerTextBox.DeviceData = settingValue
               ' The description and the length limit are applied only in this branch, not for
               ' the mapped read-only display.
               CType(ctl, Basler.IXSATRO.CustomControls.IBaseTextBoxControl).Description = workObject.Description

               'Add a maxlength to the text box
               If IsNumeric(workObject.Item(String.Empty).Maximum) Then
                  ' A numeric Maximum becomes the character limit. For example, a Maximum of 32
                  ' allows 32 characters.
                  baslerTextBox.MaxLength = CInt(workObject.Item(String.Empty).Maximum.Value)
               End If
            End If

            'Set the color to indicate some success
            SetControlBackColor(ctl, ControlState.Ok)

            'Check if the background should be set to command complete
            CheckCCField(workObject, ctl)

            ' IsValidObject is true only when the value was read and shown without an
            ' exception.
            baslerTextBox.IsValidObject = True
         Catch ex As Exception
            ' The exception is tagged with the object ID so the warning identifies which
            ' setting failed to load.
            ex.Data.Add("ObjectID", workObject.ObjectID)
            Log.Warn(ex)
            'Something failed so set the color to error
            SetControlBackColor(ctl, ControlState.Error)
            baslerTextBox.IsValidObject = False
         End Try
      Else
         baslerTextBox.IsValidObject = False
      End If
   End Sub

   Private Sub SetupBinaryCheckBox(ByVal ctl As Control)
      Dim checkBoxControl As Basler.IXSATRO.CustomControls.BaslerCheckBox = DirectCast(ctl, Basler.IXSATRO.CustomControls.BaslerCheckBox)
      Dim workObject As ScreenObjectCollection.ScreenObjectItem

      'Setup the event handlers if not yet done
      If Not EventHandlersInitialized Then
         AddHandler ctl.Enter, AddressOf EnterEvent
         AddHandler ctl.Click, AddressOf ClickEvent
         AddHandler ctl.Validated, AddressOf ValidatedEvent
         AddHandler ctl.Leave, AddressOf LeaveEvent
         AddHandler checkBoxControl.EnterKeyPressed, AddressOf EnterKeyPressedEvent

         'Set the properties which trigger the ValidatedEvent
         InitControlTesting(ctl)
      End If

      'Set the BaslerCheckBox Text to the workObject description
      workObject = App.GetScreenObject(View, ctl)
      If Not workObject Is Nothing AndAlso workObject.HasValidSettingItem() Then
         checkBoxControl.Text = workObject.Description

         'Set the BaslerCheckBox Data from the database (Enabled/Disabled)
         Dim bitValue As Integer
         ' RawComboDeviceData is the bit number. For example, bit 2 gives a mask of 4, and a
         ' stored value of 6 shows as checked.
         bitValue = CInt(workObject.RawComboDeviceData)
         Try
            Dim settingName As String = String.Empty
            Dim settingValue As String

            workObject.InsertSettingGroupInfo(settingName, _app.SettingGroup(True))
            settingValue = App.GetSettingValue(settingName)

            If (CLng(settingValue) And CLng(2 ^ bitValue)) = 0 Then
               checkBoxControl.Checked = False
               ' OldState mirrors Checked, so the loaded value becomes the baseline for later
               ' comparison.
               checkBoxControl.OldState = False
            Else
               checkBoxControl.Checked = True
               checkBoxControl.OldState = True
            End If

            'Set the color to indicate some success
            SetControlBackColor(ctl, ControlState.Ok)

            'Check if the background should be set to command complete
            CheckCCField(workObject, ctl)
         Catch ex As Exception
            'Something failed so set the color to error
            SetControlBackColor(ctl, ControlState.Error)
         End Try
      End If
   End Sub

   Private Sub SetupDeviceInfoListBox(ByVal ctl As Control)
      'Setup the event handlers if not yet done
      If Not EventHandlersInitialized Then
         AddHandler ctl.Enter, AddressOf EnterEvent
         AddHandler ctl.Validating, AddressOf ValidatingEvent
         AddHandler ctl.Validated, AddressOf ValidatedEvent
         AddHandler ctl.Leave, AddressOf LeaveEvent
         Dim baslerList As Basler.IXSATRO.CustomControls.BaslerListBox = DirectCast(ctl, Basler.IXSATRO.CustomControls.BaslerListBox)
         AddHandler baslerList.SelectedIndexChanged, AddressOf SelectedIndexChangeEvent
         AddHandler baslerList.EnterKeyPressed, AddressOf EnterKeyPressedEvent

         'Set the properties which trigger the ValidatedEvent
         InitControlTesting(ctl)
      End If

      'Set the DeviceInfoListBox Data from the database
      Dim workObject As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(View, ctl)
      Dim delimiters As Char() = ",".ToCharArray()
      If Not workObject Is Nothing AndAlso workObject.HasValidSettingItem() Then
         ' This control must be a DeviceInfoListBox as well as the BaslerListBox cast used for
         ' event wiring.
         Dim deviceListBox As Basler.IXSATRO.CustomControls.DeviceInfoListBox = DirectCast(ctl, Basler.IXSATRO.CustomControls.DeviceInfoListBox)
         Dim settingIndex As Integer
         Dim deviceSetting As String() = workObject.ComboDeviceData
         Dim settingName As String

         'Load the dropdown box content.
         If Not Initialized Then
            Dim programData As String() = workObject.ComboProgramData

            For settingIndex = 0 To programData.GetLength(0) - 1
               ' Here the device entry is the one resolved to descriptive text, and the program
               ' entry is passed as it is.
               Dim setting As String = deviceSetting(settingIndex)
               'Parse the settingRefs and get the descriptive text
               setting = GetDescFromSettingNameRef(setting)

               deviceListBox.AddDeviceRange(programData(settingIndex).ToString(), setting, False)
            Next
            ' Add the Upgrade File Info that have not yet been read from devices
            AddUpgradeFileInfo(deviceListBox)
         End If

         settingName = String.Empty
         workObject.InsertSettingGroupInfo(settingName, _app.SettingGroup(True))

         Try
            Dim settingValue As String

            settingValue = App.GetSettingValue(settingName)

            'Set the dropdown box selections. The 'None' selection was inserted at the beginning of the database so the SelectedIndex
            'is the settingValue - 1
            deviceListBox.SelectedIndex = CInt(settingValue) - 1

            'Set the color to indicate some success
            SetControlBackColor(ctl, ControlState.Ok)

            'Check if the background should be set to command complete
            CheckCCField(workObject, ctl)
         Catch ex As Exception
            'Something failed so set the color to error
            SetControlBackColor(ctl, ControlState.Error)
         End Try
      End If
   End Sub

   Private Sub SetupNumericTextBox(ByVal ctl As Control)
      Dim baslerTextBox As Basler.IXSATRO.CustomControls.INumericControl = DirectCast(ctl, Basler.IXSATRO.CustomControls.INumericControl)

      'Setup the event handlers if not yet done
      If Not EventHandlersInitialized Then
         ' Read-only numeric controls get only enter and leave handlers. Validation, Enter key,
         ' key-error and spin handlers are attached only to editable ones.
         If baslerTextBox.IsReadOnly Then
            Dim baseTextBoxWithNumericEvents As Basler.IXSATRO.CustomControls.INumericControlEvents = DirectCast(ctl, Basler.IXSATRO.CustomControls.INumericControlEvents)

            AddHandler baseTextBoxWithNumericEvents.EnterChild, AddressOf EnterEvent
            AddHandler baseTextBoxWithNumericEvents.LeaveChild, AddressOf LeaveEvent
         Else
            Dim intControl As Basler.IXSATRO.CustomControls.INumericControlEvents = DirectCast(ctl, Basler.IXSATRO.CustomControls.INumericControlEvents)

            AddHandler intControl.EnterChild, AddressOf EnterEvent
            AddHandler intControl.ValidatingChild, AddressOf ValidatingTextBoxEvent
            AddHandler intControl.ValidatedChild, AddressOf ValidatedEvent
            AddHandler intControl.LeaveChild, AddressOf LeaveEvent
            AddHandler intControl.EnterKeyPressed, AddressOf EnterKeyPressedEvent
            AddHandler intControl.KeyDownError, AddressOf NumericTextBoxKeyDownError
            AddHandler intControl.SpinButtonChange, AddressOf SpinButtonChangeEvent
            AddHandler intControl.SpinChangeValidating, AddressOf SpinChangeValidating
         End If

         'Set the properties which trigger the ValidatedEvent
         InitControlTesting(ctl)
      End If

      'Set the NumericTextBox Data from the database
      Dim workObject As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(View, ctl)
      Dim delimiters As Char() = ",".ToCharArray()
      If Not workObject Is Nothing AndAlso workObject.HasValidSettingItem() Then
         CType(ctl, Basler.IXSATRO.CustomControls.IBaseTextBoxControl).Description = workObject.Description
         Try
            ' This must be done before the maximum and minimum values or decimal
            '  places will be set because their values are adjusted by the
            '  precision factor when this attribute is set.
            AddElementAttributes(workObject, baslerTextBox)
            RefreshElementAttribute(DirectCast(ctl, Basler.IXSATRO.CustomControls.INumericControl), workObject)

            ' When device reads are ignored, the control still reports Ok and IsValidObject
            ' below, showing only the attributes set above.
            If Not baslerTextBox.IgnoreDeviceAndSettingsRead Then
               'Get the setting name
               Dim settingName As String = String.Empty
               'Get the setting value
               workObject.InsertSettingGroupInfo(settingName, _app.SettingGroup(True))
               Dim settingValue As String = App.GetSettingValue(settingName)

               baslerTextBox.DeviceData = settingValue

               ' Record the value read from the device to avoid the inadvaetent write of the
               ' default value to the device if this screen is opened and then closed.
               If TypeOf baslerTextBox Is Basler.IXSATRO.CustomControls.NumericTextBox Then
                  ' The reset is called per concrete type. Other INumericControl types are not
                  ' reset here. The call must follow the DeviceData assignment so the loaded
                  ' value is not counted as an edit.
                  DirectCast(baslerTextBox, Basler.IXSATRO.CustomControls.NumericTextBox).ResetControlDataDirty()
               ElseIf TypeOf baslerTextBox Is Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel Then
                  DirectCast(baslerTextBox, Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel).ResetControlDataDirty()
               End If
            End If

            'Set the color to indicate some success
            SetControlBackColor(ctl, ControlState.Ok)

            'Check if the background should be set to command complete
            CheckCCField(workObject, ctl)

            baslerTextBox.IsValidObject = True
         Catch ex As Exception
            Log.Error(ex)
            'Something failed so set the color to error
            SetControlBackColor(ctl, ControlState.Error)
            baslerTextBox.IsValidObject = False
         End Try
      Else
         baslerTextBox.IsValidObject = False
      End If
   End Sub

   ''' <summary>
   ''' sender must be a Control, or the DirectCast throws.
   ''' </summary>
   Private Sub NumericTextBoxKeyDownError(ByVal sender As Object, ByVal e As System.EventArgs)
      ShowErrorTypeMessage(DirectCast(sender, Control))
   End Sub

   Private Sub SetupIpAddress(ByVal ctl As Control)
      Dim ipControl As Basler.IXSATRO.CustomControls.IpAddressControl = DirectCast(ctl, Basler.IXSATRO.CustomControls.IpAddressControl)

      'Setup the event handlers if not yet done
      If Not EventHandlersInitialized Then
         AddHandler ctl.Enter, AddressOf EnterEvent
         AddHandler ctl.Validating, AddressOf ValidatingEvent
         AddHandler ctl.Validated, AddressOf ValidatedEvent
         AddHandler ctl.Leave, AddressOf LeaveEvent
         AddHandler ipControl.EnterKeyPressed, AddressOf EnterKeyPressedEvent
         ' Section validation uses the same handler as whole-control validation.
         AddHandler ipControl.SectionValidated, AddressOf ValidatingEvent
         AddHandler ipControl.SpinButtonChange, AddressOf SpinButtonChangeEvent
         'Set the properties which trigger the ValidatedEvent
         InitControlTesting(ctl)
      End If

      'Set the ipAddress Data from the database
      Dim workObject As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(View, ctl)
      Dim delimiters As Char() = ",".ToCharArray()
      If Not workObject Is Nothing AndAlso workObject.HasValidSettingItem() Then
         Try
            Dim settingName As String = String.Empty
            Dim settingValue As String

            'Get the setting name
            workObject.InsertSettingGroupInfo(settingName, _app.SettingGroup(True))
            'Get the setting value
            settingValue = _app.GetSettingValue(settingName)
            ipControl.DeviceData = settingValue
            ipControl.Description = workObject.Description

            'Set the color to indicate some success
            SetControlBackColor(ctl, ControlState.Ok)

            'Check if the background should be set to command complete
            CheckCCField(workObject, ctl)

            ipControl.IsValidObject = True
         Catch ex As Exception
            'Something failed so set the color to error
            SetControlBackColor(ctl, ControlState.Error)
            ipControl.IsValidObject = False
         End Try
      Else
         ipControl.IsValidObject = False
      End If
   End Sub

   Private Sub Setup43Button(ByVal ctl As Control)
      Dim ctlButton As Basler.IXSATRO.CustomControls._43Button = DirectCast(ctl, Basler.IXSATRO.CustomControls._43Button)

      'Setup the event handlers if not yet done
      If Not EventHandlersInitialized Then
         AddHandler ctlButton.Enter, AddressOf EnterEvent
         AddHandler ctlButton.Click, AddressOf ClickEvent
         AddHandler ctlButton.Validated, AddressOf ValidatedEvent
         AddHandler ctlButton.Leave, AddressOf LeaveEvent

         'Set the properties which trigger the ValidatedEvent
         InitControlTesting(ctl)
      End If

      'Set the 3Button state from the database
      Dim workObject As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(View, ctl)
      Dim delimiters As Char() = ",".ToCharArray()
      If Not workObject Is Nothing AndAlso workObject.HasValidSettingItem() Then
         Try
            Dim settingName As String = String.Empty
            Dim settingValue As String

            'Get the setting name
            workObject.InsertSettingGroupInfo(settingName, _app.SettingGroup(True))
            'Get the setting value
            settingValue = _app.GetSettingValue(settingName)

            ' CType to the enum does not reject undefined numbers, so any integer becomes a
            ' ButtonState. A non-numeric value ends in the error colour.
            ctlButton.State = CType(CInt(settingValue), Basler.IXSATRO.CustomControls._43Button.ButtonState)

            'Set the color to indicate some success
            SetControlBackColor(ctl, ControlState.Ok)

            'Check if the background should be set to command complete
            CheckCCField(workObject, ctl)

            ctlButton.IsValidObject = True
         Catch ex As Exception
            'Something failed so set the color to error
            SetControlBackColor(ctl, ControlState.Error)
            ctlButton.IsValidObject = False
         End Try
      Else
         ctlButton.IsValidObject = False
      End If
   End Sub
End Class
