' Keeps a device's registered (fast) metering list in step with the metering views that are open.
' Each view's keys are gathered from its controller and its controls into a MeterKeys set. High,
' Medium and Low keys go to the device as hex-encoded add or remove settings, and the set is
' stored in _dictKeys under the view's name. Custom keys are never sent to the device; they are
' merged across all stored sets and handed to the real-time service. With registered binary
' points, all registered views share one sorted point list, and UpdateBinaryPoints uses its order
' to place the device's returned bits into the all-binary-points field.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Text
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary.MainFormCE
Imports Basler.TracerX
Imports Basler.Utilities
Partial Public Class RegisteredMeteringController
    ''' <summary>
    ''' Set by Initialize and read by every other member, so Initialize must run first.
    ''' </summary>
    Private _app As IApplication
    ''' <summary>
    ''' Stays Nothing when the app does not implement IRegisteredMetering;
    ''' IsRegisteredMeteringEnabled and the guards in Connect, Reset and ClearRegisteredMetering
    ''' test for that.
    ''' </summary>
    Private _regMtrApp As IRegisteredMetering
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.MainLibrary.RegisteredMeteringController")
    ''' <summary>
    ''' Registered key sets per view, keyed by GetViewKey ("Name.Suffix"), plus the "Global" entry
    ''' from RegisterGlobalKeys; the Custom keys of all entries feed UpdateCustomRealTimeKeys.
    ''' </summary>
    Private ReadOnly _dictKeys As New Dictionary(Of String, MeterKeys)
    ''' <summary>
    ''' Cache of each custom key's data type, filled on first lookup; ClearRegisteredMetering leaves
    ''' it intact, so a key's type is resolved once.
    ''' </summary>
    Private ReadOnly _dictKeysAndType As New Dictionary(Of String, DeviceDataType)
    ''' <summary>
    ''' Used as a set of every binary point index registered so far (the value is just 1);
    ''' unregistering a view does not remove its points, only ClearRegisteredMetering empties it.
    ''' </summary>
    Private ReadOnly _dictBPI As New Dictionary(Of Integer, Integer)
    ''' <summary>
    ''' Point indexes in the order the device last accepted; position i in the device's reply
    ''' belongs to element i here. Guarded by _syncObject.
    ''' </summary>
    Private ReadOnly _sortedBpiList As New List(Of Integer)
    ''' <summary>
    ''' Staged point list built by RegisterBinaryPoints and promoted to _sortedBpiList only after
    ''' the device accepts it.
    ''' </summary>
    Private ReadOnly _workingBpiList As New List(Of Integer)
    ''' <summary>
    ''' True while a view registration is being sent, so UpdateBinaryPoints does not merge against a
    ''' list that may be about to change.
    ''' </summary>
    Private _registeringBPIs As Boolean
    ''' <summary>
    ''' Lock shared by the staging in RegisterBinaryPoints, the list swap in RegisterMeteringView
    ''' and the merge in UpdateBinaryPoints.
    ''' </summary>
    Private ReadOnly _syncObject As New Object
    Private _SuppressStatusDialogs As Boolean = False

    ''' <summary>
    ''' Only High, Medium, Low and Custom are distinct values here; every other name is an alias for
    ''' one of them. High, Medium and Low reach the device through separate add and remove keys,
    ''' while Custom keys only feed the real-time custom reads.
    ''' </summary>
    Public Enum MeteringPriority
        High
        Medium
        Low
        Custom
        ' Names the device plug-ins use. Never registers nothing: MeterKeys.Add has no case for it.
        Never = 4
        Critical = High
        Immediate = High
        AlwaysQueried = High
        MedHi = High
        Normal = Medium
        [Default] = Medium
        Med = Medium
        Screen = Medium
        Controller = Medium
        Identification = Low
        UserDefinedKey = Custom
    End Enum

    ''' <summary>
    ''' Four sets of setting keys, one per priority; the Integer values are placeholders and only
    ''' the dictionary keys matter.
    ''' </summary>
    Public Class MeterKeys
        Friend HighKeys As New Dictionary(Of String, Integer)
        Friend MediumKeys As New Dictionary(Of String, Integer)
        Friend LowKeys As New Dictionary(Of String, Integer)
        Friend CustomKeys As New Dictionary(Of String, Integer)

        Public Sub Add(ByVal key As String, Optional ByVal priority As MeteringPriority = MeteringPriority.High)
            ' The key must be a numeric string, or CLng throws. Zero and negative keys are
            ' dropped, and repeated keys collapse because the dictionaries serve as sets.
            If CLng(key) > 0 Then
                Select Case priority
                    Case MeteringPriority.High
                        HighKeys(key) = 1
                    Case MeteringPriority.Medium
                        MediumKeys(key) = 1
                    Case MeteringPriority.Low
                        LowKeys(key) = 1
                    Case MeteringPriority.Custom
                        CustomKeys(key) = 1
                End Select
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Stores the app and, only when it implements IRegisteredMetering, its metering interface;
    ''' calling it again replaces both without touching the registered keys.
    ''' </summary>
    Public Sub Initialize(ByVal app As IApplication)
        _app = app
        If TypeOf app Is IRegisteredMetering Then
            _regMtrApp = CType(app, IRegisteredMetering)
        End If
    End Sub

    Public Sub Connect()
        ' Custom reads are switched off, the custom real-time key list is emptied, reads are
        ' switched back on, and only then is metering initialized on the device, so no custom key
        ' left from an earlier session is polled. The local key sets are not cleared here.
        If _regMtrApp IsNot Nothing AndAlso _regMtrApp.SupportsRegisteredMetering AndAlso _app.IsConnected Then
            Using log.VerboseCall()
                'disable reading of any existing custom keys
                _app.ServiceManager.DisableCustomReads = True
                _app.ServiceManager.UpdateCustomRealTimeKeys(New List(Of String), New List(Of DeviceDataType))
                _app.ServiceManager.DisableCustomReads = False

                'setup the meter app
                _regMtrApp.InitializeRegisteredMetering()
            End Using
        End If
    End Sub

    Public Sub Reset()
        If _regMtrApp IsNot Nothing AndAlso _app.IsConnected Then
            ' Writes "1" to the reset key, then reloads the custom real-time key list from the
            ' app's own GetCustomRealTimeKeys rather than from _dictKeys. Nothing happens when the
            ' reset key is blank, and the local key sets and point lists are left as they are.
            Dim resetKey As String = _regMtrApp.ResetFastMeteringKey
            If Not String.IsNullOrWhiteSpace(resetKey) Then
                _app.SaveAndSendDataToDevice(1.ToString, resetKey, Nothing, String.Empty, False, False, False, True, False, False)
                ResetCustomRealTimeKeys()
            End If
        End If
    End Sub

    ''' <summary>
    ''' When True, SendKeysToDevice never shows its wait dialog, even for callers that ask for one.
    ''' </summary>
    Public Property SuppressStatusDialogs As Boolean
        Get
            Return _SuppressStatusDialogs
        End Get
        Set(value As Boolean)
            _SuppressStatusDialogs = value
        End Set
    End Property

    Public Sub ClearRegisteredMetering()
        If _regMtrApp IsNot Nothing AndAlso _regMtrApp.SupportsRegisteredMetering AndAlso _app.IsConnected Then
            Dim clearKey As String = _regMtrApp.ClearFastMeteringKey
            If Not String.IsNullOrWhiteSpace(clearKey) Then
                _app.SaveAndSendDataToDevice(1.ToString, clearKey, Nothing, String.Empty, False, False, False, True, False, False)
            End If
        End If

        ' The local sets are emptied whether or not the clear key was sent or accepted, so the
        ' next view registration starts its binary point list from scratch.
        _dictBPI.Clear()
        _dictKeys.Clear()
        _sortedBpiList.Clear()
        _workingBpiList.Clear()
    End Sub

    ' Register keys that should be polled at all times.
    Public Sub RegisterGlobalKeys(ByVal keys As IEnumerable(Of String), Optional ByVal priority As MeteringPriority = MeteringPriority.High)
        Dim metrKeys As MeterKeys = Nothing
        ' Keys accumulate: an existing Global set is extended in place, and the whole set, old
        ' keys included, is sent again on each call.
        If Not _dictKeys.TryGetValue("Global", metrKeys) Then
            metrKeys = New MeterKeys
        End If
        ' A non-numeric key throws out of this method before anything is sent.
        Array.ForEach(keys.ToArray, Sub(key) metrKeys.Add(key, priority))

        Dim settings As New ArrayList
        Dim values As New ArrayList
        BuildSettingKeyList(metrKeys, settings, values, _regMtrApp.AddFastMeteringHighKey, _regMtrApp.AddFastMeteringMedKey, _regMtrApp.AddFastMeteringLowKey)
        Dim e As New CancelEventArgs With {.Cancel = False}
        ' With no High, Medium or Low keys (only Custom ones, say) nothing is sent, Cancel stays
        ' False, and the set is still stored and its custom keys still pushed.
        If settings.Count > 0 Then
            SendKeysToDevice(values, settings, e, True, "Registering global keys")
        End If
        If Not e.Cancel Then
            _dictKeys("Global") = metrKeys
            UpdateCustomRealTimeKeys(metrKeys)
        End If
    End Sub

    Public Sub RegisterMeteringViews(ByVal controllers As System.Collections.IEnumerable)
        If _regMtrApp IsNot Nothing AndAlso _regMtrApp.SupportsRegisteredMetering Then
            Using wv As New WaitView
                Dim mainText As String = MLString.ml_string(5024, "Metering Key Registration")
                Dim subtext As String = MLString.ml_string(5025, "Registering keys for open metering views")
                wv.Initialize(mainText, subtext, "*EMPTY*", False, 100, 1, True, _
                             Sub(closeFormDelegate As WaitView.CloseFormDelegate, statusView As IStatusView, statusArgs As Object)
                                 ' The earlier pause state is restored in Finally rather than
                                 ' forced to False, so a caller that had already paused the
                                 ' service keeps it paused; the dialog is closed there even when a
                                 ' registration throws.
                                 Dim saveSubscribePauseState As Boolean = _app.ServiceManager.PauseRealTimeService
                                 Try
                                     _app.ServiceManager.PauseRealTimeService = True

                                     ' Each item of the untyped collection is cast to
                                     ' BaseMeterController, so an item of any other type throws.
                                     For Each controller As BaseMeterController In controllers
                                         ' False is passed for showStatusView so no nested wait
                                         ' dialog opens; the loop stops at the first view the
                                         ' device rejects, leaving the views after it
                                         ' unregistered.
                                         If Not RegisterMeteringView(controller, False) Then
                                             Exit For
                                         End If
                                     Next
                                 Finally
                                     _app.ServiceManager.PauseRealTimeService = saveSubscribePauseState
                                     closeFormDelegate.Invoke()
                                 End Try
                             End Sub,
                             Nothing, False)
                wv.UseWaitCursor = True
                wv.ShowDialog(Nothing)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Registers one view with its own wait dialog, unless SuppressStatusDialogs is set.
    ''' </summary>
    Public Sub RegisterMeteringView(ByVal controller As BaseMeterController)
        RegisterMeteringView(controller, True)
    End Sub

    Public Sub UnRegisterMeteringView(ByVal controller As BaseMeterController)
        UnRegisterMeteringView(controller, True)
    End Sub

    ''' <summary>
    ''' Appends one setting per non-empty priority, paired by index with its hex-encoded key list,
    ''' using the caller's add or remove setting keys; Custom keys are left out. Example: two High
    ''' keys and one Low key give keyList {highKey, lowKey} and two value strings.
    ''' </summary>
    Private Sub BuildSettingKeyList(ByVal keys As MeterKeys, ByVal keyList As ArrayList, ByVal values As ArrayList, ByVal highKey As String, ByVal mediumKey As String, ByVal lowKey As String)
        If keys.HighKeys.Count > 0 Then
            keyList.Add(highKey)
            values.Add(ParseSettings(keys.HighKeys.Keys))
        End If
        If keys.MediumKeys.Count > 0 Then
            keyList.Add(mediumKey)
            values.Add(ParseSettings(keys.MediumKeys.Keys))
        End If
        If keys.LowKeys.Count > 0 Then
            keyList.Add(lowKey)
            values.Add(ParseSettings(keys.LowKeys.Keys))
        End If
    End Sub

    ''' <summary>
    ''' Follows setting key to setting name to screen-object id, then looks the object up in the
    ''' active configuration data.
    ''' </summary>
    Private Function GetScreenObjectItem(ByVal settingKey As String) As ScreenObjectCollection.ScreenObjectItem
        Dim name As String = _app.GetSettingName(settingKey)
        Dim objName As String = _app.Dac.SettingNames(name).ObjectId
        Return _app.Dac.ScreenObjects(objName, _app.ActiveCCData)
    End Function

    ''' <summary>
    ''' A view named Meter with suffix 2 gives "Meter.2"; String.Join treats a missing suffix as
    ''' empty. No view gives an empty key, which UnRegisterMeteringView treats as nothing to remove.
    ''' </summary>
    Private Function GetViewKey(ByVal controller As BaseController) As String
        Dim retVal As String = String.Empty
        If controller.View IsNot Nothing Then
            retVal = String.Join(".", {controller.View.Name, controller.View.ViewNameSuffix})
        End If
        Return retVal
    End Function

    ''' <summary>
    ''' True only when the app implements IRegisteredMetering and reports support; callers check the
    ''' connection separately.
    ''' </summary>
    Private Function IsRegisteredMeteringEnabled() As Boolean
        Dim retVal As Boolean = False
        If _regMtrApp IsNot Nothing Then
            retVal = _regMtrApp.SupportsRegisteredMetering
        End If
        Return retVal
    End Function

    ''' <summary>
    ''' Point indexes become eight hex digits each, concatenated in list order: {3, 5, 12} gives
    ''' "00000003000000050000000C". The IsNumeric test always passes for an Integer.
    ''' </summary>
    Private Function ParseSettings(ByVal keys As IEnumerable(Of Integer)) As String
        Dim sb As New StringBuilder
        For Each key As Integer In keys
            If IsNumeric(key) Then
                sb.Append(String.Format("{0:X8}", key))
            End If
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Each numeric key becomes eight upper-case hex digits, all concatenated: "12" and "300" give
    ''' "0000000C0000012C". Non-numeric keys are skipped.
    ''' </summary>
    Private Function ParseSettings(ByVal keys As IEnumerable(Of String)) As String
        Dim sb As New StringBuilder
        For Each key As String In keys
            If IsNumeric(key) Then
                sb.Append(String.Format("{0:X8}", CUInt(key)))
            End If
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Stages the registered binary points with this view's added: the points its controls on the
    ''' all-binary-points setting name (ControlSpecificData) and those its controller registers. The
    ''' register key goes out with the whole sorted point list; the staged order replaces the current
    ''' one once the device accepts it.
    ''' </summary>
    Private Sub RegisterBinaryPoints(ByVal controller As BaseMeterController, ByVal settings As ArrayList, ByVal values As ArrayList)
        Dim points As New List(Of Integer)
        ' The controller may seed the list with points of its own before the controls are scanned.
        controller.RegisterAdditionalBinaryPointsStart(points)
        For Each ctl As Control In controller.View.ControlTable.Items
            ' Only controls bound to the all-binary-points setting and naming a point in
            ' ControlSpecificData contribute here; RegisterMeteringView handles the other controls
            ' as plain keys.
            Dim scrObj As ScreenObjectCollection.ScreenObjectItem = _app.GetScreenObject(controller.View, ctl, SettingsCollection.SettingCollectionTypeEnum.EditCopy)
            If scrObj IsNot Nothing AndAlso scrObj.HasValidSettingItem AndAlso scrObj.SettingKey = _regMtrApp.AllBinaryPointsKey AndAlso
                Not String.IsNullOrWhiteSpace(scrObj.ControlSpecificData) Then
                Try
                    If scrObj.ControlSpecificData.Trim() = BinaryPointCollection.DB_ALL_BITS_CONTROL_SPECIFIC_DATA Then
                        ' A container on the whole field: its LEDs' points (BaseMeterController lights them from it).
                        points.AddRange(ctl.Controls.OfType(Of BaslerLEDAndLabel)().Select(Function(led) led.Bit))
                    Else
                        ' Any other ControlSpecificData is taken as a point name and resolved to
                        ' its index; a failed lookup is logged as a warning and that control is
                        ' skipped.
                        points.Add(_app.Dac.BinaryPoints.GetBPI(scrObj.ControlSpecificData.Trim()))
                    End If
                Catch ex As Exception
                    log.Warn(ex.Message)
                End Try
            End If
        Next

        SyncLock Me._syncObject
            Me._workingBpiList.Clear()
            ' The union keeps every point already registered, so the staged list only grows: with
            ' {5, 12} registered and a view adding {3, 12}, it becomes {3, 5, 12}.
            Me._workingBpiList.AddRange(Me._dictBPI.Keys.Union(points).Distinct().OrderBy(Function(bpi) bpi))
        End SyncLock
        ' The register key carries the full sorted list, not just the new points, because
        ' UpdateBinaryPoints reads the reply bits by position in this same list.
        If Me._workingBpiList.Count > 0 Then
            settings.Add(_regMtrApp.RegisterBinaryPointsKey)
            values.Add(ParseSettings(Me._workingBpiList))
        End If
    End Sub

    ''' <summary>
    ''' Returns False only when the device rejects the send or it throws; with metering off or the
    ''' device disconnected it does nothing and returns True.
    ''' </summary>
    Private Function RegisterMeteringView(ByVal controller As BaseMeterController, ByVal showStatusView As Boolean) As Boolean
        Dim retVal As Boolean = True
        If IsRegisteredMeteringEnabled() AndAlso _app.IsConnected Then
            Using log.VerboseCall()
                ' Removing the view's previous registration first keeps the device from holding
                ' keys the view no longer shows; if that removal is rejected, the old entry stays
                ' in _dictKeys.
                UnRegisterMeteringView(controller, showStatusView)

                Dim tmpKeys As New MeterKeys
                Dim additionalKeysList As New List(Of String)
                ' The controller contributes keys twice: first as a plain list, each added at High
                ' priority, then through the MeterKeys set itself, where it can choose priorities,
                ' Custom included.
                controller.RegisterAdditionalKeys(additionalKeysList)
                additionalKeysList.ForEach(Sub(key) tmpKeys.Add(key, MeteringPriority.High))
                controller.RegisterAdditionalKeys(tmpKeys)

                'register all bit mapped screen objects
                For Each ctl As Control In controller.View.ControlTable.Items

                    Dim scrObj As ScreenObjectCollection.ScreenObjectItem = _app.GetScreenObject(controller.View, ctl, SettingsCollection.SettingCollectionTypeEnum.EditCopy)

                    If scrObj IsNot Nothing AndAlso scrObj.HasValidSettingItem Then
                        'if this is the singleVal for the BPI array, do not register it. 
                        'The individual points from the BPI array is what get registered
                        If Not _regMtrApp.SupportsRegisteredBinaryPoints OrElse Not scrObj.SettingKey = _regMtrApp.AllBinaryPointsKey Then
                            ' List boxes are registered only when bit mapped. Writing HighKeys
                            ' directly skips the numeric check in MeterKeys.Add, so ParseSettings
                            ' later drops a non-numeric key instead of it throwing.
                            If TypeOf ctl IsNot BaslerMeterListBox OrElse CType(ctl, BaslerMeterListBox).IsBitMapped() Then
                                tmpKeys.HighKeys(scrObj.SettingKey) = 1
                            End If
                        End If
                    End If
                Next

                Dim settings As New ArrayList()
                Dim values As New ArrayList()
                BuildSettingKeyList(tmpKeys, settings, values, _regMtrApp.AddFastMeteringHighKey, _regMtrApp.AddFastMeteringMedKey, _regMtrApp.AddFastMeteringLowKey)

                ' Binary points are appended after the key settings, so both go out in the same
                ' send.
                If _regMtrApp.SupportsRegisteredBinaryPoints Then
                    RegisterBinaryPoints(controller, settings, values)
                End If

                Try
                    ' Set before the send and cleared in Finally, so UpdateBinaryPoints pauses its
                    ' merge only for the length of this registration.
                    Me._registeringBPIs = True

                    Dim args As New CancelEventArgs With {.Cancel = False}
                    ' When the view yields no keys and no points, nothing is sent and the view is
                    ' still recorded with its empty set.
                    If settings.Count > 0 Then
                        SendKeysToDevice(values, settings, args, showStatusView, String.Format(MLString.ml_string(5026, "Registering keys for the {0} screen"), controller.View.TabText))
                    End If

                    If Not args.Cancel Then
                        log.VerboseFormat("RegisterMeteringView(View:={0})", GetViewKey(controller))
                        ' Replaces any earlier entry the unregister above could not remove.
                        _dictKeys(GetViewKey(controller)) = tmpKeys

                        SyncLock Me._syncObject
                            ' The staged list becomes the active order only on success, under the
                            ' lock UpdateBinaryPoints holds, so a merge never sees a half-copied
                            ' list; _dictBPI gains the new points for the next union.
                            Me._sortedBpiList.Clear()
                            Me._sortedBpiList.AddRange(Me._workingBpiList)
                            Me._workingBpiList.Clear()
                            Me._sortedBpiList.ForEach(Sub(bpi As Integer) Me._dictBPI(bpi) = 1)
                        End SyncLock

                        UpdateCustomRealTimeKeys(tmpKeys)
                    Else
                        ' On rejection _dictKeys and the active point order stay unchanged; the
                        ' staged list is rebuilt on the next registration.
                        CustomMessageBoxController.ShowMessage(MLString.ml_string(5016, "Unable to register the metering keys with the device"), "", "IXSATROPlus®", MessageBoxButtons.OK, MessageBoxIcon.Error, False, True)
                        retVal = False
                    End If
                Finally
                    Me._registeringBPIs = False
                End Try
            End Using
        End If
        Return retVal
    End Function

    ''' <summary>
    ''' Replaces the real-time service's custom key list with the app's own custom keys; any failure
    ''' is only logged.
    ''' </summary>
    Private Sub ResetCustomRealTimeKeys()
        Try
            Dim keys As New List(Of String)
            Dim types As New List(Of DeviceDataType)
            _app.GetCustomRealTimeKeys(keys, types)
            _app.ServiceManager.UpdateCustomRealTimeKeys(keys, types)
            keys.Clear()
            types.Clear()
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Logs each setting-key/value pair, then sends inside a modal wait dialog when one is wanted
    ''' and not suppressed, or sends directly otherwise. Callers pass the value list first and the
    ''' setting-key list second, paired by index.
    ''' </summary>
    Private Sub SendKeysToDevice(ByVal settings As ArrayList, ByVal keys As ArrayList, ByVal args As CancelEventArgs, Optional ByVal showStatusView As Boolean = True, Optional ByVal description As String = "")
        Using log.VerboseCall()
            For idx As Integer = 0 To settings.Count - 1
                log.VerboseFormat("SendKeysToDevice {0} = {1}", keys(idx), settings(idx))
            Next

            If showStatusView AndAlso Not SuppressStatusDialogs Then
                Using wv As New WaitView
                    Dim mainText As String = MLString.ml_string(5024, "Metering Key Registration")
                    Dim subtext As String = description
                    wv.Initialize(mainText, subtext, "*EMPTY*", False, 100, 1, True, _
                                 Sub(closeFormDelegate As WaitView.CloseFormDelegate, statusView As IStatusView, statusArgs As Object)
                                     Try
                                         ' With a String as the fourth argument this call binds to
                                         ' the four-parameter overload below, which does the
                                         ' actual send; the Finally closes the dialog even if it
                                         ' throws.
                                         SendKeysToDevice(settings, keys, args, description)
                                     Finally
                                         closeFormDelegate.Invoke()
                                     End Try
                                 End Sub,
                                 Nothing, False)
                    wv.UseWaitCursor = True
                    wv.ShowDialog(Nothing)
                End Using
            Else
                SendKeysToDevice(settings, keys, args, description)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Pauses the real-time service for the send and restores its earlier state afterwards. A False
    ''' result or any exception sets args.Cancel, which callers treat as rejection; the exception is
    ''' logged, not rethrown.
    ''' </summary>
    Private Sub SendKeysToDevice(ByVal settings As ArrayList, ByVal keys As ArrayList, ByVal args As CancelEventArgs, ByVal description As String)
        Dim savePauseState As Boolean = _app.ServiceManager.PauseRealTimeService
        Try
            _app.ServiceManager.PauseRealTimeService = True
            If Not _app.SaveAndSendDataToDevice(settings, keys, Nothing, description, False, False, False, True, False, False) Then
                args.Cancel = True
            End If
        Catch ex As Exception
            log.Error(ex)
            args.Cancel = True
        Finally
            _app.ServiceManager.PauseRealTimeService = savePauseState
        End Try
    End Sub

    ''' <summary>
    ''' Sends the view's keys to the remove setting of each priority and forgets the view only once
    ''' the device accepts. A view never registered, or a controller with no view, is left alone.
    ''' </summary>
    Private Sub UnRegisterMeteringView(ByVal controller As BaseMeterController, ByVal showStatusView As Boolean)
        If IsRegisteredMeteringEnabled() AndAlso _app.IsConnected Then
            Dim key As String = GetViewKey(controller)
            If Not String.IsNullOrWhiteSpace(key) Then

                Dim tmpKeys As MeterKeys = Nothing
                If _dictKeys.TryGetValue(key, tmpKeys) Then

                    log.VerboseFormat("UnRegisterMeteringView(View:={0})", key)

                    Dim settings As New ArrayList
                    Dim values As New ArrayList
                    BuildSettingKeyList(tmpKeys, settings, values, _regMtrApp.RemoveFastMeteringKey, _regMtrApp.RemoveFastMeteringMedKey, _regMtrApp.RemoveFastMeteringLowKey)

                    ' Cancel starts False, so a set with only Custom keys is removed locally
                    ' without any device call.
                    Dim e As New CancelEventArgs
                    If settings.Count > 0 Then
                        SendKeysToDevice(values, settings, e, showStatusView, String.Format(MLString.ml_string(5027, "Unregistering keys for the {0} screen"), controller.View.TabText))
                    End If

                    If Not e.Cancel Then
                        _dictKeys.Remove(key)
                        ' The parameterless refresh runs on every removal, rebuilding the custom
                        ' key list from the views that remain.
                        UpdateCustomRealTimeKeys()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the union of custom keys across all stored sets, each once and in first-seen order,
    ''' with its data type at the same index. A type is resolved through setting key, setting name,
    ''' object id and the BscCopy screen object, then cached. If any lookup throws, the error is
    ''' logged and the service is not updated.
    ''' </summary>
    Private Sub UpdateCustomRealTimeKeys()
        Try
            Dim keys As New List(Of String)
            Dim types As New List(Of DeviceDataType)

            For Each perViewMetrKeys As MeterKeys In _dictKeys.Values
                For Each key As String In perViewMetrKeys.CustomKeys.Keys
                    If Not _dictKeysAndType.ContainsKey(key) Then
                        Dim dataType As DeviceDataType = _app.Dac.ScreenObjects(_app.Dac.SettingNames(_app.Dac.SettingKeys(key).SettingName).ObjectId, _app.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.BscCopy)).SettingDataType
                        _dictKeysAndType.Add(key, dataType)
                    End If

                    ' A key registered by two views is passed once; its type comes from the cache
                    ' filled just above.
                    If Not keys.Contains(key) Then
                        keys.Add(key)
                        types.Add(_dictKeysAndType(key))
                    End If
                Next
            Next

            _app.ServiceManager.UpdateCustomRealTimeKeys(keys, types)
            keys.Clear()
            types.Clear()
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Skips the refresh when the set has no custom keys, since only custom keys change the
    ''' service's list.
    ''' </summary>
    Private Sub UpdateCustomRealTimeKeys(ByVal keys As MeterKeys)
        If keys.CustomKeys.Count > 0 Then
            UpdateCustomRealTimeKeys()
        End If
    End Sub

#Region "Binary Points"
    ''' <summary>
    ''' Returns the all-binary-points bit field from the real-time setting, merged with the device's
    ''' registered-point reply when registered binary points are in use and no registration is in
    ''' progress; the merged field is also written back to that setting.
    ''' </summary>
    Public Function UpdateBinaryPoints(allBinaryPointsName As String, Optional expectedNumberOfPoints As Integer = 0) As Byte()
        Dim binaryPointValue As String = _app.GetRTSettingValue(allBinaryPointsName)
        Dim binaryPtsBitField As Byte()
        If expectedNumberOfPoints > 0 Then
            ' The count is in hex characters: points are rounded up to whole 32-bit words of eight
            ' hex digits. Example: 40 points give Ceiling(1.25) = 2 words, 16 characters, so a
            ' shorter value is right-padded with zeros to 8 bytes.
            Dim numberOfBytes As Integer = CInt(Math.Ceiling(expectedNumberOfPoints / 32)) * 8
            If binaryPointValue.Length < numberOfBytes Then
                binaryPointValue = binaryPointValue.PadRight(numberOfBytes, "0"c)
            End If
        End If
        ' Without an expected count the field is only as long as the stored value, and the merge
        ' below skips points beyond it.
        binaryPtsBitField = BinaryUtils.HexToByteArray(binaryPointValue, 0)

        If IsRegisteredMeteringEnabled() AndAlso _regMtrApp.SupportsRegisteredBinaryPoints AndAlso _app.IsConnected Then
            Try
                'If the unit does not support registered metering then don't register with the device
                If Not Me._registeringBPIs Then

                    SyncLock Me._syncObject
                        ' The reply holds one bit per point in _sortedBpiList order, not by point
                        ' number.
                        Dim currentBpiValue As String = _app.GetRTSettingValueByKey(_regMtrApp.ReadBinaryPointsKey)

                        Dim deviceBpiValue As Byte() = BinaryUtils.HexToByteArray(currentBpiValue, 0)
                        ' A shortened reply omits trailing off points, so it is padded with zero
                        ' bytes to one bit per registered point.
                        Dim numBytesRegistered As Integer = CInt(Math.Ceiling(Me._sortedBpiList.Count / 8))
                        If deviceBpiValue.Count < numBytesRegistered Then
                            ' Example: 10 registered points need Ceiling(10 / 8) = 2 bytes, so a
                            ' 1-byte reply gets a zero byte added at the end.
                            Array.Resize(deviceBpiValue, numBytesRegistered)
                        End If
                        Dim numBitsRegistered As Integer = deviceBpiValue.Count * 8
                        ' Merging happens when the reply, after padding, carries at least one bit
                        ' per registered point.
                        If numBitsRegistered >= Me._sortedBpiList.Count Then
                            'In order to optimize transmission in low bandwidth situations, the device will only send
                            'back the requested number of bytes, therefore the hex string we get from the device should
                            'be less than expected. In order to map the values we get from the device back to the 
                            'binary point values that are registered with the device, we are using the sorted PIDList,
                            'but there could be missing values at the end of the PIDList if the values happened to be 0.
                            'The sorted list and the hex string data coming back from the device should line-up, 
                            'excluding the trailing 0 bit values.
                            For idx As Integer = 0 To Me._sortedBpiList.Count - 1
                                ' Reply bit idx is copied to the bit numbered by the point itself:
                                ' with sorted points {3, 5, 12} and reply bits 0 and 2 set, points
                                ' 3 and 12 turn on and point 5 off, while unregistered bits keep
                                ' their stored value.
                                Dim bpiState As Boolean = BinaryUtils.GetBitFromByteArray(deviceBpiValue, idx, BinaryUtils.BitOrderingEnum.Bit0LocationOnRight)
                                ' A point past the end of the field is skipped rather than growing
                                ' the field.
                                If Me._sortedBpiList(idx) < (binaryPtsBitField.Count * 8) Then
                                    BinaryUtils.SetBitInByteArray(binaryPtsBitField, Me._sortedBpiList(idx), bpiState, BinaryUtils.BitOrderingEnum.Bit0LocationOnRight)
                                End If
                            Next
                        Else
                            Me.log.WarnFormat("more bits registered than received: received {0}, registered {1}; rcvData={2}",
                                                                  numBitsRegistered, Me._sortedBpiList.Count, currentBpiValue)
                        End If
                    End SyncLock

                    ' The merged field is saved under the same setting name, or added if that
                    ' setting does not exist yet, so later reads of the name see the merged
                    ' states.
                    Dim allBpisNewValue As String = BinaryUtils.ByteArrayToHex(binaryPtsBitField, False)
                    If _app.Dac.RTSettings.ContainsKey(allBinaryPointsName) Then
                        _app.Dac.RTSettings.SaveSetting(allBinaryPointsName, allBpisNewValue)
                    Else
                        _app.Dac.RTSettings.Add(allBinaryPointsName, allBpisNewValue)
                    End If
                End If
            Catch ex As Exception
                log.Error(ex)
            End Try
        End If

        ' When merging is skipped, the field parsed from the stored value, padded as above, is
        ' returned.
        Return binaryPtsBitField
    End Function
#End Region

End Class
