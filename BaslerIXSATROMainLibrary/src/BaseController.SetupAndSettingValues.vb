Imports System.Collections
Imports System.ComponentModel
Imports System.Drawing
Imports System.Linq
Imports System.Windows.Forms
Imports Basler.IXSATRO
Imports Basler.IXSATRO.AutoGenLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.CustomControls.BaslerUserControlTypes
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.LogicLibrary2
Imports Basler.DeviceLibrary
Imports Basler.DeviceLibrary.BaseBEProtocol
Imports Basler.Utilities
Imports Basler.Utilities.BinaryUtils
Imports DevExpress.XtraBars.Docking2010.Views
Imports MLString = Basler.IXSATRO.ml_string

Partial Public MustInherit Class BaseController

#Region "Parts of Controllers From Other Files"

#Region "Functions"

#Region "Other Functions"

#Region "Setup Controls"

#Region "Setup CheckedListListBox"

    '''<summary>
    '''Sets up a Checked List ListBox baslerCheckedListBox with TAG = "MASTER_TRIP_BREAKER_BPIs_SetupTAG"
    '''on uiSystemSettingsView
    '''</summary>
    ''' <remarks></remarks>
    Private Sub SetupBaslerCheckedListListBox(ByVal ctl As Control)
        Dim lbx As BaslerCheckedListBox = DirectCast(ctl, BaslerCheckedListBox)

        'Register the events
        If Not EventHandlersInitialized Then
            AddHandler ctl.Enter, AddressOf EnterEvent
            AddHandler ctl.Validating, AddressOf ValidatingEvent
            AddHandler ctl.Validated, AddressOf ValidatedEvent
            AddHandler ctl.Leave, AddressOf LeaveEvent
            AddHandler lbx.ItemCheck, AddressOf ListBoxItemChecked
            InitControlTesting(ctl)
        End If

        Dim workObject As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(View, ctl)

        If workObject IsNot Nothing AndAlso workObject.HasValidSettingItem Then
            Try
                Dim sn As String = String.Empty
                workObject.InsertSettingGroupInfo(sn, _app.SettingGroup)
                ' Clear list
                lbx.Items.Clear()

                ' This data has to do with the bits that are on in the device data.
                Dim bpiData As Byte() = New Byte() {}
                ' Appending to an empty array leaves bpiData holding exactly the converted
                ' setting value.
                BinaryUtils.AppendDataToByteArray(
                    BinaryUtils.ConvertAsciiToByteArray(App.GetSettingValue(sn), workObject.SettingDataType, True),
                    bpiData)

                ' ComboDeviceData holds bit numbers as strings, and ComboProgramData holds the
                ' matching display texts at the same index. Any of these ends in the Catch and
                ' the error color: a non-numeric entry, a shorter text array, or an empty
                ' list, where the SelectedIndex = 0 below throws.
                Dim cbxSelIdx As String() = workObject.ComboDeviceData
                Dim cbxValues As String() = workObject.ComboProgramData

                For i As Integer = 0 To cbxSelIdx.Length - 1
                    Dim state As Boolean
                    ' Bit numbers count from the right within the converted bytes. This
                    ' ordering is fixed here, while the tree view uses its own BitOrder.
                    state = GetBitFromByteArray(bpiData, CInt(cbxSelIdx(i)), BinaryUtils.BitOrderingEnum.Bit0LocationOnRight)

                    lbx.Items.Add(cbxValues(i), state)
                Next

                ' Select first item
                lbx.SelectedIndex = 0

                ' Show the control with the Ok border
                ' We currently do not have any range validator for checkbox so there has not been a
                ' need to verify that the control is ok.  The state is always OK.
                SetControlBackColor(ctl, ControlState.Ok)

                ' Set the background color depending on the ControlCharacteristics field of the id.
                CheckCCField(workObject, ctl)

            Catch ex As Exception
                ' Unlike the tree view, the failure is not logged, and the list stays cleared
                ' or partly filled.
                SetControlBackColor(ctl, ControlState.Error)
            End Try
        End If
    End Sub

    '''<summary>
    ''' Set up the HMI Treeview control on uiDisplayBPIControlsView tab of uiSystemSettingsControl
    '''</summary>
    ''' <remarks></remarks>
    Private Sub SetupHMICheckedTreeView(ByVal ctl As Control)
        Dim treeView As HMICheckedTreeView = DirectCast(ctl, HMICheckedTreeView)

        If Not EventHandlersInitialized Then
            AddHandler ctl.Enter, AddressOf EnterEvent
            AddHandler ctl.Validating, AddressOf ValidatingEvent
            AddHandler ctl.Validated, AddressOf ValidatedEvent
            AddHandler ctl.Leave, AddressOf LeaveEvent

            ' register the save data event for custom control events
            AddHandler treeView.SaveData, AddressOf HMICheckedTreeViewSaveData

            'register Testing events for the auto tester
            InitControlTesting(ctl)
        End If

        Dim workObject As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(View, ctl)

        If workObject IsNot Nothing AndAlso workObject.HasValidSettingItem Then

            ' EndUpdate is after the Try, and the Catch does not rethrow, so drawing resumes
            ' on both the success and the error path.
            treeView.BeginUpdate()

            Try
                ' Nodes must be loaded before the bit states are applied, since
                ' UpdateTreeNodes only walks the nodes that exist at that point.
                treeView.LoadNodes(App.ActiveCCData, App.ApplicationOption, App.DatabaseFileNamenPath,
                                   AddressOf App.CustomAppRules.ApplicationOptionCheck,
                                   AddressOf App.CustomAppRules.HMICheckedTreeViewCustomAppRuleCheck)

                Dim sn As String = String.Empty
                workObject.InsertSettingGroupInfo(sn, _app.SettingGroup)
                ' This data has to do with the bits that are on in the device data.
                Dim bpiData As Byte() = New Byte() {}
                ' Same conversion as for the checked list box: the setting value for the
                ' active group becomes the byte array the bits are read from.
                BinaryUtils.AppendDataToByteArray(
                    BinaryUtils.ConvertAsciiToByteArray(App.GetSettingValue(sn), workObject.SettingDataType, True),
                    bpiData)

                ' Remember program updating state; reset when done
                Dim programUpdating As Boolean = treeView.ProgramUpdating
                ' ProgramUpdating is set while the loaded bits are pushed into the nodes.
                ' Afterwards it is put back to the value it had, not forced to False, so an
                ' outer caller that already set it keeps it.
                treeView.ProgramUpdating = True

                Try
                    UpdateTreeNodes(treeView, treeView.Nodes, bpiData)
                    ' Called after every node's Checked value is set, so it works on the complete
                    ' set of states.
                    treeView.UpdateNodeStates()
                Finally
                    treeView.ProgramUpdating = programUpdating
                End Try

                ' Show the control with the Ok border
                ' We currently do not have any range validator for treeview so there has not been a
                ' need to verify that the control is ok.  The state is always OK.
                SetControlBackColor(ctl, ControlState.Ok)

                ' Set the background color depending on the ControlCharacteristics field of the id.
                CheckCCField(workObject, ctl)

            Catch ex As Exception
                SetControlBackColor(ctl, ControlState.Error)
                ' ex.Data may hold a "node" entry naming the bit and node that failed.
                Log.Error(ex)
            End Try

            treeView.EndUpdate()
        End If
    End Sub

    Private Sub UpdateTreeNodes(ByVal treeView As HMICheckedTreeView,
                                ByVal treeNodes As TreeNodeCollection,
                                ByVal dataBytes As Byte())
        ' Children are updated before their parent, depth first, so every node is translated
        ' and given its checked state before UpdateNodeStates runs.
        For Each node As TreeNode In treeNodes
            UpdateTreeNodes(treeView, node.Nodes, dataBytes)

            UpdateLanguage(node)

            ' Add support for bit-mapped BPI's
            ' Use commas to separate multiple bits
            Dim bits As String() = node.Tag.ToString().Split(","c)
            ' A node's Tag lists one or more bit numbers separated by commas, and the node is
            ' checked only when every listed bit is set. For Tag "3,5", bit 3 set and bit 5
            ' clear leaves it unchecked, and the loop stops at the first clear bit. A Tag of
            ' Nothing throws before the Try below.
            Dim isChecked As Boolean = True
            For i As Integer = 0 To bits.Length - 1
                Try
                    If Not GetBitFromByteArray(dataBytes, CInt(bits(i)), treeView.BitOrder) Then
                        isChecked = False
                        Exit For
                    End If
                Catch ex As Exception
                    ex.Data.Add("node", String.Format("Unknown bit (bitnumber={0}) for node {1}", bits(i),
                                                      node.Text))

                    ' Throw without an operand rethrows the same exception with its stack
                    ' trace. The "node" entry added above travels with it to the Log.Error
                    ' call in SetupHMICheckedTreeView.
                    Throw
                End Try
            Next

            node.Checked = isChecked
        Next
    End Sub

    Private Sub UpdateLanguage(ByRef node As TreeNode)
        ' Get the resource string based on the string name in the database, which may now be
        ' defined in other languages.
        If IsNumeric(node.Text) AndAlso CInt(node.Text) >= 0 Then
            node.Text = _app.DatabaseStrings.GetMLString(CInt(node.Text))
        End If

        ' Get the description from the setting and update the tooltip text
        node.Text = GetDescFromSettingNameRef(node.Text)
    End Sub

#End Region 'Setup CheckedListListBox

#End Region 'Setup Controls

#Region "Remove Control Event Handlers Common Method"

    ''' <summary>
    ''' Remove the parts of the handler of common events from a control. Typically, this would be called when a user
    ''' control is dynamically loaded and unloaded. This is NOT called when controls are removed from a static parent
    ''' dock panel.
    ''' </summary>
    ''' <param name="ctl"></param>
    ''' <remarks>In the controller where the method is called "Me" refers to the containing
    ''' user control's controller.</remarks>
    Public Sub RemoveControlEventHandlers(ByVal ctl As Control)
        'Methods to do specialized preparation for particular control types.
        Try
            ' Only StyleOptionComboBox controls have their Enter, Validated, Leave and combo
            ' box handlers removed. The cast below requires such a control to be a
            ' BaslerComboBox.
            If TypeOf (ctl) Is StyleOptionComboBox Then

                RemoveHandler ctl.Enter, AddressOf EnterEvent
                RemoveHandler ctl.Validated, AddressOf ValidatedEvent
                RemoveHandler ctl.Leave, AddressOf LeaveEvent

                Dim cbo As BaslerComboBox = DirectCast(ctl, BaslerComboBox)
                RemoveHandler cbo.EnterKeyPressed, AddressOf EnterKeyPressedEvent
                RemoveHandler cbo.SelectedIndexChanged, AddressOf SelectedIndexChangeEvent
            End If
            ' Runs for every control type, and removing a handler that was never added does
            ' nothing. An exception above is swallowed and skips this call.
            RemoveTestingHandlers(ctl)
        Catch ex As Exception
        End Try
    End Sub

#End Region 'Remove Control Event Handlers Common Method

#Region "SetupResizingParentControl  (called at end of specialized user control setup routines)"

    Protected Sub SetupResizingParentControl(ByVal ctl As Control, ByVal actualUpdateMethod As SetupDelegate)
        ' Invoke runs this same method on the control's thread and waits for it, so the resize
        ' steps always happen on the UI thread.
        If ctl.InvokeRequired Then
            ctl.Invoke(New SetupResizingParentControlDelegate(AddressOf SetupResizingParentControl),
                       New Object() _
                       {
                           ctl, actualUpdateMethod
                           })
        Else
            ' ctl must implement IResizingParentControl. Column details are reset before the
            ' setup method adds its content, and the size is recomputed after, so the
            ' container fits what was set up.
            Dim resizingContainer As IResizingParentControl = DirectCast(ctl, IResizingParentControl)

            resizingContainer.ResetColumnDetails(False)

            'example: "SetupUSBCommunicationConfiguration(ctl)" 
            actualUpdateMethod.Invoke(ctl)

            ' adjust the number of visible columns and size of the container  
            resizingContainer.UpdateContainerSize()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as SetupResizingParentControl, with its own delegate type for the
    ''' cross-thread call.
    ''' </summary>
    Private Sub UpdateResizingContainer(ByVal ctl As Control, ByVal actualUpdateMethod As SetupDelegate)
        If ctl.InvokeRequired Then
            ctl.Invoke(New UpdateResizingContainerDelegate(AddressOf UpdateResizingContainer),
                       New Object() _
                       {
                           ctl, actualUpdateMethod
                           })
        Else
            Dim resizingContainer As IResizingParentControl = DirectCast(ctl, IResizingParentControl)

            resizingContainer.ResetColumnDetails(False)

            'example: "SetupUSBCommunicationConfiguration(ctl)" 
            actualUpdateMethod.Invoke(ctl)

            ' adjust the number of visible columns and size of the container  
            resizingContainer.UpdateContainerSize()
        End If
    End Sub

#End Region 'SetupResizingParentControl  (called at end of specialized user control setup routines)

#Region "Setup BaslerDataLabel"

    ''' <summary>
    ''' Shows the setting value for the data label's setting in the label text.
    ''' </summary>
    ''' <param name="ctl"></param>
    ''' <remarks></remarks>
    Private Sub SetupBaslerDataLabel(ByVal ctl As Control)
        Dim workObject As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(View, ctl)

        If workObject IsNot Nothing AndAlso workObject.HasValidSettingItem Then
            Try
                Dim sn As String = String.Empty
                workObject.InsertSettingGroupInfo(sn, _app.SettingGroup)
                Dim settingValue As String = App.GetSettingValue(sn)
                ' The cast is inside the Try, so a control of another type shows the error
                ' color instead of throwing.
                DirectCast(ctl, BaslerDataLabel).Text = settingValue

                SetControlBackColor(ctl, ControlState.Ok)

                ' Set the background color depending on the ControlCharacteristics field of the id.
                CheckCCField(workObject, ctl)

            Catch ex As Exception
                SetControlBackColor(ctl, ControlState.Error)
            End Try
        End If
    End Sub

#End Region 'Setup BaslerDataLabel

#End Region 'Other Functions

#End Region 'Functions

#End Region 'Parts of Controllers From Other Files

#Region "Operational Functions"
#Region "Button Setup"

#Region "SendButton"

    '''<summary>
    ''' Modify the data entered to the HMI displayactions table when a user wants to "configure" a HMI Quick Action send button.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="cancelArgs"></param>
    ''' <remarks>The button has been clicked to send data to the device. Since this data will be displayed on a quick action button. Since
    ''' the button is created by EAData, each button has one screen object and setting to drive it.
    ''' </remarks>
    Private Sub SendButton(ByVal sender As Object, ByVal cancelArgs As CancelEventArgs, _
                           ByVal workObject As ScreenObjectCollection.ScreenObjectItem)
        ' Without a connection the click does nothing and cancelArgs is left unchanged.
        If Not App.IsConnected Then Return

        Dim baslerBtn As BaslerButton = DirectCast(sender, BaslerButton)

        Dim needToSend As Boolean = True

        With baslerBtn
            ' A declined prompt cancels the click and skips the send; no failure message is
            ' shown for it.
            If .PromptOnClick Then
                If MessageBox.Show(CType(View, IWin32Window), .PromptMessage, .PromptCaption, .PromptButtons, _
                                   MessageBoxIcon.Question) <> .PromptAcceptResult _
                Then
                    needToSend = False
                    cancelArgs.Cancel = True
                End If
            End If

            If needToSend Then
                Dim cea As New ControllerEventArgs
                cea.Sender = sender
                cea.CancelArgs = cancelArgs
                cea.WorkObject = workObject
                cea.SendArgs.Success = False

                ' args(1) declares an upper bound of 1, so the array holds two items: the
                ' event args at 0 and the button at 1, the order SendButtonData unpacks them
                ' in.
                Dim args(1) As Object
                cea.SendArgs.ErrorMessage = ""
                args(0) = cea
                args(1) = baslerBtn

                ' SendButtonData reports back only through cea.CancelArgs.Cancel, which is the
                ' same object as cancelArgs and is read once ShowDialog returns.
                Dim waitview As New WaitView
                'Take into account the fact that SendButtonData is invoked from the wait view.
                waitview.Initialize(MLString.ml_string(311, "Sending Setting to Device, Please Wait..."), _
                                    MLString.ml_string(312, "Sending Setting to Device"), _
                                    MLString.ml_string(135, "(Please Wait...)"), _
                                    False, 100, 1, True, AddressOf SendButtonData, args, False)

                waitview.ShowDialog(CType(View, ContainerControl))
                waitview.Dispose()

                ' Cancel is True here after a refused login or a failed device request. An
                ' invalid toggle option leaves it as it was.
                If cea.CancelArgs.Cancel AndAlso .ShowFailureMessage Then
                    '"The setting value was not successfully updated."
                    MessageBox.Show(CType(View, IWin32Window), .FailureMessage, .FailureCaption, _
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        End With
    End Sub

#End Region 'SendButton

#End Region 'Button Setup

#Region "Setup Controls Common Functions"

    ''' <summary>
    ''' Used as the method for "Waiting" in a "wait dialog" defined in ValueComboBoxSelectedIndexChange
    ''' and the SendButton methods
    ''' </summary>
    ''' <param name="state"></param>
    ''' <remarks></remarks>
    Private Sub SendButtonData(ByVal closeFormDelegate As WaitView.CloseFormDelegate, ByVal waitview As IStatusView, _
                               ByVal state As Object)
        ' state must be the two-element array built in SendButton.
        Dim args As Object() = DirectCast(state, Object())
        Dim cea As ControllerEventArgs = DirectCast(args(0), ControllerEventArgs)

        Dim baslerBtn As BaslerButton = DirectCast(args(1), BaslerButton)

        Dim data As String
        Dim settingKey As String
        Dim dataType As DeviceDataType


        'This is the place where data is actually sent to the firmware for the original Setting item.
        With cea

            data = baslerBtn.DataToSend
            settingKey = .WorkObject.SettingKey
            dataType = .WorkObject.SettingDataType

            Dim isInvalidOption As Boolean = False

            ' For a toggle button the value comes from GetToggleButtonValue. A blank result
            ' keeps DataToSend, and an invalid option skips both the login check and the send.
            If baslerBtn.IsToggle Then
                Dim lookForNewData As String = GetToggleButtonValue(baslerBtn.Name, _
                                                                    isInvalidOption)
                If (Not isInvalidOption AndAlso (Not String.IsNullOrWhiteSpace(lookForNewData))) Then
                    data = lookForNewData 'Override the original data with the new data
                End If
            End If

            If Not isInvalidOption Then
                Dim saveToFlash As Boolean = True

                ' Only the exact text "NO_SAVE" turns off saving to flash; any other value,
                ' including empty, saves.
                If .WorkObject.ControlSpecificData = "NO_SAVE" Then
                    saveToFlash = False
                End If

                ' The login prompt is shown over the wait form. A refusal cancels, closes the
                ' wait form and returns at once, so the close at the end does not run twice.
                If Not _app.Security.PromptUntilRequiredAccess(_app.GetSettingWriteAccess(settingKey), _
                                                               MLString.ml_string(4662, "Log in"), _
                                                               CType(waitview.ThisForm, ContainerControl), False, _
                                                               Nothing, Nothing) _
                Then
                    .CancelArgs.Cancel = True
                    closeFormDelegate.Invoke()
                    Return
                End If

                Log.VerboseFormat("KEY: '{0}'; VALUE: '{1}'", settingKey, data)
                Dim sdea As New SendDataEventArgs.DeviceData(data, settingKey, dataType)
                Dim rp As New RequestParameters("Control.ButtonClick", sdea, 10000, True)
                Dim rsa As New RequestSaveArgs(False, False, saveToFlash, False)
                Dim rea As RequestEventArgs = _app.ServiceManager.GetNewRequestArgs(rp, _
                                                                                    True)
                Dim success As Boolean = _app.ServiceManager.BaseProtocol.RequestEditKey(rea, rsa, _
                                                                                         False, _
                                                                                         True, _
                                                                                         CType _
                                                                                         (waitview.ThisForm, _
                                                                                          ContainerControl))

                ' The request result is the only outcome passed back to SendButton.
                .CancelArgs.Cancel = Not success
            End If
        End With


        ' Closes the wait form on every path that did not return early, including an invalid
        ' toggle option.
        closeFormDelegate.Invoke()
    End Sub

#End Region 'Setup Controls Common Functions

#Region "Mimic radio button group change functionality"

    Private Sub SetRadioButtonAndPerformClick(ByVal radioControl As BaslerRadioControl)
        If Initialized Then
            ' The type is compared by its full name, so only an exact BaslerRadioControl
            ' matches. Parents are compared by Name, not by reference. Focus moves only within
            ' the same radio group, so PerformClick acts like a user click there.
            If View.ActiveControl IsNot Nothing AndAlso
               View.ActiveControl.GetType().ToString = "Basler.IXSATRO.CustomControls.BaslerRadioControl" AndAlso _
               View.ActiveControl.Parent.Name = radioControl.Parent.Name Then

                View.ActiveControl = radioControl
            End If

            ' After initialization the Click handlers run; before it only Checked is set and
            ' no Click is raised.
            radioControl.PerformClick()
        Else
            radioControl.Checked = True
        End If
    End Sub

#End Region 'Mimic radio button group change functionality

#Region "Testing related functions."

    Private Sub InitControlTesting(ByVal ctl As Control)
        ' Only controls that implement IControlTesting get the testing handler.
        If TypeOf (ctl) Is IControlTesting Then
            AddHandler DirectCast(ctl, IControlTesting).KeysPressedForTesting, AddressOf KeysPressedForTesting_Handler
        End If
    End Sub

    Private Sub RemoveTestingHandlers(ByVal ctl As Control)
        If TypeOf (ctl) Is IControlTesting Then
            RemoveHandler DirectCast(ctl, IControlTesting).KeysPressedForTesting, AddressOf KeysPressedForTesting_Handler
        End If
    End Sub

    Private Sub KeysPressedForTesting_Handler(ByVal options As IControlTesting.KeyUpTestOptions)
        ' Testing keys are ignored outside test mode.
        If _app.ProgramData.InTestMode Then
            Select Case options
                Case IControlTesting.KeyUpTestOptions.SetFocusOnTestingControls
                    _app.MainView.uiSettingsExplorer.Focus()
            End Select
        End If
    End Sub

#End Region
#End Region 'Operational Functions

#Region "Other Common Functions"

#Region "SetControlBackColor"

    ''' <summary>
    ''' Sets the background color of the given control.  Also sets the FlatStyle to standard
    ''' if the control is some sort of button so the wrong background color is not displayed.
    ''' </summary>
    ''' <param name="ctl"></param>
    ''' <param name="state"></param>
    ''' <remarks></remarks>
    Protected Sub SetControlBackColor(ByVal ctl As Control, ByVal state As ControlState)
        ' Only ControlState.Error changes anything here. ControlState.Ok and any other state
        ' leave the current color untouched, so the Ok calls after a successful setup do not
        ' clear an earlier OrangeRed.
        If state = ControlState.Error Then
            If ctl.InvokeRequired Then
                ctl.Invoke(New SetControlBackColorDelegate(AddressOf SetControlBackColor),
                           New Object() _
                           {
                               ctl, state
                               })
            Else
                ctl.BackColor = Color.OrangeRed
                If TypeOf ctl Is ButtonBase Then
                    DirectCast(ctl, ButtonBase).FlatStyle = FlatStyle.Standard
                End If
            End If
        End If
    End Sub

    Protected Sub SetControlBackColor(ByVal ctl As Control, ByVal color As System.Drawing.Color)
        If ctl.InvokeRequired Then
            ctl.Invoke(New SetControlBackColorDelegate2(AddressOf SetControlBackColor), New Object() {ctl, color})
        Else
            ' Assigns only when the color differs.
            If ctl.BackColor <> color Then
                ctl.BackColor = color
            End If
        End If
    End Sub

#End Region 'SetControlBackColor

#Region "FindControlRecursive"

    ''' <summary>
    ''' Searches depth first, parent before children, and returns the first control whose Name
    ''' matches, or Nothing.
    ''' </summary>
    Private Shared Function FindControlRecursive(ByVal ctrl As Control, ByVal name As String) As Control
        If ctrl.Name = name Then
            Return ctrl
        End If

        For Each subCtrl As Control In ctrl.Controls
            Dim found As Control = FindControlRecursive(subCtrl, name)

            If found IsNot Nothing Then
                Return found
            End If
        Next

        Return Nothing
    End Function

#End Region 'FindControlRecursive

#Region "Get Data About a Control From Memory"

    ''' <summary>
    ''' Return a string array of the device data stored as a string containing the
    ''' set of possible values in the smartcomboBox or nothing if the control name passed in
    ''' is invalid or the setting item  from memory is not valid or is not found.
    ''' </summary>
    ''' <param name="ctl"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetComboBoxDeviceData(ByVal ctl As Control) As String()
        Return GetComboBoxDeviceData(ctl.Name)
    End Function

    ''' <summary>
    ''' Return a string array of the device data stored as a string containing the
    ''' set of possible values in the smartcomboBox or nothing if the control name passed in
    ''' is invalid or the setting item  from memory is not valid or is not found.
    ''' </summary>
    ''' <param name="ctlName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetComboBoxDeviceData(ByVal ctlName As String) As String()
        Return GetComboBoxDeviceData(View.Name, ctlName, View.ViewNameSuffix)
    End Function

    ''' <summary>
    ''' Return a string array of the device data stored as a string containing the
    ''' set of possible values in the smartcomboBox or nothing if the control name passed in
    ''' is invalid or the setting item  from memory is not valid or is not found.
    ''' </summary>
    ''' <param name="viewName"></param>
    ''' <param name="ctlName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetComboBoxDeviceData(ByVal viewName As String, ByVal ctlName As String,
                                          Optional ByVal viewNameSuffix As String = "") As String()
        Dim workObject As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(viewName, ctlName,
                                                                                        viewNameSuffix)

        If workObject IsNot Nothing AndAlso workObject.HasValidSettingItem Then
            Return workObject.ComboDeviceData
        End If

        ' Returns Nothing, not an empty array, when the control has no valid setting item.
        Return Nothing
    End Function

    ''' <summary>
    ''' Return a string array of the program data stored as a string containing the 
    ''' set of possible values in the smartcombobox or nothing if the control name passed in
    ''' is invalid or the setting item  from memory is not valid or is not found.
    ''' </summary>
    ''' <param name="ctl"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetComboBoxProgramData(ByVal ctl As Control) As String()
        Return GetComboBoxProgramData(ctl.Name)
    End Function

    ''' <summary>
    ''' Return a string array of the program data stored as a string containing the 
    ''' set of possible values in the smartcombobox or nothing if the control name passed in
    ''' is invalid or the setting item  from memory is not valid or is not found.
    ''' </summary>
    ''' <param name="ctlName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetComboBoxProgramData(ByVal ctlName As String) As String()
        Return GetComboBoxProgramData(View.Name, ctlName, View.ViewNameSuffix)
    End Function


    ''' <summary>
    ''' Return a string array of the program data stored as a string containing the 
    ''' set of possible values in the smartcombobox or nothing if the control name passed in
    ''' is invalid or the setting item  from memory is not valid or is not found.
    ''' </summary>
    ''' <param name="ctlName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetComboBoxProgramData(ByVal viewName As String, ByVal ctlName As String,
                                           Optional ByVal viewNameSuffix As String = "") As String()
        Dim workObject As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(viewName, ctlName,
                                                                                        viewNameSuffix)

        If workObject IsNot Nothing AndAlso workObject.HasValidSettingItem Then
            Return workObject.ComboProgramData
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Return a string containing the device data for the smartcombobox.
    ''' </summary>
    ''' <param name="ctlName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetComboBoxDeviceDataSelected(ByVal ctlName As String, ByVal selIdx As Integer) As String
        Return GetComboBoxDeviceDataSelected(View.Name, ctlName, selIdx, View.ViewNameSuffix)
    End Function

    ''' <summary>
    ''' Return a string containing the device data for the smartcombobox.
    ''' </summary>
    ''' <param name="ctl"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetComboBoxDeviceDataSelected(ByVal ctl As Control, ByVal selIdx As Integer) As String
        Return GetComboBoxDeviceDataSelected(View.Name, ctl.Name, selIdx, View.ViewNameSuffix)
    End Function

    ''' <summary>
    ''' Returns the device data for the given selected index of a smartcombobox.
    ''' </summary>
    ''' <param name="viewName"></param>
    ''' <param name="ctlName"></param>
    ''' <param name="selIdx"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetComboBoxDeviceDataSelected(ByVal viewName As String, ByVal ctlName As String,
                                                   ByVal selIdx As Integer,
                                                   Optional ByVal viewNameSuffix As String = "") As String
        Dim workObject As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(viewName, ctlName,
                                                                                        viewNameSuffix)

        If workObject IsNot Nothing AndAlso workObject.HasValidSettingItem Then
            ' Throws IndexOutOfRangeException when selIdx is outside the device data array.
            Return workObject.ComboDeviceData(selIdx)
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Return the settingKey from memory for the view and controlName passed in.
    ''' </summary>
    ''' <param name="viewName"></param>
    ''' <param name="ctrlName"></param>
    ''' <returns>Nothing if the setting item  from memory is not valid or is not found, or 
    ''' The setting key if it is found.</returns>
    ''' <remarks></remarks>
    Protected Function GetSettingKey(ByVal viewName As String, ByVal ctrlName As String,
                                     Optional ByVal viewNameSuffix As String = "") As String
        Dim workObject As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(viewName, ctrlName,
                                                                                        viewNameSuffix)

        If workObject IsNot Nothing AndAlso workObject.HasValidSettingItem Then
            Dim settingName As String = String.Empty
            workObject.InsertSettingGroupInfo(settingName, _app.SettingGroup)
            Return App.GetSettingKey(settingName)
        End If

        ' Returns String.Empty, not Nothing, when no valid setting item is found.
        Return String.Empty
    End Function

    ''' <summary>
    ''' Return the settingKey from memory for the view and controlName passed in.
    ''' </summary>
    ''' <param name="ctrlName"></param>
    ''' <returns>Nothing if the setting item  from memory is not valid or is not found, or 
    ''' The setting key if it is found.</returns>
    ''' <remarks></remarks>
    Protected Function GetSettingKey( _
                                     ByVal ctrlName As String) As String
        Return GetSettingKey(View.Name, ctrlName, View.ViewNameSuffix)
    End Function

    Protected Function GetSettingValueFromMemory(ByVal ctrlName As String) As String
        Return GetSettingValueFromMemory(View.Name, ctrlName, View.ViewNameSuffix)
    End Function

    Private Function GetSettingValueFromMemory(ByVal viewName As String, ByVal ctrlName As String,
                                               Optional ByVal viewNameSuffix As String = "") As String
        Return App.GetSettingValueByControl(viewName, ctrlName, viewNameSuffix, "")
    End Function


    Protected Function SaveSettingValueToMemory(ByVal ctrlName As String, ByVal val As String) As Boolean
        Return SaveSettingValueToMemory(View.Name, ctrlName, val, View.ViewNameSuffix)
    End Function

    Protected Friend Function SaveSettingValueToMemory(ByVal viewName As String, ByVal ctrlName As String,
                                                       ByVal val As String,
                                                       Optional ByVal viewNameSuffix As String = "") As Boolean
        Dim workObject As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(viewName, ctrlName,
                                                                                        viewNameSuffix)

        ' Returns False without saving when the control has no valid setting item.
        If workObject IsNot Nothing AndAlso workObject.HasValidSettingItem Then
            App.SaveSetting(workObject.SettingName, val)
            Return True
        End If

        Return False
    End Function

    Protected Friend Function SaveSettingValueToDevice(ByVal ctrlName As String, ByVal val As String,
                                                       Optional ByVal suppressDisplay As Boolean = True,
                                                       Optional SendWhileNotInLiveMode As Boolean = False _
        ) As Boolean
        Return SaveSettingValueToDevice(View.Name, ctrlName, val, View.ViewNameSuffix, suppressDisplay,
                                        SendWhileNotInLiveMode)
    End Function

    Protected Function SaveSettingValueToDevice(ByVal viewName As String, ByVal ctrlName As String,
                                                ByVal val As String,
                                                Optional ByVal suppressDisplay As Boolean = True,
                                                Optional SendWhileNotInLiveMode As Boolean = False _
        ) As Boolean
        Return SaveSettingValueToDevice(viewName, ctrlName, val, String.Empty, suppressDisplay,
                                        SendWhileNotInLiveMode)
    End Function

    Protected Friend Function SaveSettingValueToDevice(ByVal viewName As String, ByVal ctrlName As String,
                                                       ByVal val As String, ByVal viewNameSuffix As String,
                                                       Optional ByVal suppressDisplay As Boolean = True,
                                                       Optional SendWhileNotInLiveMode As Boolean = False _
        ) As Boolean
        Dim retVal As Boolean = False

        ' The caller's suppress flag applies only for this one SetValue call. Finally puts the
        ' previous value back even when SetValue throws, and the exception is swallowed, so
        ' the result is then False.
        Dim originalFlag As Boolean = SuppressSendDataToDeviceDisplay
        SuppressSendDataToDeviceDisplay = suppressDisplay
        Try
            retVal = SetValue(viewName, ctrlName, val, True, True, viewNameSuffix, SendWhileNotInLiveMode)
        Catch ex As Exception
        Finally
            SuppressSendDataToDeviceDisplay = originalFlag
        End Try

        Return retVal
    End Function


    ''' <summary>
    ''' Gets the setting value for the setting key associated with ctrlName 
    ''' from the active view or from the instance of baseContorller
    ''' </summary>
    ''' <param name="ctrlName"></param>
    ''' <param name="memoryFlag">If True and data cannot be read from the device return from memory</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function GetSettingValueFromDevice(ByVal ctrlName As String, Optional ByVal memoryFlag As Boolean = True) _
        As String
        Return GetSettingValueFromDevice(View.Name, ctrlName, memoryFlag, View.ViewNameSuffix)
    End Function

    ''' <summary>
    ''' Gets the setting value for the setting key associated with ctrlName 
    ''' from the active view or from the instance of baseContorller
    ''' </summary>
    ''' <param name="viewName"></param>
    ''' <param name="ctrlName"></param>
    ''' <param name="memoryFlag">If True and data cannot be read from the device return from memory</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function GetSettingValueFromDevice(ByVal viewName As String, ByVal ctrlName As String,
                                              Optional ByVal memoryFlag As Boolean = True,
                                              Optional ByVal viewNameSuffix As String = "") As String
        Dim retVal As String = String.Empty
        Dim deviceValues As SendDataEventArgs.DeviceData() = Nothing

        Dim settingKey As String = GetSettingKey(viewName, ctrlName, viewNameSuffix)

        ' An empty key, meaning no valid setting item for the control, returns String.Empty.
        If Not String.IsNullOrWhiteSpace(settingKey) Then
            Dim devicedata As New ArrayList()
            devicedata.Add(settingKey)

            ' CInt throws for a key that is not numeric. A negative key is never read from the
            ' device; it falls through to the memory value when memoryFlag is True, so "-1"
            ' returns the stored value or String.Empty.
            If CInt(settingKey) >= 0 Then
                deviceValues = App.ReadDataFromDevice(devicedata, String.Empty)
            End If

            ' deviceValues stays Nothing when the key is negative or the read returns Nothing.
            ' Only the first returned value is used.
            If Not (deviceValues Is Nothing) Then

                Dim dataType As DeviceDataType = App.GetSettingDataType(settingKey)

                ' Float and double values go through SetDecimalSeparator; every other type is
                ' returned as read.
                If (dataType = DeviceDataType._Float OrElse dataType = DeviceDataType._Double) Then
                    retVal = FormatUtils.SetDecimalSeparator(deviceValues(0).Value)
                Else
                    retVal = deviceValues(0).Value
                End If
            ElseIf (memoryFlag) Then

                retVal = App.GetSettingValueByKey(settingKey)

            End If
        End If
        Return retVal
    End Function

#End Region 'Get Data About a Control From Memory

#Region "Get the Value of a bit based on the value in the AllBitsBitmap Setting"

    Public Function GetBpiValue(ByVal bpi As Integer) As Integer
        Dim sp As String = App.GetRTSettingValue("AllBitsBitmap")
        Dim startPos As Integer = 0

        ' Reads bit bpi of the AllBitsBitmap hex value with the default bit order of
        ' GetBitFromByteArray. The result is 1 for set and 0 otherwise.
        If BinaryUtils.GetBitFromByteArray(BinaryUtils.HexToByteArray(sp, startPos), bpi, BinaryUtils.BitOrderingEnum.Bit0LocationOnRight) Then
            Return 1
        End If

        Return 0
    End Function

    '''<summary>
    ''' This function receives an array of bytes (sData) and returns the value of the bit in the position "bpi"
    ''' </summary>
    ''' <param name="data"></param>
    ''' <param name="bpi"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function GetBpiValue(ByVal data() As Byte, ByVal bpi As Integer) As Integer
        If BinaryUtils.GetBitFromByteArray(data, bpi, BinaryUtils.BitOrderingEnum.Bit0LocationOnRight) Then
            Return 1
        End If

        Return 0
    End Function

#End Region 'Get the Value of a bit based on the value in the AllBitsBitmap Setting

#Region "Function Disabled"

    Protected Property FDApp() As IFunctionDisabledApp
        Get
            Return _fdApp
        End Get
        Set(ByVal value As IFunctionDisabledApp)
            _fdApp = value
        End Set
    End Property

    Protected Overridable Sub DisplayFunctionDisabledMessage()
        ' FDApp must be set before this runs; otherwise _fdApp is Nothing and this throws.
        View.ShowFunctionDisabledMessage(_fdApp.DeviceNameWithApplication())
    End Sub

#Region "FunctionDisabled and FunctionDisabledMask Using FDApp Methods"

    ''' <summary>
    ''' The base class never reports a disabled function, so BaseControlsUpdated takes the
    ''' enabled branch unless a controller overrides this.
    ''' </summary>
    Protected Overridable Function FunctionDisabledCheck() As Boolean
        'Override in controllers for the views that have a function disabled mask
        Return False
    End Function

#End Region 'FunctionDisabled and FunctionDisabledMask Using FDApp Methods

#End Region 'Function Disabled

#Region "View Load, Show and ControlsUpdated Methods"

    Protected Sub BaseControlsUpdated()
        ' Controls are disabled before the message is shown, and DoEvents lets the view
        ' process pending messages before FunctionDisabled is set.
        If FunctionDisabledCheck() Then
            SetEnabledAllControls(False)

            DisplayFunctionDisabledMessage()
            System.Windows.Forms.Application.DoEvents()

            FunctionDisabled = True
        Else
            FunctionDisabled = False

            ' In a single-line If every statement after the colon belongs to the Then part, so
            ' UpdateViewControls runs only when HideFunctionDisabledMessage returns True,
            ' together with re-enabling the controls.
            If View.HideFunctionDisabledMessage Then _
                SetEnabledAllControls(True) : UpdateViewControls()
        End If

        ' Raised on both branches.
        RaiseEvent ControlsUpdated(Initialized)
    End Sub

    Protected Overridable Sub FormatControlFont(ByVal ctl As Control)
        'Setting the Font for this control
        BaslerUserControlTypes.Utils.SetFont(ctl, FormUtils.GetNormalFont)
    End Sub

    Protected Property LayoutController As BaseControllerFormatResizeAndLayout
        Get
            Return _LayoutController
        End Get
        Set(ByVal value As BaseControllerFormatResizeAndLayout)
            _LayoutController = value
        End Set
    End Property

    Protected Property ViewLoaded As Boolean
        Get
            Return _ViewLoaded
        End Get
        Set(ByVal value As Boolean)
            _ViewLoaded = value
        End Set
    End Property

    Protected Property IsAutoGen As Boolean
        Get
            Return _IsAutoGen
        End Get
        Set(ByVal value As Boolean)
            _IsAutoGen = value
        End Set
    End Property

    Protected ReadOnly Property IsPartialAutoGen As Boolean
        Get
            Return IsAutoGen And Not TypeOf (Me.View) Is IView
        End Get
    End Property

#End Region 'View Load, Show and ControlsUpdated Methods

#Region "BeginInitUpdateAllControls event"

#End Region 'BeginInitUpdateAllControls event

#End Region 'Other Common Functions

End Class
