Imports System.ComponentModel
Imports System.Threading
Imports Basler.IXSATRO
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.Utilities
Imports System.Reflection


Partial Public MustInherit Class BaseController

#Region "Member Variables"

    ' View is the property in BaseController.vb (over the WithEvents field _view).

#End Region

#Region "Events"

    Public Event BeginRefreshElementAttribute As BeginRefreshElementAttributeEventHandler
    ''' <summary>
    ''' Raised only by Ctrl+Alt+E in edit mode, and only under an English UI culture.
    ''' </summary>
    Public Event InitializeObjEditor As InitializeObjEditorEventHandler

#End Region 'Events

#Region "Methods"

    ''' <summary>
    ''' Manages the KeyDown Event for the View.  This code is common on all Basler IXSATRO views.
    ''' </summary>
    ''' <param name="sender">The sender.</param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    ''' <history> Date Description 4/15/09 Created 5/27/09 Trapped for all screen
    ''' objects in edit mode 5/29/09 Removed Help that is no longer used 1/1/2011 Added Ctrl
    ''' alt "L" to print out list of Compatible controls not active or enabled on controller 6/27/2017
    ''' Modified from URControllerr.View_KeyDown</history>
    Public Sub View_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)

        ' Shift is not tested, so Ctrl+Alt+Shift+E also matches. The culture check compares
        ' the two-letter language code, so any English culture passes. Specific
        ' cultures with a region are accepted as well.
        If ((_app.ProgramData.InEditMode) AndAlso ((e.Control) And (e.Alt))) And (e.KeyCode = Keys.E) Then
            If Not System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName = "en" Then
                MessageBox.Show("The currently selected language is not English so editing of the database has been disabled.", "Database Edit Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                RaiseEvent InitializeObjEditor()
            End If
        End If

        ' Both L and P read the same list of compatibility controls. L logs everything except
        ' GroupBox and Panel, and P logs only those two kinds.
        If ((_app.ProgramData.InEditMode) AndAlso ((e.Control) And (e.Alt))) And (e.KeyCode = Keys.L) Then 'lists all Compatibility controlls on the view
            Dim ControlList As List(Of Control) = FormUtils.GetAllControls(View, GetType(ICompatibilityControl))
            For Each ctrl As Control In ControlList
                If TypeOf ctrl Is GroupBox Or TypeOf ctrl Is Panel Then Continue For
                Log.Verbose(ScreenUtils.GetObjectID(View, ctrl, True, True))
            Next
        End If
        If ((_app.ProgramData.InEditMode) AndAlso ((e.Control) And (e.Alt))) And (e.KeyCode = Keys.P) Then 'lists all Panels and GroupBoxs on the view
            Dim ControlList As List(Of Control) = FormUtils.GetAllControls(View, GetType(ICompatibilityControl))
            For Each ctrl As Control In ControlList
                If TypeOf ctrl Is GroupBox Or TypeOf ctrl Is Panel Then
                    Log.Verbose(ScreenUtils.GetObjectID(View, ctrl, True, True))
                End If
            Next
        End If

        ' All maintenance shortcuts act only in edit mode; in normal use this handler does
        ' nothing.
        If (_app.ProgramData.InEditMode) Then
            ' Check for Alt + Ctrl + D
            If (e.Control) And (e.Alt) And (e.KeyCode = Keys.D) Then
                ShowControlNamesActivated()
            End If

            If ((e.Control) And (e.Alt) And (e.KeyCode = Keys.R)) Then
                Dim oldColor As Color = CType(View, Form).BackColor
                Dim currentEnableState As Boolean = View.Enabled
                View.Enabled = True
                CType(View, Form).BackColor = Color.Yellow
                ' The handler runs on the UI thread, so DoEvents is needed to paint the yellow
                ' background before the blocking refresh starts. It also dispatches any other
                ' queued messages at that point.
                Application.DoEvents()
                CType(App, BaseDomain).RefreshAutoGenDatabase()
                ' The half-second pause keeps the yellow visible after a fast refresh. The
                ' previous colour and enabled state are then put back.
                Thread.Sleep(500)
                CType(View, Form).BackColor = oldColor
                View.Enabled = currentEnableState
            End If
        End If

    End Sub

    ''' <summary>
    ''' Updates any child controls which have specialized setting keys.  These controls can have
    ''' setting keys which are within a setting group.  
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	4/6/2010	Created
    ''' </history>
    Protected Sub UpdateChildControls(ByVal parent As Control)

        Dim timer As Stopwatch = StartTimer()
        timer = StartTimer()

        ' Only direct children are passed; anything deeper depends on UpdateSingleControl.
        For Each child As Control In parent.Controls

            UpdateSingleControl(child, True)

        Next

        StopTimer(timer, "UpdateChildControls")

    End Sub

    Protected Sub CheckCCField(ByVal ctl As Control)
        Dim scrnObjItem As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(View, ctl, SettingsCollection.SettingCollectionTypeEnum.Current)
        ' Only controls bound to a screen object with a valid setting are checked; all others are
        ' ignored.
        If scrnObjItem IsNot Nothing AndAlso scrnObjItem.HasValidSettingItem = True Then
            CheckCCField(scrnObjItem, ctl)
        End If
    End Sub

    ''' <summary>
    ''' Sends the data to the device and saves it to memory/database.
    ''' </summary>
    ''' <param name="value">The value.</param>
    ''' <param name="key">The key.</param>
    ''' <param name="saveToMemory">True to save it to memory or database.</param>
    ''' <param name="sendWhileNotInLiveMode">True to send even if Live Mode is false</param>
    ''' <returns>True if success, False if failed.</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	2/3/2009	Created
    ''' 	7/28/2010	Added the Null protection.  The devices do not like Nulls.
    '''     2.9.1.075   Added Try block to catch instances of key not having a definition in the
    '''                 DAC
    '''     7/25/2012   Modified to handle passing the setting group in the key.
    '''</history>
    Protected Function SaveAndSendDataToDevice(ByVal value As String, ByVal key As String, Optional ByVal saveToMemory As Boolean = True, Optional ByVal sendWhileNotInLiveMode As Boolean = False) As Boolean

        Dim successful As Boolean = True

        'C924 - change workobject to scrnobject with correct settingkeys and
        ' datadisplay type

        Try

            Dim settingName As String = App.GetSettingName(key)

            ' A single ControllerEventArgs carries both the device data and the send result;
            ' Success is cleared first, so only SendDataToDevice setting it counts as success.
            Dim cceventargs As New ControllerEventArgs() With {.CancelArgs = New CancelEventArgs()}

            cceventargs.SendArgs.Success = False
            Dim objid As String = App.Dac.SettingKeys(key).ObjectId

            'Case 5667: Changed code to include the current curve
            cceventargs.WorkObject = App.Dac.ScreenObjects(objid, App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Current))

            Dim t As DeviceDataType = App.GetSettingDataType(key)
            cceventargs.SendArgs.AddDeviceData(value, key, t)

            SendDataToDevice(cceventargs, sendWhileNotInLiveMode)

            ' The value is saved only when the send succeeded and saveToMemory is True; with
            ' saveToMemory False, the value goes to the device only.
            If cceventargs.SendArgs.Success = True Then
                If saveToMemory = True Then
                    App.SaveSetting(settingName, value)
                End If
            Else
                successful = False
            End If

        Catch ex As Exception

            ' Any failure, including one while resolving the key, returns False and logs the
            ' exception with the key and value attached in its Data.
            successful = False
            ex.Data.Add("Key", key)
            ex.Data.Add("Value", value)
            Me.Log.Error(ex)

        End Try

        Return successful


    End Function

    ''' <summary>
    ''' Sends the data to the device and saves it to memory/database.
    ''' </summary>
    ''' <param name="values">The arraylist of values.</param>
    ''' <param name="keys">The arraylist of keys.</param>
    ''' <param name="saveToMemory">True to save it to memory or database.</param>
    ''' <returns>True if success, False if failed.</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	6/19/2013	Created
    '''     9/28/2017   Added SendWhileNotInLiveMode parm SendWhileNotInLiveMode If true the data 
    '''                 will be send even if the device is not in live mode default is false
    '''</history>
    Protected Function SaveAndSendDataToDevice(ByVal values As ArrayList, ByVal keys As ArrayList, Optional ByVal saveToMemory As Boolean = True, Optional ByVal sendWhileNotInLiveMode As Boolean = False) As Boolean

        Dim successful As Boolean = True

        Try
            Dim cceventargs As New ControllerEventArgs() With {.CancelArgs = New CancelEventArgs()}
            Dim idx As Integer = 0

            ' Keys and values are paired by position, so values must hold at least as many items
            ' as keys. A Nothing value item fails on ToString, which is caught and returns False.
            For Each key As String In keys

                cceventargs.SendArgs.Success = False
                Dim objid As String = App.Dac.SettingKeys(key).ObjectId

                cceventargs.WorkObject = App.Dac.ScreenObjects(objid, App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Current))

                Dim t As DeviceDataType = App.GetSettingDataType(key)
                cceventargs.SendArgs.AddDeviceData(values.Item(idx).ToString(), key, t)
                idx += 1

            Next key

            ' All pairs go out in one send. WorkObject is the screen object of the last key only,
            ' because each pass overwrites it.
            SendDataToDevice(cceventargs, sendWhileNotInLiveMode)

            ' The save is all-or-nothing: if the single send reports failure, none of the values
            ' are stored.
            If cceventargs.SendArgs.Success = True Then
                If saveToMemory = True Then
                    'memory update only
                    Dim i As Integer = 0
                    For Each key As String In keys
                        Dim settingName As String = App.GetSettingName(key)
                        App.SaveSetting(settingName, values.Item(i).ToString())
                        i += 1
                    Next
                End If
            Else
                successful = False
            End If

        Catch ex As Exception
            Me.Log.Error(ex)
            successful = False
            'Don't throw an exception here cause the calling function cannot recover.  If we are here then we have
            'tried everything and failed.
        End Try

        Return successful


    End Function

    ''' <summary>
    ''' Rereshes a particular Element Attribute for a control on the view. This is the centralized call to do this.
    ''' </summary>
    ''' <param name="ctl">The control that is being refreshed.</param>
    ''' <param name="scrnObj">The Screen Object Item.</param>
    ''' <history>11/6/2012    Added to handle the refresh of Element Attribute</history>
    Protected Sub RefreshElementAttribute(ByVal ctl As INumericControl, ByVal scrnObj As ScreenObjectCollection.ScreenObjectItem)

        Dim settingName As String = String.Empty

        ' Group settings carry a "#" placeholder that is replaced by the current setting group.
        ' For example, "Pickup#" in group 2 becomes "Pickup2".
        If scrnObj.IsGroupSetting() Then
            'This is group setting, so I need to change the # with the SettingGroup

            settingName = scrnObj.SettingName.Replace("#", Me.App.SettingGroup(True).ToString())

        Else
            'This is a regular setting so just return it.
            settingName = scrnObj.SettingName
        End If

        Dim attribute As String = Me.App.GetConfigurationMembership(settingName, scrnObj.ElementAttributeName)

        ' Listeners are told before the display unit and membership change, so they see the
        ' control's prior state.
        RaiseEvent BeginRefreshElementAttribute(ctl)

        ' Set the special display unit. This must be done before setting the Configuration Membership because 
        ' the numeric Control Properties are dependent the the displaye unit. Specifically, the Max and Min properties.'

        If Not ctl.SpecialDisplayUnit Is Nothing Then
            ' UseSpecialDisplayUnit is assigned only when a special unit exists; otherwise the
            ' control keeps its current flag.
            ctl.UseSpecialDisplayUnit = Me.UseSpecialDisplayUnit(ctl)
        End If

        ctl.SetConfigurationMembership(attribute)

        'If the control value hasn't changed then SetConfigurationMembership() won't cause the control to update.
        'To get around this issue force an update.
        ctl.DeviceData = ctl.DeviceData

    End Sub

    ''' <summary>
    ''' Rereshes the Element Attributes for a all controls on the view. 
    ''' </summary>
    ''' <history>11/6/2012    Added to handle the refresh of Element Attribute</history>
    Protected Sub RefreshViewElementAttributes()

        For Each ctl As Control In View.ControlTable.Items
            If TypeOf ctl Is INumericControl Then

                ' Controls with no screen object for this view name and suffix are skipped.
                Dim screnObjItem As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(View.Name, ctl.Name, View.ViewNameSuffix)

                If Not screnObjItem Is Nothing Then

                    RefreshElementAttribute(ctl, screnObjItem)

                End If
            End If

        Next

    End Sub

    ''' <summary>
    ''' Used to indicate to the ChangeElementAttribute() if the specific control should be displaying 
    ''' the Special Display Unit.
    ''' </summary>
    ''' <param name="ctl">The INumericControl currently being processed.</param>
    ''' <returns>True if the control should be displaying the special display unit; Otherwise, False./param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	8/7/2012	Added
    ''' </history>
    Protected Overridable Function UseSpecialDisplayUnit(ByVal ctl As INumericControl) As Boolean

        ' The base class never uses the special unit; derived controllers override this to turn it
        ' on per control.
        Return False

    End Function

    ''' <summary>
    ''' Shows a control in one of its two display units: 0 its own unit, any other index its special
    ''' display unit (when it has one).
    ''' </summary>
    Protected Sub InitDisplayUnit(ByVal ctl As INumericControl, ByVal unitIndex As Integer)
        ctl.UseSpecialDisplayUnit = (unitIndex <> 0 AndAlso ctl.SpecialDisplayUnit IsNot Nothing)
    End Sub

    ''' <summary>
    ''' Gives a control the limits of its element attribute number rangeIndex (in the order of their
    ''' configuration memberships). An index the control has no attribute for leaves it unchanged.
    ''' </summary>
    Protected Sub InitRangeAttribute(ByVal ctl As INumericControl, ByVal rangeIndex As Integer)
        If rangeIndex >= 0 AndAlso rangeIndex < ctl.ElementAttributes.Count Then
            ctl.SetConfigurationMembership(ctl.ElementAttributes.Keys(rangeIndex))
        End If
    End Sub

    ''' <summary>
    ''' Gets the selected index of the combobox.  We needed to put this here because silverlight does not support the
    ''' dynamic keyword or ambiguous datatypes.
    ''' </summary>
    ''' <param name="controlName">The name of the control.</param>
    ''' <returns>The selected index of the combobox.</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	2/17/2010	Created
    ''' </history>
    Protected Function GetSelectedIndex(ByVal controlName As String) As Integer

        Dim result As Integer
        Dim ctl As Control = Nothing

        ' A name missing from ControlTable returns 0, the Integer default, which looks the same as
        ' the first item being selected. The dependency helpers therefore treat a missing master
        ' as index 0.
        If View.ControlTable.TryGetValue(controlName, ctl) Then
            result = CType(ctl, IComboBox).SelectedIndex
        End If

        Return result

    End Function

    ''' <summary>
    ''' Gets the selected text of the combobox.  We needed to put this here because silverlight does not support the
    ''' dynamic keyword or ambiguous datatypes.
    ''' </summary>
    ''' <param name="controlName">The name of the control.</param>
    ''' <returns>The selected text of the combobox.</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	2/17/2010	Created
    '''     11/24//2015 return Empty string if selected text is Nothing. 
    ''' </history>
    Protected Function GetSelectedText(ByVal controlName As String) As String

        Dim ctl As Control = Nothing

        If View.ControlTable.TryGetValue(controlName, ctl) Then
            With CType(ctl, IComboBox)
                ' Nothing items return an empty string. A missing control name also returns an
                ' empty string.
                Dim selectedItemText = If(.SelectedIndex >= 0, .Items(.SelectedIndex), Nothing)
                If selectedItemText IsNot Nothing Then
                    GetSelectedText = selectedItemText.ToString()
                Else
                    GetSelectedText = String.Empty
                End If
            End With
        Else
            GetSelectedText = String.Empty
        End If
    End Function

    ''' <summary>
    ''' Gets the numeric text of the textbox.  We needed to put this here because silverlight does not support the
    ''' dynamic keyword or ambiguous datatypes.
    ''' </summary>
    ''' <param name="controlName">The name of the control.</param>
    ''' <returns>The numeric text of the textbox.</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	6/27/2013	Added
    ''' </history>
    Protected Function GetNumericText(ByVal controlName As String) As Double

        ' CDbl parses with the current culture and throws on empty or non-numeric text, so the
        ' caller must ensure the text is a number.
        Return CDbl(View.ControlTable(controlName).Text)

    End Function

    ''' <summary>
    ''' Gets the Checked value of a CheckBox or Radio Button.
    ''' </summary>
    ''' <param name="controlName">The name of the control.</param>
    ''' <returns>The Checked value.</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	9/3/2013	Added
    ''' </history>
    Protected Function GetChecked(ByVal controlName As String) As Boolean
        Dim ctl As Control = View.ControlTable(controlName)
        ' Controls that are neither CheckBox nor RadioButton return False, the default of the
        ' function result.
        If TypeOf ctl Is CheckBox Then
            GetChecked = CType(View.ControlTable(controlName), CheckBox).Checked
        ElseIf TypeOf ctl Is RadioButton Then
            GetChecked = CType(View.ControlTable(controlName), RadioButton).Checked
        End If
        Return GetChecked
    End Function

    ''' <summary>
    ''' Gets the IsCompatible value of a CompatibilityControl.
    ''' </summary>
    ''' <param name="controlName">The name of the control.</param>
    ''' <returns>The IsCompatible value.</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	11/3/2014	Added
    ''' </history>
    Protected Function IsCompatible(ByVal controlName As String) As Boolean
        If TypeOf View.ControlTable(controlName) Is ICompatibilityControl Then   '<V3.9.0.3>
            IsCompatible = CType(View.ControlTable(controlName), ICompatibilityControl).IsCompatible
        Else
            ' Controls that do not implement ICompatibilityControl always count as compatible.
            IsCompatible = True
        End If
    End Function

    ''' <summary>
    ''' A utility function to set the enable state of a control and all of its child controls.
    ''' </summary>
    ''' <param name="controlName">controlName - the name of the control.</param>
    ''' <param name="enabled">enabled - the boolean enabled state.</param>
    Protected Sub SetEnabled(ByVal controlName As String, ByVal enabled As Boolean)

        ' InTestMode overrides the request, so while in test mode the control is always enabled
        ' even when enabled is False. Every enabling helper in this class applies the same OR, so
        ' none of them can disable anything in test mode.
        ControlHelpers.SetControlEnabledState(View.ControlTable(controlName), enabled OrElse App.ProgramData.InTestMode)
    End Sub

    ''' <summary>
    ''' A utility function to set the enabled state of a many controls and all of their child controls.
    ''' </summary>
    ''' <param name="controlNames">controlNames - the array of names of the controls.</param>
    ''' <param name="enabled">enabled - the boolean enabled state.</param>
    Protected Sub SetEnabled(ByVal controlNames() As String, ByVal enabled As Boolean)

        For Each name As String In controlNames
            ControlHelpers.SetControlEnabledState(View.ControlTable(name), enabled OrElse App.ProgramData.InTestMode)
        Next

    End Sub

    ''' <summary>
    ''' A function to set the selected index of combobox.
    ''' </summary>
    ''' <param name="controlName">The name of the control.</param>
    ''' <param name="index"></param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	2/17/2010	Created
    ''' </history>
    Protected Sub SetSelectedIndex(ByVal controlName As String, ByVal index As Integer)

        Dim ctl As Control = Nothing

        If View.ControlTable.TryGetValue(controlName, ctl) Then
            CType(ctl, IComboBox).SelectedIndex = index
        End If

    End Sub

    ''' <summary>
    ''' A function to set the visible state of a control.
    ''' </summary>
    ''' <param name="controlName">The control name.</param>
    ''' <param name="enabled">The boolean on/off state.</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	2/17/2010	Created
    '''     1/4/2016    Added IsNullOrWhiteSpace(controlName) test
    ''' </history>
    Protected Sub SetVisible(ByVal controlName As String, ByVal enabled As Boolean)

        ' A Nothing or blank name is skipped silently. The array overload below has no such check.
        If Not String.IsNullOrWhiteSpace(controlName) Then

            ControlHelpers.SetControlVisibleState(View.ControlTable(controlName), enabled)
        End If

    End Sub

    ''' <summary>
    ''' A utility function to set the visibility state of a many controls and all of their child controls.
    ''' </summary>
    ''' <param name="controlNames">controlName - the array of names of the controls.</param>
    ''' <param name="enabled">A boolean indicating if they will be visible or not.</param>
    Protected Sub SetVisible(ByVal controlNames() As String, ByVal enabled As Boolean)

        For Each controlName As String In controlNames
            ControlHelpers.SetControlVisibleState(View.ControlTable(controlName), enabled)
        Next

    End Sub

    ''' <summary>
    ''' Enables or disables all of the controls on the form. This includes anything on the form except
    ''' the Disabled Function message.
    ''' </summary>
    ''' <param name="enabled">Enable or disable indicator.</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	8/20/2007	Created
    ''' </history>
    Protected Sub SetEnabledAllControls(ByVal enabled As Boolean)

        ' Only direct children of the view are set. The control named exactly
        ' "FuncDisabledMessage" is skipped, so the disabled-function message stays enabled.
        For Each Control As Control In CType(View, Control).Controls

            'We will never disable the DisableFunctionMessage Control
            If Control.Name <> "FuncDisabledMessage" Then
                Control.Enabled = enabled OrElse App.ProgramData.InTestMode
            End If

        Next

    End Sub

    ''' <summary>
    ''' Enables or disables all of the controls contained in the specified array.
    ''' </summary>
    ''' <param name="parentNames">parentNames - the parent control names.</param>
    ''' <param name="enabled">enabled - boolean on/off state.</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	8/20/2007	Created
    ''' </history>
    Protected Sub SetEnabledAllControls(ByVal parentNames() As String, ByVal enabled As Boolean)

        For Each controlName As String In parentNames

            Dim ctl As Control = View.ControlTable(controlName)

            ' Only the direct children of each parent are changed; the parent's own Enabled state
            ' is left as it was.
            For Each c As Control In ctl.Controls
                c.Enabled = enabled OrElse App.ProgramData.InTestMode
            Next

        Next

    End Sub

    ''' <summary>
    ''' Will disable/enable a set of controls depending on the selected index of the controlName.
    ''' </summary>
    ''' <param name="masterCtlName">The master controls name.</param>
    ''' <param name="disabledValue">The selected index value that causes the dependent controls to be disabled.
    ''' </param>
    ''' <param name="dependentControlNames">The array of controls names that are dependent on the master control.
    ''' </param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	2/17/2010	Created
    ''' </history>
    Protected Sub SetEnabledDependency(ByVal masterCtlName As String, ByVal disabledValue As Integer, ByVal ParamArray dependentControlNames() As String)

        Dim value As Integer = GetSelectedIndex(masterCtlName)

        SetEnabled(dependentControlNames, (value <> disabledValue))

    End Sub

    ''' <summary>
    ''' The dependent controls, named by enum members, follow the master: index 0 (off) disables them.
    ''' </summary>
    Protected Sub SetEnabledDependency(ByVal masterCtlName As String, ByVal dependentControls() As [Enum])
        SetEnabledDependency(masterCtlName, 0, dependentControls.Select(Function(c) c.ToString()).ToArray())
    End Sub

    ''' <summary>
    ''' Will disable/enable a control depending on the selected index of the controlName.
    ''' </summary>
    ''' <param name="masterCtlName">The master controls name.</param>
    ''' <param name="disabledValue">The selected index value that causes the dependent control to be disabled.
    ''' </param>
    ''' <param name="dependentControlName">The array of controls names that are dependent on the master control.
    ''' </param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	2/17/2010	Created
    ''' </history>
    Protected Sub SetEnabledDependency(ByVal masterCtlName As String, ByVal disabledValue As Integer, ByVal dependentControlName As String)

        Dim value As Integer = GetSelectedIndex(masterCtlName)
        SetEnabled(dependentControlName, (value <> disabledValue))

    End Sub

    ''' <summary>
    ''' Will disable/enable a control depending on the selected index of the controlName.
    ''' </summary>
    ''' <param name="masterCtlName">The master controls name.</param>
    ''' <param name="disabledValues">The string array of selected values that causes the dependent control to be disabled.
    ''' </param>
    ''' <param name="dependentControlName">A string having the control name of the dependent control.</param>
    ''' <history>
    ''' 	2/15/2012	Added it to take care of mult-values like "3,4"
    ''' </history>
    Protected Sub SetEnabledDependency(ByVal masterCtlName As String, ByVal disabledValues() As String, ByVal dependentControlName As String)

        ' The Integer index is converted implicitly to its decimal string, so the match is exact
        ' string equality against disabledValues. Example: with disabledValues {"3","4"} and
        ' selected index 4, "4" is found and the dependent control is disabled. Each index must be
        ' its own array element, since a single element "3,4" never equals any one index.
        Dim value As String = GetSelectedIndex(masterCtlName)
        Dim retVal = Array.IndexOf(disabledValues, value) > -1
        SetEnabled(dependentControlName, (Not retVal))

    End Sub

    ''' <summary>
    ''' Will disable/enable a set of controls depending on the selected index of the controlName.
    ''' </summary>
    ''' <param name="masterCtlName">The master controls name.</param>
    ''' <param name="disabledValues">The string array of selected values that causes the dependent control to be disabled.
    ''' </param>
    ''' <param name="dependentControlNames">A string array having the control names that are dependent on the master control.</param>
    ''' <history>
    ''' 	2/15/2012	Added it to take care of mult-values like "3,4"
    ''' </history>
    Protected Sub SetEnabledDependency(ByVal masterCtlName As String, ByVal disabledValues() As String, ByVal dependentControlNames() As String)

        ' Same rule as the single-control overload: the index becomes a string, so each disabled
        ' index must be a separate element such as {"3","4"}.
        Dim value As String = GetSelectedIndex(masterCtlName)
        Dim retVal = Array.IndexOf(disabledValues, value) > -1

        SetEnabled(dependentControlNames, (Not retVal))

    End Sub

    ''' <summary>
    ''' Will disable/enable a set of controls depending on the selected index of the controlName, or will disable the list of 
    ''' controls passed based on the parameter.
    ''' </summary>
    ''' <param name="disableAllCtls">If true then disable the list of Controls otherwise use the other parameters to indicate which Controls to disable.</param>
    ''' <param name="masterCtlName">The master controls name.</param>
    ''' <param name="disabledValue">The selected index value that causes the dependent controls to be disabled.
    ''' </param>
    ''' <param name="dependentControlNames">The array of controls names that are dependent on the master control.
    ''' </param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	4/24/2012	Created
    ''' </history>
    Protected Sub SetEnabledDependency(ByVal disableAllCtls As Boolean, ByVal masterCtlName As String, ByVal disabledValue As Integer, ByVal ParamArray dependentControlNames() As String)

        ' Even this forced disable goes through SetEnabled, so in test mode the dependent controls
        ' still end up enabled.
        If disableAllCtls = True Then

            SetEnabled(dependentControlNames, False)

            Exit Sub

        End If

        SetEnabledDependency(masterCtlName, disabledValue, dependentControlNames)

    End Sub

    ''' <summary>
    ''' Will disable/enable a control depending on the current index of the controlName, or will disable the control
    ''' passed based on the parameter.
    ''' </summary>
    ''' <param name="disableAllCtls">If true then disable the list of Controls else use the other parameters to indicate which Controls to disable.</param>
    ''' <param name="masterCtlName">The master controls name.</param>
    ''' <param name="disabledValue">The selected index value that causes the dependent control to be disabled.
    ''' </param>
    ''' <param name="dependentControlName">The array of controls name that is dependent on the master control.
    ''' for visibility.</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	4/24/2012	Created
    ''' </history>
    Protected Sub SetEnabledDependency(ByVal disableAllCtls As Boolean, ByVal masterCtlName As String, ByVal disabledValue As Integer, ByVal dependentControlName As String)

        If disableAllCtls = True Then

            SetEnabled(dependentControlName, False)

            Exit Sub

        End If

        SetEnabledDependency(masterCtlName, disabledValue, dependentControlName)

    End Sub
    ''' <summary>
    ''' Sets the enabled state of a dependant group of controls based on the value of a setting.
    ''' </summary>
    ''' <param name="settingName">A valid setting name (NOT setting key)</param>
    ''' <param name="disabledValues">The setting value or values that cause the controls to be disabled.</param>
    ''' <param name="dependentControlNames">The dependant control names that will be disabled or enabled based on the setting value.</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	10/17/2014	Created.
    ''' </history>
    Protected Sub SetSettingEnabledDependency(ByVal settingName As String, ByVal disabledValues() As String, ByVal dependentControlNames() As String)

        ' The stored setting value is compared by exact string equality. Example: with
        ' disabledValues {"0"}, a stored "0" disables the controls and "1" enables them.
        Dim value As String = App.GetSettingValue(settingName)
        Dim retVal = Array.IndexOf(disabledValues, value) > -1
        SetEnabled(dependentControlNames, (Not retVal))

    End Sub

    ''' <summary>
    ''' Sets a control property on several controls.  Works only with public properties.
    ''' </summary>
    ''' <param name="controls">The array of controls that will use the same property and value.</param>
    ''' <param name="propertyName">The property name.</param>
    ''' <param name="propertyValue">The value of the property.</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	2/17/2010	Created
    ''' </history>
    Protected Sub SetControlProperty(ByVal controls() As String, ByVal propertyName As String, ByVal propertyValue As String)

        For Each ctlName As String In controls
            SetControlProperty(ctlName, propertyName, propertyValue)
        Next

    End Sub

    ''' <summary>
    ''' Sets a control property on a control.  Works only with public properties.
    ''' </summary>
    ''' <param name="controlName">The control to set.</param>
    ''' <param name="propertyName">The property name.</param>
    ''' <param name="propertyValue">The value of the property.</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	2/17/2010	Created
    ''' </history>
    Protected Sub SetControlProperty(ByVal controlName As String, ByVal propertyName As String, ByVal propertyValue As String)

        ' The property is looked up as a public instance property. An unknown name gives Nothing,
        ' and the failure is caught. Convert.ChangeType parses the string with the current
        ' culture; for example, "True" sets a Boolean and "120" sets an Int32 width. Enum
        ' properties cannot be set this way. Errors are only logged and never reach the caller.
        Try

            ' First look for the control on the form.
            Dim controlDetails As Control = View.ControlTable(controlName)

            ' Get its PropertyInfo
            Dim propInfo As System.Reflection.PropertyInfo = (controlDetails.GetType().GetProperty(propertyName, (BindingFlags.Public Or BindingFlags.Instance)))

            ' Convert the value to the control property type prior to setting
            Dim value As Object = CType(Convert.ChangeType(propertyValue, propInfo.PropertyType), Object)

            ' Set its value
            propInfo.SetValue(controlDetails, value, Nothing)

        Catch ex As Exception
            Dim msg As String = String.Format("BaseController.SetControlProperty error.  Control Name - '{0}', Property Name - '{1}' and Property Value - '{2}'.",
                                              controlName, propertyName, propertyValue)
            ex.Data.Add("MyExceptionInfo", msg)
            Me.Log.Error(ex)
        End Try


    End Sub

    ''' <summary>
    ''' Sets the data bindings.
    ''' </summary>
    ''' <param name="controlName">The control name.</param>
    ''' <param name="propertyName">The objects property name.</param>
    ''' <param name="dataSource">The objects data source.</param>
    ''' <param name="dataMember">The objects member that will populate or retrieve the data.</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	2/17/2010	Created
    ''' </history>
    Protected Sub AddDataBinding(ByVal controlName As String, ByVal propertyName As String, ByVal dataSource As Object, ByVal dataMember As String)

        ' WinForms allows only one binding per control property, so binding the same property
        ' twice throws.
        View.ControlTable(controlName).DataBindings.Add(propertyName, dataSource, dataMember)

    End Sub

    ''' <summary>
    ''' Adds the data bindings for an array of objects.
    ''' </summary>
    ''' <param name="controlNames">The array of control names which need their properties set.</param>
    ''' <param name="propertyName">The objects property name.</param>
    ''' <param name="dataSource">The objects data source.</param>
    ''' <param name="dataMember">The objects member that will populate or retrieve the data.</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	2/17/2010	Created
    ''' </history>
    Protected Sub AddDataBinding(ByVal controlNames() As String, ByVal propertyName As String, ByVal dataSource As Object, ByVal dataMember As String)

        For Each ctlName As String In controlNames
            AddDataBinding(ctlName, propertyName, dataSource, dataMember)
        Next

    End Sub

    ''' <summary>
    ''' Adds a Rule to the Rules Hashtable.
    ''' </summary>
    ''' <param name="controlName">The controlName.</param>
    ''' <param name="rule">The rule to be added.</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	8/11/2009	Created
    ''' </history>
    Protected Sub AddRule(ByVal controlName As String, ByVal rule As RuleDelegate)

        Rules.Add(controlName, rule)

    End Sub

    ''' <summary>
    ''' Sends a value to the device and saves it.  It also updates the screen.
    ''' </summary>
    ''' <param name="controlName">The controlName that this goes with.</param>
    ''' <param name="value">The value to send.</param>
    ''' <param name="updateView">Sends a value to the device and saves it.  It also updates the screen.</param>
    ''' <param name="forceUpdate">Typically the value is not sent if the current value in memory is the same as the new
    ''' one.  This forces it to send.</param>
    ''' <returns>True if success, False if failed.</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	2/3/2009	Created
    ''' </history>
    Protected Function SetValue(ByVal controlName As String, ByVal value As String, Optional ByVal updateView As Boolean = True, Optional ByVal forceUpdate As Boolean = False) As Boolean

        ' Uses the view's own name and suffix to find the screen object for the control.
        Return SetValue(CType(View, Control).Name, controlName, value, updateView, forceUpdate, View.ViewNameSuffix)

    End Function

    ''' <summary>
    ''' Same as the String form, for a value of another type (such as a number), sent as its text.
    ''' </summary>
    Protected Function SetValue(ByVal controlName As String, ByVal value As Object, ByVal updateView As Boolean, ByVal forceUpdate As Boolean) As Boolean
        Return SetValue(controlName, Convert.ToString(value, Globalization.CultureInfo.InvariantCulture), updateView, forceUpdate)
    End Function

    ''' <summary>
    ''' Sends a value to the device and saves it.  It also updates the screen.
    ''' </summary>
    ''' <param name="viewName">The view name that this goes with.</param>
    ''' <param name="controlName">The controlName that this goes with.</param>
    ''' <param name="value">The value to send.</param>
    ''' <param name="updateView">Sends a value to the device and saves it.  It also updates the screen.</param>
    ''' <param name="forceUpdate">Typically the value is not sent if the current value in memory is the same as the new
    ''' one.  This forces it to send.</param>
    ''' <param name="viewNameSuffix">The view name suffix that is associated with this control.</param>
    ''' <param name="SendWhileNotInLiveMode">If true the data will be send even if the device is not in live mode default is false</param> '<V3.9.1.0>
    ''' <returns>True if success, False if failed.</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	2/3/2009	Created
    ''' 	10/09/2013  Modified to update the setting of NewCommunication Tab On CommSetup Screen 
    '''     9/28/2017   Modified Default parms and passed SendWhileNotInLiveMode to SaveAndSendDataToDevice
    '''</history>
    Protected Function SetValue(ByVal viewName As String, ByVal controlName As String, ByVal value As String, _
                                Optional ByVal updateView As Boolean = True, _
                                Optional ByVal forceUpdate As Boolean = False, _
                                Optional ByVal viewNameSuffix As String = "", _
                                Optional SendWhileNotInLiveMode As Boolean = False) As Boolean
        Try

            Dim scrnObjItem As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(viewName, controlName, viewNameSuffix)
            Dim key As String = String.Empty
            Dim settingName As String = String.Empty

            If scrnObjItem IsNot Nothing AndAlso scrnObjItem.HasValidSettingItem = True Then

                scrnObjItem.InsertSettingGroupInfo(key, settingName, _app.SettingGroup(True))

                Dim currentValue As String = _app.GetSettingValue(settingName)

                ' The comparison is on strings, so a stored "1.0" and a new "1" count as different
                ' and are sent. When forceUpdate is True the value is sent and saved even if it
                ' equals the stored one.
                If forceUpdate Or (currentValue <> value) Then

                    Log.DebugFormat("[IxsaTroPlus] Sending Value: key={0} val={1} settingName={2}", New Object() {key, value, settingName})


                    ' Passing True here saves the value only after the device reports success; a
                    ' failed send leaves the stored setting unchanged.
                    Dim successful As Boolean = SaveAndSendDataToDevice(value, key, True, SendWhileNotInLiveMode)

                    ' ViewActive is cleared while the controls are redrawn and then set to True,
                    ' not back to its earlier value. The redraw runs whether or not the send
                    ' succeeded, and only once the controller is Initialized.
                    ViewActive = False

                    If (updateView AndAlso Initialized) Then
                        UpdateAllControls()
                    End If

                    ViewActive = True

                    Return successful

                End If

            End If

            ' Reached when the control has no screen object, has no valid setting, or the value is
            ' unchanged. No send is attempted, and the result is True.
            Return True 'If we are at this point then there is no need to send data to the device.

        Catch ex As Exception
            ' After logging, control falls out of the Try, so the function returns False, the
            ' default value of a Boolean function.
            Me.Log.ErrorFormat("BaseController.SetValue Failed: {0}", ex.Message)
            Me.Log.Error(ex)
        End Try

    End Function

    ''' <summary>
    ''' Sets the value to the device and to the screen.  An array of controls can be defined so that they all receive the same
    ''' value.
    ''' </summary>
    ''' <param name="controlNames">An array of control names.</param>
    ''' <param name="value">The value to set.</param>
    ''' <param name="updateView">True to update the form.  False if you do not.</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	2/3/2009	Created
    ''' </history>
    Protected Sub SetValue(ByVal controlNames() As String, ByVal value As String, Optional ByVal updateView As Boolean = True)

        ' Each control is sent separately and the individual results are discarded.
        For Each controlName As String In controlNames
            SetValue(controlName, value, updateView)
        Next

    End Sub

    ''' <summary>
    ''' Sets the focus to a specific control.
    ''' </summary>
    ''' <param name="controlName"></param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	4/6/2010	Created
    ''' </history>
    Protected Sub SetFocusToControl(ByVal controlName As String)

        Dim ctl As Control = View.ControlTable(controlName)

        ' Focus is requested only for an enabled control that can take focus; otherwise the call
        ' does nothing.
        If ctl IsNot Nothing AndAlso ctl.Enabled AndAlso ctl.CanFocus Then ctl.Focus()

    End Sub

    ''' <summary>
    ''' Sets all of the controls Width to the max width.
    ''' </summary>
    ''' <param name="controls">The array of controls.</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	4/6/2010	Created
    ''' </history>
    Protected Sub SetToMaxWidth(ByVal ParamArray controls() As Control)

        ' Called from another thread, the method re-enters itself on the UI thread through Invoke
        ' and waits there. All control changes happen on the UI thread.
        If View.InvokeRequired Then

            View.Invoke(New SetToMaxWidthDelegate(AddressOf SetToMaxWidth), New Object() {controls})

        Else

            ' Controls only ever grow. Widths 80, 120 and 95 all become 120.
            Dim maxWidth As Integer = 0

            For Each ctl As Control In controls
                maxWidth = Math.Max(ctl.Width, maxWidth)
            Next

            For Each ctl As Control In controls
                ctl.Width = maxWidth
            Next

        End If

    End Sub

    ''' <summary>
    ''' Sets all of the controls Width to the max width.
    ''' </summary>
    ''' <param name="controlNames">The array of control names.</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	4/6/2010	Created
    ''' </history>
    Protected Sub SetToMaxWidth(ByVal ParamArray controlNames() As String)

        ' An empty name list declares a bound of -1, which gives a zero-length array, so nothing
        ' is resized.
        Dim controls(controlNames.Length - 1) As Control

        For index As Integer = 0 To controlNames.Length - 1
            controls(index) = View.ControlTable(controlNames(index))
        Next

        SetToMaxWidth(controls)

    End Sub

    ''' <summary>
    ''' Sets the vertical control spacing in a container control.
    ''' </summary>
    ''' <param name="dependentCtlName">The name of the container control that holds the items.</param>
    ''' <param name="gapsize">Is how far of a gap there will be between each control.</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	4/6/2010	Created
    ''' </history>
    Protected Sub SetHorizontalSpacingInContainer(ByVal dependentCtlName As String, ByVal gapsize As Integer)

        Dim nextPos As Integer = 0
        Dim startPos As Integer = gapsize

        For Each ctl As Control In View.ControlTable(dependentCtlName).Controls

            ' Children are stacked at gapsize steps in the order of the Controls collection,
            ' starting one gap from the top, whatever their own height. Example: gapsize 20 with
            ' three children gives tops 20, 40 and 60.
            ctl.Top = (nextPos * gapsize) + startPos
            nextPos += 1

        Next

        ' The height leaves one gap below the last slot plus one pixel: 20 * (3 + 1) + 1 = 81. An
        ' empty container gets gapsize + 1.
        View.ControlTable(dependentCtlName).Height = (gapsize * (nextPos + 1)) + 1

    End Sub

    ''' <summary>
    ''' Sets the left property of a group of controls in relation to the dependent control.
    ''' </summary>
    ''' <param name="controls">The array of controls to adjust.</param>
    ''' <param name="dependentCtl">The dependent control.</param>
    ''' <param name="gapSize">The size of the gap between the controls.  Default 16.</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	4/6/2010	Created
    ''' </history>
    Protected Sub SetLeft(ByVal controls() As Control, ByVal dependentCtl As Control, Optional ByVal gapSize As Integer = 16)

        If View.InvokeRequired() Then

            View.Invoke(New SetLeftDelegate(AddressOf SetLeft), New Object() {controls, dependentCtl, gapSize})

        Else

            ' Every control gets the same Left, forming a column beside the dependent control. A
            ' Left of 10, Width of 100 and gap of 16 give 126.
            Dim pos As Integer = dependentCtl.Left + dependentCtl.Width + gapSize

            For Each ctl As Control In controls
                ctl.Left = pos
            Next

        End If

    End Sub

    ''' <summary>
    ''' Sets the left property of a group of controls in relation to the dependent control.
    ''' </summary>
    ''' <param name="controlNames">An array of control names to adjust.</param>
    ''' <param name="dependentCtlName">The name of the dependent control.</param>
    ''' <param name="gapSize">The size of the gap between the controls.  Default 16.</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	4/6/2010	Created
    ''' </history>
    Protected Sub SetLeft(ByVal controlNames() As String, ByVal dependentCtlName As String, Optional ByVal gapSize As Integer = 16)

        Dim controls(controlNames.Length - 1) As Control

        For index As Integer = 0 To controlNames.Length - 1
            controls(index) = View.ControlTable(controlNames(index))
        Next

        SetLeft(controls, View.ControlTable(dependentCtlName), gapSize)

    End Sub

    ''' <summary>
    ''' Sets the left property of a group of controls in relation to the dependent control with the largest left property.
    ''' </summary>
    ''' <param name="controlNames">An array of control names to adjust.</param>
    ''' <param name="dependentCtlNames">The name of the dependent control(s).</param>
    ''' <param name="gapSize">The size of the gap between the controls.  Default 16.</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	1/6/2011	Created
    ''' </history>
    Protected Sub SetLeft(ByVal controlNames() As String, ByVal dependentCtlNames() As String, Optional ByVal gapSize As Integer = 16)

        Dim maxWidth As Integer = 0
        Dim dependentCtlName As String = String.Empty

        For Each candidateName As String In dependentCtlNames

            Dim ctl As Control = View.ControlTable(candidateName)
            ' The right edge decides. Example: A at Left 10, Width 100 ends at 110, and B at Left
            ' 50, Width 80 ends at 130, so B is chosen and the controls go to 130 + 16 = 146. On a
            ' tie the first name wins because the test is strict.
            Dim candidateWidth As Integer = ctl.Width + ctl.Left

            If candidateWidth > maxWidth Then

                maxWidth = candidateWidth

                dependentCtlName = ctl.Name

            End If

        Next

        ' If no candidate has a right edge above zero, including an empty list, the name passed on
        ' is empty.
        SetLeft(controlNames, dependentCtlName, gapSize)

    End Sub

    ''' <summary>
    ''' Sets the top property of a group of controls in relation to the dependent control.
    ''' </summary>
    ''' <param name="controls">The array of controls to adjust.</param>
    ''' <param name="dependentCtl">The dependent control.</param>
    ''' <param name="gapSize">The size of the gap between the controls.  Default 16.</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	4/6/2010	Created
    ''' </history>
    Protected Sub SetTop(ByVal controls() As Control, ByVal dependentCtl As Control, Optional ByVal gapSize As Integer = 16)

        If View.InvokeRequired() Then

            View.Invoke(New SetTopDelegate(AddressOf SetTop), New Object() {controls, dependentCtl, gapSize})

        Else

            ' Every control gets the same Top below the dependent control. A Top of 40, Height of
            ' 23 and gap of 16 give 79.
            Dim pos As Integer = dependentCtl.Top + dependentCtl.Height + gapSize

            For Each ctl As Control In controls
                ctl.Top = pos
            Next

        End If

    End Sub

    ''' <summary>
    ''' Sets the top property of a group of controls in relation to the dependent control.
    ''' </summary>
    ''' <param name="controlNames">An array of control names to adjust.</param>
    ''' <param name="dependentCtlName">The name of the dependent control.</param>
    ''' <param name="gapSize">The size of the gap between the controls.  Default 16.</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	4/6/2010	Created
    ''' </history>
    Protected Sub SetTop(ByVal controlNames() As String, ByVal dependentCtlName As String, Optional ByVal gapSize As Integer = 16)

        Dim controls(controlNames.Length - 1) As Control

        For index As Integer = 0 To controlNames.Length - 1
            controls(index) = View.ControlTable(controlNames(index))
        Next

        SetTop(controls, View.ControlTable(dependentCtlName), gapSize)

    End Sub

    ''' <summary>
    ''' Sets the top property of a group of controls in relation to the dependent control with the largest top property.
    ''' </summary>
    ''' <param name="controlNames">An array of control names to adjust.</param>
    ''' <param name="dependentCtlNames">The name of the dependent control(s).</param>
    ''' <param name="gapSize">The size of the gap between the controls.  Default 16.</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	1/6/2011	Created
    ''' </history>
    Protected Sub SetTop(ByVal controlNames() As String, ByVal dependentCtlNames() As String, Optional ByVal gapSize As Integer = 16)

        Dim maxHeight As Integer = 0
        Dim dependentCtlName As String = String.Empty

        For Each candidateName As String In dependentCtlNames

            Dim ctl As Control = View.ControlTable(candidateName)
            ' The bottom edge (Top + Height) decides, with the same first-wins tie rule and the
            ' same empty-name outcome as SetLeft.
            Dim candidateHeight As Integer = ctl.Height + ctl.Top

            If candidateHeight > maxHeight Then

                maxHeight = candidateHeight

                dependentCtlName = ctl.Name

            End If

        Next

        SetTop(controlNames, dependentCtlName, gapSize)

    End Sub

    ''' <summary>
    ''' Sets the side description used in the numeric text box and label control.
    ''' </summary>
    ''' <param name="ctl">The numeric text box and label control.</param>
    ''' <param name="sideDescription">The side description to use.</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	4/6/2010	Created
    ''' </history>
    Protected Sub SetSideDescription(ByVal ctl As Control, ByVal sideDescription As String)

        Dim numTBtl As NumericTextBoxAndLabel = CType(ctl, NumericTextBoxAndLabel)

        ' The side label is turned on before its text is set. A control of any other type fails
        ' the cast.
        numTBtl.UseSideLabel = True

        numTBtl.SideDescription = sideDescription

    End Sub

    ''' <summary>
    ''' Sets the side description used in the numeric text box and label control.
    ''' </summary>
    ''' <param name="contolName">The controls name.</param>
    ''' <param name="sideDescription">The side description to use.</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	4/6/2010	Created
    ''' </history>
    Protected Sub SetSideDescription(ByVal contolName As String, ByVal sideDescription As String)

        SetSideDescription(View.ControlTable(contolName), sideDescription)

    End Sub

    ''' <summary>
    ''' Sets the side description used in the numeric text box and label control for an array of controls.
    ''' </summary>
    ''' <param name="contolNames">The controls name array.</param>
    ''' <param name="sideDescription">The side description to use.</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	4/6/2010	Created
    ''' </history>
    Protected Sub SetSideDescription(ByVal contolNames() As String, ByVal sideDescription As String)

        For Each name As String In contolNames
            SetSideDescription(name, sideDescription)
        Next name

    End Sub

    ''' <summary>
    ''' Sets the readonly property for a control.
    ''' </summary>
    ''' <param name="controlName">The control.</param>
    ''' <param name="readOnly">The boolean state.</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	2/3/2009	Created
    ''' </history>
    Protected Sub SetReadOnly(ByVal controlName As String, ByVal [readOnly] As Boolean)

        Dim ctl As Control = View.ControlTable(controlName)

        ' Only the two text box types are handled; any other control type is ignored without
        ' error.
        Select Case True

            Case TypeOf ctl Is BaslerTextBoxAndLabel
                CType(ctl, BaslerTextBoxAndLabel).TextBoxReadOnly = [readOnly]
            Case TypeOf ctl Is NumericTextBoxAndLabel
                CType(ctl, NumericTextBoxAndLabel).TextBoxReadOnly = [readOnly]

        End Select

    End Sub

    ''' <summary>
    ''' Sets the readonly property for a group of controls.
    ''' </summary>
    ''' <param name="contolNames">The array of control names.</param>
    ''' <param name="readOnly">The boolean state.</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	2/3/2009	Created
    ''' </history>
    Protected Sub SetReadOnly(ByVal contolNames() As String, ByVal [readOnly] As Boolean)

        For Each name As String In contolNames
            SetReadOnly(name, [readOnly])
        Next name

    End Sub

    ''' <summary>
    ''' A method to set the bit control with the output bit.
    ''' </summary>
    ''' <param name="contolName">The bit control name.</param>
    ''' <param name="bit">The bit value to set.</param>
    ''' <remarks></remarks>
    ''' <history>6/13/2007</history>
    Protected Sub SetBit(ByVal contolName As String, ByVal bit As Integer)

        CType(View.ControlTable(contolName), BaslerLEDAndLabel).Bit = bit

    End Sub

    ''' <summary>
    ''' Sets the out of range value.
    ''' </summary>
    ''' <param name="contolName">The name of the meter value control.</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	8/29/2006	Created
    ''' </history>
    Protected Sub SetOutOfRangeValue(ByVal contolName As String, ByVal outOfRangeValue As String)

        CType(View.ControlTable(contolName), BaslerMeterValue).OutOfRangeValue = outOfRangeValue

    End Sub

    ''' <summary>
    ''' Sets the out of range values.
    ''' </summary>
    ''' <param name="contolNames">The array of names of the meter value control.</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	8/29/2006	Created
    ''' </history>
    Protected Sub SetOutOfRangeValue(ByVal contolNames() As String, ByVal outOfRangeValue As String)

        For Each contolName As String In contolNames

            SetOutOfRangeValue(contolName, outOfRangeValue)

        Next

    End Sub

    ''' <summary>
    ''' This function changes the list of items in a combo box control.
    ''' </summary>
    ''' <param name="controlName"></param>
    ''' <param name="items"></param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	2/3/2009	Created
    ''' 	11/29/2010	Modified to preserve the current index unless that index is no longer available.
    ''' 	7/7/2011	Resize drop down list width to fit longest string to display
    ''' 	6/9/2017    Added optional AdjustComboBoxWidth parameter.
    '''     6/9/2017    Calling UpdateColumnData to update the column width when combox value changes.
    ''' </history>
    Protected Sub ChangeComboBoxItems(ByVal controlName As String, ByVal items() As String, ByVal startIndex As Integer, Optional ByVal adjustWidth As Boolean = True)

        Dim ctl As Control = View.ControlTable(controlName)
        Dim cbItems As IComboBox = CType(ctl, IComboBox)
        Dim index As Integer = startIndex

        For Each NewItem As String In items

            ' Items are overwritten in place, not appended. With startIndex 2 and two items, slots
            ' 2 and 3 are replaced. The selected index is not changed here.
            cbItems.Items(index) = NewItem
            index += 1

        Next

        ' UpdateColumnData is called only when the parent implements IResizingParentControl; other
        ' parents are left untouched.
        If adjustWidth Then
            cbItems.AdjustComboBoxWidth()
            '<V15.0.4.0>
            If TypeOf cbItems.Parent Is IResizingParentControl Then
                CType(cbItems.Parent, IResizingParentControl).UpdateColumnData(ctl)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Resets the list of items in a combo box control.
    ''' </summary>
    ''' <param name="controlName">The combobox control name.</param>
    ''' <param name="newIndex">The new selected index.</param>
    ''' <param name="adjustWidth">A boolean indicating if the width of the control should be adjusted to fit the largest item.</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	2/3/2009	Created
    ''' 	8/22/2011	Added de-activate of the Initialize flag.
    ''' 	11/1/2011	Added call to UpdateComboBoxControlData to allow the derived controllers to
    '''                 override update this data.
    ''' 	12/22/2011	Added UpdateContainerSize()
    ''' 	12/23/2011	Moved the call to UpdateContainerSize() outside the Initialized section.
    ''' </history>
    Protected Sub ResetComboBoxItems(ByVal controlName As String, ByVal newIndex As Integer, Optional ByVal adjustWidth As Boolean = True)

        ' Cases 875, 3684 - Initialize flag needs to get set to false to prevent update logic recursive upd of device.
        Dim ctl As Control = View.ControlTable(controlName)
        Dim v As IComboBox = CType(ctl, IComboBox)

        Dim oldInitState As Boolean = Me.Initialized

        Try
            ' The previous Initialized value is restored in Finally, not forced to True, so nested
            ' calls keep the outer state even when the update throws.
            Me.Initialized = False

            UpdateComboBoxControlData(ctl, v)

            CType(View.ControlTable(controlName), IComboBox).SelectedIndex = newIndex
        Finally

            Me.Initialized = oldInitState
        End Try

        ' Width adjustment runs after Initialized is restored and outside the Try.
        ' UpdateContainerSize is called after UpdateColumnData, so the container is sized from the
        ' updated column.
        If adjustWidth Then

            v.AdjustComboBoxWidth()

            Dim parentContainer = TryCast(v.Parent, IResizingParentControl)

            If parentContainer IsNot Nothing Then
                parentContainer.UpdateColumnData(ctl)   '<V15.0.4.0>
                parentContainer.UpdateContainerSize()
            End If


        End If

    End Sub
#End Region 'Methods

End Class
