Imports Basler.IXSATRO.AutoGenLibrary.AutoGenControllerCollection
Imports Basler.IXSATRO.CustomControls.BaslerUserControlTypes
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.IXSATRO.MainLibrary.RegisteredMeteringController
Imports Basler.Utilities

''' <summary>
''' Interacts with the pane (user control) containing real-time data from the device
''' </summary>
''' <remarks></remarks>
Public Class BaseMeterController
  Inherits BaseController

#Region "Private Variables"

  Private Delegate Sub SetupControlDelegate(workObject As ScreenObjectCollection.ScreenObjectItem, ctl As Control)
  Private Delegate Sub UpdateBpiMeterStatusDelegate(ctl As CustomControls.BaslerMeterValue, bpi As Integer, onStatus As String, offStatus As String)
  Private Delegate Sub UpdateTimerDelagate()
  Protected Delegate Sub SetEnabledDelegate(ctl As Control, state As Boolean)

  ''' <summary>
  ''' Controls the state a control is given in a metering view.
  ''' </summary>
  ''' <remarks></remarks>
  Protected Enum ControlStateEnum As Integer
    [False] = 0
    [True] = 1
    ''' <summary>
    ''' The metering view leaves controls in this state untouched.
    ''' </summary>
    HandledOnController = 2
    Hidden = 3
    ' Names the screen library's meter controllers use.
    Enabled = [True]
    Normal = [True]
    Show = [True]
    Hide = Hidden
    ReadWrite = [True]
    Visible = [True]
    Online = [True]
    Disable = [False]
    Disabled = [False]
    viewonly = [False]
    Offline = [False]
    DisabledWithoutColorChange = [False]
    Invisible = Hidden
    ' Names the BaslerIXSATRODECS250 control screens use.
    EnabledByType = [True]
    Connected = [True]
    DisabledAndClear = [False]
    Disconnected = [False]
    ' Names the device plug-ins use. Unknown (and Default) means "no rule here": the caller then asks the base.
    Unknown = 4
    [Default] = Unknown
    GreyBkG = [False]
    NonEditable = [False]
    Unavailable = [False]
    [Off] = [False]
    DisabledEnabledButGrey = [False]
    Custom3 = [False]
    NotPresent = Hidden
    NotUsed = Hidden
    ' Names BaslerIXSATROBE111 uses: points without access are hidden, outputs the style lacks are shown blank and disabled.
    NoAccess = Hidden
    BlankTextbox = [False]
    BlankDropDown = [False]
  End Enum

  ''' <summary>
  ''' Raised when the maximum number of real-time update exceptions has been reached.
  ''' </summary>
  ''' <remarks></remarks>
  Public Event MaxNumOfUpdateExceptionsReached()

  ''' <summary>
  ''' Raised after the auto-generated controls have been added to the metering view.
  ''' </summary>
  Public Event AutoGenControlsAdded()

  ''' <summary>
  ''' Raised after a meter value has been updated.
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <remarks></remarks>
  Public Event MeterValueUpdated(sender As CustomControls.BaslerMeterValue)

  ''' <summary>
  ''' Value displayed by a meter while it is not available
  ''' </summary>
  ''' <remarks></remarks>
  Public Const OFFLINE_VALUE As String = "---"
  ''' <summary>
  ''' This sets the number of times an exception will show up in the log file before we don't
  ''' log any more.
  ''' </summary>
  ''' <remarks></remarks>
  Public Const MAX_UPDATE_EXCEPTIONS As Integer = 10

  ''' <summary>
  ''' Time in milliseconds between updates of the controls, the closer this number
  ''' is to 0 the faster updates will occur
  ''' </summary>
  ''' <remarks></remarks>
  Private Const UPDATE_TIME As Integer = 500
  ''' <summary>
  ''' Poll interval in milliseconds while the function is disabled or comms are not valid.
  ''' </summary>
  Private Const DISABLED_UPDATE_TIME As Integer = 5000

  Private _updateExceptionCount As Integer ' Number of times metering updates have failed

  Private _updateTimerThread As Threading.Thread ' Main update timer loop

  ''' <summary>
  ''' The name of the controller, which should have been set by the ViewManager
  ''' </summary>
  ''' <remarks></remarks>
  Protected _controllerName As String

  Private _destroyingFlag As Boolean = False
  Private _meteringInitialized As Boolean

  ''' <summary>
  ''' This is used to implement the Initialize method to add an assert so that Initialize always gets called
  ''' </summary>
  ''' <remarks></remarks>
  Private _initializedCalled As Boolean

#Region "binary point bits"

  Private _usesBinaryPoints As Boolean = False
  Private _binaryPointSettingName As String

  ''' <summary>
  ''' Snapshot of all binary points, replaced each cycle while _usesBinaryPoints is True.
  ''' </summary>
  Private _binaryPoints As Byte()
  Private _binaryPointsMaxBPI As Integer

#End Region

  Private _lastUpdated As DateTime

  ''' <summary>
  ''' Locked because StopMetering reads it from another thread while the update thread writes it.
  ''' </summary>
  Private Property IsMetering As Boolean
    Get
      Dim retVal As Boolean = False

      SyncLock _syncObject
        retVal = _isMetering
      End SyncLock

      Return retVal
    End Get
    Set(value As Boolean)
      SyncLock _syncObject
        _isMetering = value
      End SyncLock
    End Set
  End Property
  Private _isMetering As Boolean = False
  Private _syncObject As Object = New Object()

#End Region


#Region "Public Methods"


  ''' <summary>
  ''' Method will initialize this control
  ''' </summary>
  ''' <param name="app">Reference to the main application</param>
  ''' <param name="viewNameSuffix"></param>
  ''' <param name="viewText">The name of the view within the GUI</param>
  ''' <remarks></remarks>
  Public Overridable Overloads Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String, viewName As String, controllerName As String)
    ' Stored first, because the three-argument Initialize called at the end looks up auto-gen
    ' rules by this name.
    _controllerName = controllerName

    Me.App = app
    View = app.CreateMeterView(viewName)

    CreateLayoutController()

    With View
      .ViewNameSuffix = viewNameSuffix
      .Name = viewName
      If (app.ApplyDPIFixes) Then
        .AutoScaleDimensions = New SizeF(0, 0)
        .AutoScaleMode = AutoScaleMode.Dpi
      End If

      .Initialize(Me)
    End With
    FDApp = app
    Initialize(app, viewNameSuffix, viewText)
  End Sub

  ''' <summary>
  ''' This method will initialize this view
  ''' </summary>
  ''' <remarks><var>Initialized</var> gets set to true at end of this</remarks>
  ''' <param name="app">Reference to the main application</param>
  ''' <param name="viewNameSuffix"></param>
  ''' <param name="viewText">The name of the view within the GUI</param>
  Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)

    If (app.AutoGenControllers.Contains(_controllerName)) Then
      AutoGenRules = app.AutoGenControllers(_controllerName).Rules
    End If

    ' Need to add the autogenned controls to the user control before Initialized is set and handlers are added
    ' Note that because this is a metering view there is no special code for offline editing.
    Dim agv As AutoGenLibrary.AutoGenViewCollection.AutoGenView = app.AutoGenViews.GetAutoGenView(View.Name)
    ' Both branches give the view a new ControlTable, so ControlTable is never Nothing after
    ' this.
    If (agv IsNot Nothing) Then
      Dim viewType As String = agv.ViewType
      View.ControlTable = New AutoGenLibrary.ControlTable
      Dim viewTypeToGenerate As AutoGenLibrary.ViewGeneratorFactory.ViewGeneratedType = AutoGenLibrary.ViewGeneratorFactory.ViewGeneratedType.None
      AutoGenLibrary.ViewGeneratorFactory.Create(app.AutoGenViews, View, viewTypeToGenerate, viewType, viewText)
      IsAutoGen = True
      AutoGenView = View
      View.ControlTable.Init(View)
    Else
      View.ControlTable = New AutoGenLibrary.ControlTable
      View.ControlTable.Init(View)
    End If

    ' Raised once the generated controls exist and before the first update pass.
    RaiseEvent AutoGenControlsAdded()
    _initializedCalled = True
    UpdateViewControls()
  End Sub

  ''' <summary>
  ''' Calls UpdateAllcontrols and sets initialized to true.
  ''' </summary>
  ''' <remarks>Calls <see cref="UpdateAllControls">UpdataAllControls</see> and sets
  ''' <var>EventHandlersInitialized</var> to true.</remarks>
  Public Overrides Sub UpdateViewControls()
    ' _initializedCalled is set only by Initialize, so calling this first throws.
    If (Not _initializedCalled) Then
      Throw New Exception("Initialize must be called prior to UpdateViewControls")
    End If
    ' The update pass runs before Initialized is set, so each control's one-time setup runs
    ' during this pass.
    UpdateAllControls()
    EventHandlersInitialized = True
    Me.Initialized = True
  End Sub

  Public Sub ResetNumOfUpdateExceptions()
    _updateExceptionCount = 0
  End Sub

  Public Shared Sub AddElementAttributes(ctl As CustomControls.BaslerMeterValue, workObject As ScreenObjectCollection.ScreenObjectItem)
    ' Add each of the ElementAttributes associated
    ' with this control
    ctl.ElementAttributes.Clear()
    ' Cleared first so repeated setup does not add the same attributes twice. Entries are keyed
    ' by configuration membership.
    For Each attr As DataLibrary.ElementAttribute In workObject.ElementAttributes
      ctl.ElementAttributes.Add(attr.ConfigurationMembership, attr)
    Next attr
  End Sub

  ''' <summary>
  ''' This method registers binary points using RegisterAdditionalBinaryPoints and sets up
  ''' the bitmapped data if any points were given.
  ''' </summary>
  ''' <param name="binaryPoints">A list of bpis to register</param>
  ''' <remarks></remarks>
  Public Sub RegisterAdditionalBinaryPointsStart(binaryPoints As IList(Of Integer))
    RegisterAdditionalBinaryPoints(binaryPoints)
    ' An empty list registers nothing and leaves the shared bitmap read off.
    If (binaryPoints.Count > 0) Then
      SetupBitMappedData(App.BinaryPointsBitmapName) ' BCS-3579
    End If
  End Sub

  ''' <summary>
  ''' Checks whether the function of this view is disabled, using real-time data when communicating
  ''' with the device.
  ''' </summary>
  ''' <returns></returns>
  Protected Overrides Function FunctionDisabledCheck() As Boolean
    ' Uses real-time data when comms are valid, otherwise the active settings. Any exception
    ' leaves the function with its default value False, so the view is treated as enabled.
    Try
      If (App.ServiceManager.IsValidComms()) Then
        Return FunctionDisabledCheck(SettingsCollection.SettingCollectionTypeEnum.RTDB)
      End If
      Return FunctionDisabledCheck(SettingsCollection.SettingCollectionTypeEnum.Active)
    Catch ex As Exception
    End Try
  End Function

  ''' <summary>
  ''' Checks whether the function of this view is disabled for the given data type. Meant to be overridden
  ''' by derived classes.
  ''' </summary>
  ''' <param name="dataType"></param>
  ''' <returns></returns>
  Protected Overridable Overloads Function FunctionDisabledCheck(dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean
    Return False
  End Function

  Protected Overrides Sub DisplayFunctionDisabledMessage()
    Dim message As String = MLString.ml_string(4691, "This metering view is not available in the {0} device.")
    Dim dataType As SettingsCollection.SettingCollectionTypeEnum
    ' Same choice of data set as FunctionDisabledCheck.
    If (App.ServiceManager.IsValidComms()) Then
      dataType = SettingsCollection.SettingCollectionTypeEnum.RTDB
    Else
      dataType = SettingsCollection.SettingCollectionTypeEnum.Active
    End If
    View.ShowFunctionDisabledMessage(message, FDApp.DeviceNameWithApplication(dataType), False)
  End Sub

  ''' <summary>
  ''' Shows the on or off status of a binary point in a meter value.
  ''' </summary>
  ''' <param name="ctl"></param>
  ''' <param name="bpi"></param>
  ''' <param name="onStatus"></param>
  ''' <param name="offStatus"></param>
  Protected Sub UpdateBpiMeterStatus(ctl As CustomControls.BaslerMeterValue, bpi As Integer, onStatus As String, offStatus As String)
    If (ctl.InvokeRequired) Then
      ctl.Invoke(New UpdateBpiMeterStatusDelegate(AddressOf UpdateBpiMeterStatus), ctl, bpi, onStatus, offStatus)
      Return
    End If
    ' A disabled meter shows OFFLINE_VALUE instead of the bit state. Any nonzero value counts as
    ' on.
    If (ctl.Enabled) Then
      If (GetBpiValue(bpi) <> 0) Then
        ctl.Value = onStatus
      Else
        ctl.Value = offStatus
      End If
    Else
      ctl.Value = OFFLINE_VALUE
    End If
  End Sub

  ''' <summary>
  ''' Initializes Bitmap and starts the update timer
  ''' </summary>
  ''' <remarks></remarks>
  Public Overridable Sub StartMetering(Optional forceIfDisabled As Boolean = False)
    ' Set even when no thread is started, so ViewOnLoad never calls StartMetering again for this
    ' view.
    _meteringInitialized = True

    If (forceIfDisabled = False And DisableUpdateTimer = True) Then
      Exit Sub
    End If
    ' With forceIfDisabled the timer is marked enabled again, so the check below passes and a
    ' thread is created. A thread starts only when DisableUpdateTimer is False.
    If (forceIfDisabled = True) Then
      DisableUpdateTimer = False
    End If
    If DisableUpdateTimer Then
      Return
    End If

    _updateTimerThread = New Threading.Thread(AddressOf UpdateTimer)
    ' Example: a view named "Status" with suffix "1" gives the thread name "Mtr_Status(1)".
    _updateTimerThread.Name = String.Format("Mtr_{0}({1})", View.Name, View.ViewNameSuffix)
    ' The thread uses the selected culture for resource lookups.
    _updateTimerThread.CurrentUICulture = SelectedLanguage.SelectedCulture
    _updateTimerThread.Start()
  End Sub

  ''' <summary>
  ''' Stops all current metering update timers
  ''' </summary>
  ''' <remarks></remarks>
  Public Sub StopMetering()
    ' Set before the thread is woken or aborted, so the loop in UpdateTimer sees it at the top
    ' of its next pass and leaves.
    DisableUpdateTimer = True
    If _updateTimerThread Is Nothing Then
      Return
    End If
    If (IsMetering = True) Then
      ' Thread is actively processing update cycle. Allow a little time for it to exit normally.
      Dim forceExit As Boolean = True
      ' MAX_UPDATE_EXCEPTIONS is used here only as a retry count. Ten polls of 50 ms give the
      ' running cycle about 500 ms to clear IsMetering before the thread is aborted.
      For i As Integer = 1 To MAX_UPDATE_EXCEPTIONS
        Threading.Thread.Sleep(50)
        If (IsMetering = False) Then
          ' Thread exited normally
          forceExit = False
          Exit For
        End If
      Next i
      If (forceExit = True) Then
        ' Thread did not exit in a timely manner. Force it to stop.
        _updateTimerThread.Abort()
      End If
    Else
      ' The thread is between cycles, so it is inside Thread.Sleep. Interrupt raises
      ' ThreadInterruptedException there, and UpdateTimer then exits either through
      ' _destroyingFlag or through the DisableUpdateTimer check at the top of the loop.
      _updateTimerThread.Interrupt()
    End If
  End Sub

  ''' <summary>
  ''' Override base class Destroy method, since we need to stop the update timer.
  ''' </summary>
  ''' <remarks></remarks>
  Public Overrides Sub Destroy()
    ' Destroy can be reached more than once, since ViewClosed also calls it, and the flag makes
    ' later calls no-ops. It is set before StopMetering so an interrupted or aborted update
    ' thread exits instead of looping on.
    If (_destroyingFlag = False) Then
      _destroyingFlag = True

      ' The update thread is stopped before the view is unregistered and torn down, so no cycle
      ' runs against a destroyed view.
      StopMetering()

      App.UnRegisterMeteringView(Me)
      MyBase.Destroy()
    End If
  End Sub

  ''' <summary>
  ''' Emulates a ViewActivate event.
  ''' </summary>
  ''' <remarks></remarks>
  Public Overrides Sub ViewActivated()
    ViewActive = True
  End Sub

  ''' <summary>
  ''' Scans the connected devices object collection to find those signals
  ''' that are available to us during metering and then store them here.
  ''' </summary>
  ''' <param name="keys">List of keys to register and save for updates</param>
  ''' <remarks></remarks>
  Public Overridable Sub RegisterAdditionalKeys(keys As IList(Of String))
    ' Overridden by sub-classes
  End Sub

  Public Overridable Sub RegisterAdditionalKeys(keys As MeterKeys)
    ' Overloaded here to allow late-binding from Metering1
    ' Overridden by sub-classes
  End Sub

  Public Overridable Sub RegisterAdditionalBinaryPoints(binaryPoints As IList(Of Integer))
    ' Overridden by sub-classes
  End Sub

#End Region


#Region "Control Color Functions"

  Protected Overridable Sub SetCtlEnabledState_Handler(ctl As Control) Handles MyBase.SetCtlEnabledState
    ' AndAlso binds tighter than OrElse. The online rules apply when comms are valid and the
    ' function is enabled, or whenever EnableAllMeteringControls is True.
    If (App.ServiceManager.IsValidComms() = True AndAlso FunctionDisabled = False _
      OrElse App.EnableAllMeteringControls() = True) Then
      Select Case (GetControlState(ctl))
        Case ControlStateEnum.True
          SetVisible(ctl.Name, True)
          SetEnabled(ctl, True)
        Case ControlStateEnum.False
          SetVisible(ctl.Name, True)
          SetEnabled(ctl, False)
        Case ControlStateEnum.Hidden
          SetVisible(ctl.Name, False)
        Case ControlStateEnum.HandledOnController
          'do nothing in metering
      End Select
    ElseIf (App.IsConnected = False AndAlso FunctionDisabled = False) Then
      ' Offline with the function enabled, GetOfflineControlState decides. The base version
      ' leaves every control visible but disabled.
      Select Case (GetOfflineControlState(ctl))
        Case ControlStateEnum.True
          SetVisible(ctl.Name, True)
          SetEnabled(ctl, True)
        Case ControlStateEnum.False
          SetVisible(ctl.Name, True)
          SetEnabled(ctl, False)
        Case ControlStateEnum.Hidden
          SetVisible(ctl.Name, False)
        Case ControlStateEnum.HandledOnController
          'do nothing in metering
      End Select
    Else
      ' Connected without valid comms, or with the function disabled: the control is disabled
      ' and its visibility is left unchanged.
      SetEnabled(ctl, False)
    End If
  End Sub

  ''' <summary>
  ''' Determines whether controls in the Metering views should be enabled/disabled based and simple text/rule table rules.
  ''' This implementation is very different from the Control Screens.
  ''' </summary>
  ''' <param name="ctl">Control to check state</param>
  ''' <returns>ControlStateEnum (True, False, Hidden, HandledOnController)</returns>
  ''' <remarks></remarks>
  Protected Overridable Function GetControlState(ctl As Control) As ControlStateEnum
    Dim workObject As ScreenObjectCollection.ScreenObjectItem

    ' First, we need to get an instance of this control in the collection
    workObject = App.GetScreenObject(View, ctl, SettingsCollection.SettingCollectionTypeEnum.Active)

    ' The screen object is found in the active settings, but membership is checked against the
    ' real-time configuration data. A control with no screen object is enabled.
    If (workObject IsNot Nothing) Then
      ' Disable the control if it is not part of the current configuration
      If (App.CustomAppRules.CCIsIncludedInCCField(workObject.CCField, App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.RTDB), "") = False) Then
        Return ControlStateEnum.False ' Not a current CC
      End If
      If (TypeOf (ctl) Is CustomControls.IComboBox) Then
        Dim myCombo As CustomControls.IComboBox = DirectCast(ctl, CustomControls.IComboBox)
        If (myCombo.DisabledWhileUpdatingDevice = True) Then
          Return ControlStateEnum.False
        End If
      End If
    End If

    Return ControlStateEnum.True
  End Function

  ''' <summary>
  ''' GetDescFromSettingNameRef overridden for metering views.
  ''' </summary>
  ''' <param name="settingNameRef"></param>
  ''' <returns></returns>
  Protected Overrides Function GetDescFromSettingNameRef(settingNameRef As String) As String
    ' For metering views, we need to get the friendly string after any text variables have been resolved.
    Return App.GetDescFromSettingNameRef(settingNameRef, SettingCollectionTypeEnum.RTDB)
  End Function

  ''' <summary>
  ''' Overridable; the base rule shows every control disabled when offline.
  ''' </summary>
  Protected Overridable Function GetOfflineControlState(ctl As Control) As ControlStateEnum
    Return ControlStateEnum.False
  End Function

  Protected Overridable Overloads Sub SetEnabled(ctl As Control, state As Boolean)
    ' Skipping unchanged states also avoids an Invoke to the UI thread on every cycle.
    If (ctl.Enabled = state) Then
      Exit Sub
    End If
    If (ctl.InvokeRequired) Then
      ctl.Invoke(New SetEnabledDelegate(AddressOf SetEnabled), ctl, state)
      Exit Sub
    End If
    ctl.Enabled = state
  End Sub

  ''' <summary>
  ''' Sets the state of the LED for input workObject.
  ''' </summary>
  ''' <param name="led"></param>
  ''' <param name="workObject"></param>
  ''' <remarks></remarks>
  Protected Overridable Sub SetLEDState(ByVal led As CustomControls.BaslerLEDAndLabel, ByVal workObject As ScreenObjectCollection.ScreenObjectItem)
    ' Setting the state of the LED
    If (workObject IsNot Nothing AndAlso workObject.HasValidSettingItem()) Then
      Dim arry() As String = workObject.ComboDeviceData
      ' CInt throws on a non-numeric value. This method does not catch it, so the exception goes
      ' to the caller.
      Dim rtdbData As Integer = CInt(App.GetRTSettingValue(workObject.SettingName))
      Dim ledPos As Integer

      ' BCS-2262 - following was once optimized.  Code should
      ' NOT loop through the entire thing.  it SHOULD stop
      ' once the value has been found.
      For index As Integer = 0 To arry.Length() - 1
        ' The device data we get is always of type Object.  In order to compare this
        ' data with a value parsed from an ascii string read from the device the
        ' Object data needs to be string formatted (cast?).  String formatting the
        ' Object correctly covers all deviceDataTypes.
        If (arry(index).ToString() = rtdbData.ToString()) Then
          ' The LED state is the index of the matching ComboDeviceData entry; for example,
          ' entries {"0","5","7"} and a value of 5 give state 1. When nothing matches, the state
          ' is left as it was and the back color is still set to Ok.
          ledPos = index
          If (led.LEDState <> ledPos) Then
            led.LEDState = ledPos
          End If
          Exit For
        End If
      Next index
      SetControlBackColor(led, ControlState.Ok)
    End If
  End Sub


  ''' <summary>
  ''' Sets the state of the bit-mapped LED.
  ''' </summary>
  ''' <param name="led"></param>
  ''' <param name="workObject"></param>
  ''' <returns>True if bit-mapped ledState set-up is handled in this base class, or false if the
  ''' derived class handles the bit-mapped led setup.</returns>
  ''' <remarks></remarks>
  Protected Overridable Function SetBitmappedLEDState(led As CustomControls.BaslerLEDAndLabel, workObject As ScreenObjectCollection.ScreenObjectItem) As Boolean
    Dim retVal As Boolean

    ' Setting the state of the bit mapped LED
    If (workObject IsNot Nothing AndAlso workObject.HasValidSettingItem()) Then
      Try
        Dim isCompatible As Boolean = True
        ' A non-empty ControlSpecificData means only the bits listed in ComboDeviceData exist on
        ' the device. An LED whose bit is not listed is marked incompatible and keeps its state.
        If (workObject.ControlSpecificData <> String.Empty) Then
          ' This control has less bits defined in the xml than exist in the bitmapped
          ' data string
          Dim matchFound As Integer = Array.IndexOf(workObject.ComboDeviceData, CStr(led.Bit))
          If (matchFound <= -1) Then
            ' The device does not include this bit, so don't display the LED
            isCompatible = False
          End If
        End If

        led.IsCompatible = isCompatible

        If (isCompatible = True) Then
          Dim bits As Byte() = GetBitMappedData(workObject)
          Dim tempLedState As Integer = 0
          ' Bit numbers use LeastSignificant ordering, the same as the list box and button
          ' updates.
          If (BinaryUtils.GetBitFromByteArray(bits, led.Bit, BinaryUtils.BitOrderingEnum.Bit0LocationOnRight) = True) Then
            tempLedState = 1
          End If
          ' State
          If (led.LEDState <> tempLedState) Then
            led.LEDState = tempLedState
          End If
          SetControlBackColor(led, ControlState.Ok)
        End If
      Catch ex As Exception
        ex.Data.Add("controlName", led.Name)
        ex.Data.Add("bit number", led.Bit)
        HandleUpdateException(ex)
        SetControlBackColor(led, ControlState.Error)
      End Try
      ' True once a valid work object exists, even when the update threw, so the caller does not
      ' fall back to the plain LED update.
      retVal = True
    Else
      ' Don't need anything beyond what the base class offers.
      retVal = False
    End If

    Return retVal
  End Function

  ''' <summary>
  ''' Allows the display of a selected bit state using the LED in a GMS GUI.
  ''' </summary>
  ''' <param name="bitNumber"></param>
  ''' <param name="workObject"></param>
  ''' <returns></returns>
  Public Function GetBitmappedLEDstate(bitNumber As Integer, workObject As ScreenObjectCollection.ScreenObjectItem) As Boolean
    Return BinaryUtils.GetBitFromByteArray(GetBitMappedData(workObject), bitNumber, BinaryUtils.BitOrderingEnum.Bit0LocationOnRight)
  End Function
#End Region

#Region "Private Methods"

  Private Sub InitializeObjEditor_Handler() Handles MyBase.InitializeObjEditor
    Dim objEditor As New ObjectEditorController(App)
    objEditor.Initialize(View, True)
  End Sub

  Private Sub UpdateOtherControl_Handler(ctl As Control) Handles MyBase.UpdateOtherControl
    ' Here are different implementations of this method depending whether we
    ' are in the Control or Meter view.
    Dim controlType As String = ctl.GetType.ToString()
    If (_destroyingFlag) Then
      Return
    End If
    ' Same exact type-name matching as UpdateSingleControl, so names must include the full
    ' namespace.
    Select Case controlType
      Case "Basler.IXSATRO.CustomControls.BaslerLEDAndLabel"
        UpdateBaslerLEDAndLabel(ctl)
      Case "Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel"
        UpdateBitmappedBaslerLedAndLabel(Nothing, ctl)
      Case "Basler.IXSATRO.CustomControls.BaslerMeterValue"
        UpdateBaslerMeterValue(ctl)
      Case "Basler.IXSATRO.CustomControls.BaslerMeterListBox"
        UpdateBaslerMeterListBox(ctl)
      Case "Basler.IXSATRO.CustomControls._43Button"
        UpdateBasler43Button(ctl)
    End Select
  End Sub

#Region "Meter Update Logic"

  ''' <summary>
  ''' Timer implemented in a separate thread. This thread will update all of the controls on this collection.
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub UpdateTimer()
    While True
      Try
        If (DisableUpdateTimer = True) Then
          Exit While
        End If

        ' Under Mono View.InvokeRequired is False on every thread while the view's handle is being
        ' made (its owner thread not yet known): this thread then tries again after UPDATE_TIME, so
        ' no control is updated, or gets its window, here.
        If (View IsNot Nothing AndAlso View.InvokeRequired) Then
          UpdateMeterControls()
        Else
          Threading.Thread.Sleep(UPDATE_TIME)
          Continue While
        End If

        ' While the function is disabled or comms are not valid, the poll slows to
        ' DISABLED_UPDATE_TIME (5000 ms) instead of UPDATE_TIME (500 ms). UpdateMeterControls
        ' still runs on every pass the view has its owner thread.
        If (FunctionDisabled = True _
          OrElse App.ServiceManager.IsValidComms() = False) Then
          Threading.Thread.Sleep(DISABLED_UPDATE_TIME)
        Else
          Threading.Thread.Sleep(UPDATE_TIME)
        End If
      Catch ex As Threading.ThreadInterruptedException
        ' Without _destroyingFlag the loop goes on, and ends at the DisableUpdateTimer check
        ' when StopMetering caused the interrupt.
        If (_destroyingFlag) Then
          Exit While
        End If
      Catch ex As Threading.ThreadAbortException
        ' The runtime raises a ThreadAbortException again at the end of this catch block, so the
        ' thread ends in both branches. The flag only decides whether the stop is logged as
        ' unexpected.
        If (_destroyingFlag) Then
          Exit While
        Else
          Log.Info("UpdateTimer function terminated unexpectedlly")
        End If
      Catch ex As Exception
        HandleUpdateException(ex)
      End Try
    End While
  End Sub

  ''' <summary>
  ''' This method will run on a separate thread, so we will need to,
  ''' invoke into the main thread to update the GUI. I guess we will
  ''' run accross the same container controls stuff here.
  ''' </summary>
  ''' <remarks><var>_binaryPoints</var> set if <var>_usesBinaryPoints</var>.</remarks>
  Protected Overridable Sub UpdateMeterControls()
    If (_destroyingFlag) Then
      Return
    End If

    ' Set before the Invoke, so StopMetering sees a cycle in progress for the whole time the UI
    ' thread works on it. The calling thread clears it at the end, after Invoke returns, which
    ' also covers the early exit on the UI thread.
    IsMetering = True

    If (View Is Nothing OrElse Not View.IsHandleCreated) Then
      IsMetering = False
      Return
    End If

    ' This method will run on a separate thread, so we will need to,
    ' invoke into the main thread to update the GUI.
    If (View.InvokeRequired) Then
      ' Invoke blocks this thread until the UI-thread call has finished, so update cycles never
      ' overlap.
      View.Invoke(New Windows.Forms.MethodInvoker(AddressOf UpdateMeterControls))
    Else
      ' Checked again on the UI thread, since Destroy may have run while this call waited in the
      ' message queue.
      If (_destroyingFlag) Then
        Exit Sub
      End If

      ' Only a view shown as the active content of its pane is refreshed. Hidden views keep
      ' polling but skip the device reads and control updates.
      If (View.Pane IsNot Nothing AndAlso View.Pane.ActiveContent Is View) Then
        '  Did we get something other than really old data? BCS-2893
        If (_usesBinaryPoints = True) Then
          ' One read of all binary points per cycle, taken before the controls are updated.
          ' Every control marked **ALLBINARYPOINTS** then reads the same snapshot through
          ' GetBitMappedData.
          _binaryPoints = App.RegisteredMeterController.UpdateBinaryPoints(_binaryPointSettingName, _binaryPointsMaxBPI)
        End If
        UpdateAllControls()
        _lastUpdated = DateTime.Now
      End If
    End If
    IsMetering = False
  End Sub

  ''' <summary>
  ''' Logs the exception. Raises an event if the MAX_UPDATE_EXCEPTIONS value was reach so that the user can be notified.
  ''' </summary>
  ''' <param name="ex">The exception that was reported.</param>
  ''' <remarks></remarks>
  Protected Sub HandleUpdateException(ex As Exception)
    ' Any failure while logging is swallowed, so it cannot escape into the update loop or into a
    ' control update.
    Try
      ' Errors are logged while the count is 0 to 9, so exactly MAX_UPDATE_EXCEPTIONS (10)
      ' errors reach the log. The eleventh failure logs one notice, raises
      ' MaxNumOfUpdateExceptionsReached once and moves the count to 11. After that nothing is
      ' logged or raised until ResetNumOfUpdateExceptions sets the count back to 0.
      If (_updateExceptionCount <= MAX_UPDATE_EXCEPTIONS) Then
        ' Only write the first MAX_UPDATE_EXCEPTIONS to the log file, to
        ' minimize log size. (BCS-287)
        If (_updateExceptionCount = MAX_UPDATE_EXCEPTIONS) Then
          Log.Info("Max number of real-time update exceptions occurred.")
          _updateExceptionCount += 1
          RaiseEvent MaxNumOfUpdateExceptionsReached()
        Else
          Log.Error(ex)
          _updateExceptionCount += 1
        End If
      End If
    Catch e As Exception

    End Try
  End Sub

#End Region

#End Region

#Region "Container Control Methods"

  ''' <summary>
  ''' Compares the passed control to see if it is a Basler LED And Label Container.
  ''' </summary>
  ''' <param name="ctl"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Private Shared Function GetBaslerLedAndLabelContainer(ctl As Control) As Control
    ' Test if the parent is a BaslerGroupBox
    If ((ctl Is Nothing) OrElse (ctl.Parent Is Nothing)) Then
      Return Nothing
    End If
    ' The search stops with Nothing at a Form or at a plain GroupBox ancestor, so an LED counts
    ' as bitmapped only when a container is reached first.
    If (TypeOf (ctl) Is Form) Then
      Return Nothing
    End If
    ' Tested before GroupBox, so a container that is also a GroupBox is still found.
    If (TypeOf (ctl.Parent) Is CustomControls.BaslerLedAndLabelContainer OrElse TypeOf (ctl.Parent) Is CustomControls.BaslerLedAndLabelResizingContainer) Then
      Return ctl.Parent
    End If
    If (TypeOf (ctl.Parent) Is GroupBox) Then
      Return Nothing
    End If
    Return GetBaslerLedAndLabelContainer(ctl.Parent)
  End Function

#End Region

  ''' <summary>
  ''' Updates other control tool tips
  ''' </summary>
  ''' <param name="workObject">The workObject</param>
  ''' <param name="ctl">Control to update</param>
  ''' <remarks></remarks>
  Private Sub SetupBaslerMeterValue(workObject As ScreenObjectCollection.ScreenObjectItem, ctl As Control)
    ' This method will run on a separate thread, so we will need to,
    ' invoke into the main thread to update the GUI.
    If (ctl.InvokeRequired) Then
      ctl.Invoke(New SetupControlDelegate(AddressOf SetupBaslerMeterValue), workObject, ctl)
    Else
      Dim meterValue As CustomControls.BaslerMeterValue
      Dim myUnits As String
      meterValue = DirectCast(ctl, CustomControls.BaslerMeterValue)
      myUnits = workObject("").Unit.Abbreviation
      meterValue.Units = myUnits
      meterValue.Description = workObject.Description
      If myUnits <> String.Empty Then
        ' Example: description "Voltage" with unit "V" gives the tooltip "Voltage (V)". A blank
        ' unit gives just the description.
        myUnits = String.Format(" ({0})", myUnits)
      End If
      meterValue.CreateToolTip(View.ToolTip, meterValue.Description + myUnits)
      meterValue.SetConfigurationMembership(App.GetConfigurationMembership(View, meterValue))
      AddElementAttributes(meterValue, workObject)

      ' Read workObject's ListMappings elements and transfer associated ScreenObjectItem.ListMapping
      ' object to the control's ListMappings sorted list
      If ((workObject.ListMappings IsNot Nothing) AndAlso (workObject.ListMappings.Length > 0)) Then
        ' Each mapping is keyed by its enum value as an Integer, and its description is shown
        ' when the meter value equals that key.
        For Each listMap As DataLibrary.ListMapping In workObject.ListMappings
          meterValue.ListMappings.Add(CInt(listMap.EnumValue), listMap.Description)
        Next listMap
      End If

    End If
  End Sub

  ''' <summary>
  ''' Sets up the description and tool tip of a bit-mapped LED.
  ''' </summary>
  ''' <param name="workObject">The workObject</param>
  ''' <param name="ctl">Control to update</param>
  ''' <remarks></remarks>
  Private Sub SetupBitmappedBaslerLEDAndLabel(workObject As ScreenObjectCollection.ScreenObjectItem, ctl As Control)
    ' This method will run on a separate thread, so we will need to,
    ' invoke into the main thread to update the GUI.
    If (ctl.InvokeRequired) Then
      ctl.Invoke(New SetupControlDelegate(AddressOf SetupBitmappedBaslerLEDAndLabel), workObject, ctl)
      Return
    End If

    Dim led As CustomControls.BaslerLEDAndLabel
    led = DirectCast(ctl, CustomControls.BaslerLEDAndLabel)

    ' Some bitmapped objects might use a lookup list (BinaryBitLookupList)
    ' but in the Basler.xml this item won't use a Lookup List.
    ' Therefore, give the display a default text value.
    ' This work object assumes it will be the questionable type.
    Dim DeviceData() As String = workObject.ComboDeviceData
    ' -99 marks a bit not listed. Otherwise bitMatch is the index into ComboDeviceData, used to
    ' take the description at the same index in ComboProgramData.
    Dim bitMatch As Integer = -99

    Dim i As Integer = 0
    For Each tempStr As String In DeviceData
      If tempStr = led.Bit.ToString Then
        bitMatch = i
        Exit For
      End If
      i += 1
    Next

    ' BCS-2737 When setting the Description, the source for the Description text will be taken
    ' from the MeasurementDescriptionLookupList
    Dim ComboProgramData() As String = workObject.ComboProgramData
    Dim description As String = ""
    Dim desc As String
    If (led.UpdateDescription = True) Then
      Try
        If bitMatch = -99 Then
          description = "BIT NUMBER NOT FOUND IN DEVICE DATA"
        Else
          description = ComboProgramData(bitMatch).Trim()
          description = GetDescFromSettingNameRef(description)
        End If
      Catch ex As Exception
        ' An index past the end of ComboProgramData, or a failing lookup, ends here and shows
        ' this text instead of the description.
        description = "*ERROR INDEX DID NOT EXIST*"
      End Try
      led.Description = description
    End If

    desc = "{0}, {1}"
    Dim myDesc As String = ScreenUtils.BuildFullDescription(ctl, workObject.Description)
    ' The tooltip reads "full description, bit description". The first part comes from
    ' ScreenUtils.BuildFullDescription.
    desc = String.Format(desc, myDesc, description)
    led.CreateToolTip(View.ToolTip, desc)

  End Sub

  ''' <summary>
  ''' Sets up the description and tool tip of an LED.
  ''' </summary>
  ''' <param name="workObject">The workObject</param>
  ''' <param name="ctl">Control to update</param>
  ''' <remarks></remarks>
  Private Sub SetupBaslerLEDAndLabel(workObject As ScreenObjectCollection.ScreenObjectItem, ctl As Control)
    ' This method will run on a separate thread, so we will need to,
    ' invoke into the main thread to update the GUI.
    If (ctl.InvokeRequired) Then
      ctl.Invoke(New SetupControlDelegate(AddressOf SetupBaslerLEDAndLabel), workObject, ctl)
    Else
      Dim led As CustomControls.BaslerLEDAndLabel
      led = DirectCast(ctl, CustomControls.BaslerLEDAndLabel)

      ' BCS-2263
      Dim description As String = ""

      If (led.UpdateDescription = True) Then
        led.Description = workObject.Description
      End If
      led.CreateToolTip(View.ToolTip, description)

      If (led.UpdateDescription = True) Then led.Description = workObject.Description
      led.CreateToolTip(View.ToolTip, led.Description)
    End If
  End Sub

  Protected Sub SetupBaslerComboBoxForControlScreen(workObject As ScreenObjectCollection.ScreenObjectItem, comboBox As CustomControls.IComboBox)
    If (workObject IsNot Nothing) Then
      Dim programArry() As String = workObject.ComboProgramData
      comboBox.Items.Clear()
      For Each tempStr As String In programArry
        tempStr = GetDescFromSettingNameRef(tempStr)
        comboBox.Items.Add(tempStr)
      Next

      comboBox.AdjustComboBoxWidth()
    End If

  End Sub


#Region "Update Meter Controls"

  Private Sub UpdateBaslerMeterValue(ctl As Control)

    Dim workObject As ScreenObjectCollection.ScreenObjectItem
    Dim meterValue As CustomControls.BaslerMeterValue

    ' First, we need to get an instance of this control in the collection
    workObject = App.GetScreenObject(View, ctl, SettingsCollection.SettingCollectionTypeEnum.RTDB)

    ' Did we find this control in the collection?
    If (workObject IsNot Nothing AndAlso workObject.HasValidSettingItem()) Then
      meterValue = DirectCast(ctl, CustomControls.BaslerMeterValue)

      ' Setup runs only on the first pass, made from UpdateViewControls before Initialized is
      ' set to True.
      If (Not Me.Initialized) Then
        SetupBaslerMeterValue(workObject, meterValue)
      End If

      Try
        Dim strValue As String = App.GetRTSettingValue(workObject.SettingName)

        If (meterValue.ListMappings.Count > 0) Then
          ' This object should have an integer value being
          ' displayed with a corresponding description
          If (IsNumeric(strValue) = True) Then
            Dim idx As Integer = CInt(strValue)
            If (meterValue.ListMappings.ContainsKey(idx) = True) Then
              ' We have a match, so set it
              UpdateStringValue(meterValue, meterValue.ListMappings(idx))
            Else
              UpdateStringValue(meterValue, meterValue.OutOfRangeValue)
            End If
          Else
            ' Not a number, so use the OutOfRangeValue property as the default description
            UpdateStringValue(meterValue, meterValue.OutOfRangeValue)
          End If
        Else
          Dim numericValue As Double

          ' We need the capacity to support changing units
          ' We also need to be careful what we use as an argument to TryParse()
          If ((workObject.SettingDataType <> DeviceDataType.cString) AndAlso Double.TryParse(FormatUtils.SetDecimalSeparator(strValue), numericValue)) Then
            Dim control As CustomControls.BaslerMeterValue = DirectCast(ctl, CustomControls.BaslerMeterValue)
            ' Numeric values need display range attributes on the active element attribute.
            ' Without them, the exception below is logged and the meter takes the error color.
            If (control.ActiveElementAttribute IsNot Nothing AndAlso control.ActiveElementAttribute.DisplayRangeAttributes.Length > 0) Then

              Dim initialUnitAbbreviation As String = control.Units
              ' Membership is refreshed before UpdateValue, which may change Units. The tooltip
              ' is rebuilt only when the new unit is non-blank and differs from the old one.
              control.SetConfigurationMembership(App.GetConfigurationMembership(View, control))
              control.UpdateValue(strValue, True)

              Dim updatedUnitAbbreviation As String = control.Units

              If (String.IsNullOrWhiteSpace(updatedUnitAbbreviation) = False AndAlso String.Compare(initialUnitAbbreviation, updatedUnitAbbreviation) <> 0) Then
                control.CreateToolTip(View.ToolTip, (String.Format("{0} ({1})", control.Description, updatedUnitAbbreviation)))
              End If
            Else
              Throw New InvalidOperationException(String.Format("No Display Range is defined for control {0}", ctl.Name))
            End If
          Else
            ' This object has a string value being displayed
            UpdateStringValue(meterValue, strValue)
          End If

        End If
        SetControlBackColor(ctl, ControlState.Ok)

        RaiseEvent MeterValueUpdated(meterValue)

      Catch ex As Exception
        HandleUpdateException(ex)
        SetControlBackColor(ctl, ControlState.Error)
      End Try
    End If
  End Sub

  ''' <summary>
  ''' Method for setting the data into an standard string value control. Meant to be overridden
  ''' by derived classes.
  ''' </summary>
  ''' <param name="meterControl"></param>
  ''' <param name="data"></param>
  ''' <remarks></remarks>
  Protected Overridable Sub UpdateStringValue(meterControl As CustomControls.BaslerMeterValue, ByVal data As String)
    meterControl.Value = data
  End Sub

  ''' <summary>
  ''' Only LEDs directly in the container, or one level down in a GroupBox or Panel, get the
  ''' bitmapped update with the container's work object. Any other child goes through
  ''' UpdateChildControls.
  ''' </summary>
  Private Sub UpdateBaslerLedAndLabelContainer(parent As Control)
    ' Test if the parent is a BaslerGroupBox
    If (TypeOf (parent) Is CustomControls.BaslerGroupBox OrElse TypeOf (parent) Is CustomControls.BaslerPanel _
        OrElse TypeOf (parent) Is CustomControls.BaslerLedAndLabelContainer) Then
      For Each ctl As Control In parent.Controls

        ' Test if the control of this parent is a Basler LED and label
        If (TypeOf (ctl) Is CustomControls.BaslerLEDAndLabel) Then
          UpdateBitmappedBaslerLedAndLabel(parent, ctl)
        ElseIf (TypeOf (ctl) Is GroupBox Or TypeOf (ctl) Is Panel) Then
          For Each ctl2 As Control In ctl.Controls
            If (TypeOf (ctl2) Is CustomControls.BaslerLEDAndLabel) Then
              UpdateBitmappedBaslerLedAndLabel(parent, ctl2)
            Else
              UpdateChildControls(ctl2)
            End If
          Next
        Else
          UpdateChildControls(ctl)
        End If

      Next
    End If
  End Sub

  ''' <summary>
  ''' Updates a bit-mapped LED, setting it up first if the view is not yet initialized.
  ''' </summary>
  ''' <param name="parent">The parent of the control being updated. May be Nothing.</param>
  ''' <param name="ctl"></param>
  ''' <returns>True if the bit-mapped LED state was handled.</returns>
  ''' <remarks></remarks>
  Private Function UpdateBitmappedBaslerLedAndLabel(parent As Control, ctl As Control) As Boolean
    Dim workObject As ScreenObjectCollection.ScreenObjectItem = Nothing
    Dim led As CustomControls.BaslerLEDAndLabel
    led = DirectCast(ctl, CustomControls.BaslerLEDAndLabel)

    ' With no container, the LED is looked up as its own screen object. Inside a container, the
    ' container is the screen object and each LED supplies only its bit number.
    If (parent Is Nothing) Then
      workObject = App.GetScreenObject(View, ctl, SettingsCollection.SettingCollectionTypeEnum.RTDB)
    Else
      workObject = App.GetScreenObject(View, parent, SettingsCollection.SettingCollectionTypeEnum.RTDB)
    End If

    ' Setup and bitmap registration run only during the first update pass, before Initialized is
    ' set.
    If (workObject IsNot Nothing AndAlso workObject.HasValidSettingItem() AndAlso Not Me.Initialized) Then
      SetupBitmappedBaslerLEDAndLabel(workObject, ctl)
      SetupBitMappedData(workObject)
    End If

    ' Called even when workObject is Nothing; SetBitmappedLEDState then returns False.
    Return SetBitmappedLEDState(led, workObject)
  End Function

  Private Sub UpdateBaslerLEDAndLabel(ctl As Control)
    Dim workObject As ScreenObjectCollection.ScreenObjectItem
    Dim led As CustomControls.BaslerLEDAndLabel
    led = DirectCast(ctl, CustomControls.BaslerLEDAndLabel)

    ' First, we need to get an instance of this control in the collection
    workObject = App.GetScreenObject(View, ctl, SettingsCollection.SettingCollectionTypeEnum.RTDB)
    If (workObject IsNot Nothing AndAlso workObject.HasValidSettingItem() AndAlso Not Me.Initialized) Then
      SetupBaslerLEDAndLabel(workObject, ctl)
    End If

    ' Does nothing when workObject is Nothing or has no valid setting item.
    SetLEDState(led, workObject)
  End Sub

  Private Sub UpdateBaslerMeterListBox(ctl As Control)
    Dim workObject As ScreenObjectCollection.ScreenObjectItem
    Dim meterListBox As CustomControls.BaslerMeterListBox

    ' First, we need to get an instance of this control in the collection
    workObject = App.GetScreenObject(View, ctl, SettingsCollection.SettingCollectionTypeEnum.RTDB)

    ' Did we find this control in the collection?
    If (workObject IsNot Nothing AndAlso workObject.HasValidSettingItem() _
      AndAlso App.CustomAppRules.CCIsIncludedInCCField(workObject.CCField, App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.RTDB), "") = True) Then

      meterListBox = DirectCast(ctl, CustomControls.BaslerMeterListBox)
      Dim myDeviceDataArray() As String = workObject.ComboDeviceData
      Dim myProgramDataArray() As String = workObject.ComboProgramData

      ' Layout is suspended for the many inserts and removals. ResumeLayout(False) does not
      ' force an immediate layout; ResizeControl sizes the list instead.
      meterListBox.SuspendLayout()

      If (meterListBox.IsBitMapped = True) Then
        Try
          Dim strValue As String = App.GetRTSettingValue(workObject.SettingName)

          Dim startIndex As Integer = 0

          ' Convert to byte array.
          Dim current As Byte() = BinaryUtils.HexToByteArray(strValue, startIndex)

          ' ComboDeviceData holds bit numbers and ComboProgramData the description at the same
          ' index. If ComboProgramData is shorter, the lookup throws and the error is handled
          ' below.
          For i As Integer = 0 To myDeviceDataArray.Length - 1
            Dim RTDBbp As Integer = CInt(myDeviceDataArray(i))
            Dim description As String = myProgramDataArray(i)
            description = GetDescFromSettingNameRef(description)

            ' A set bit puts its description at the top and a cleared bit removes it, so the
            ' list shows only the currently active entries.
            If (BinaryUtils.GetBitFromByteArray(current, RTDBbp, BinaryUtils.BitOrderingEnum.Bit0LocationOnRight) = True) Then
              meterListBox.InsertItemAtBeginning(description)
            Else
              If (meterListBox.Items.Contains(description) = True) Then
                meterListBox.Items.Remove(description)
              End If
              meterListBox.RemoveItem(description)
            End If
          Next
          meterListBox.ResizeControl()

        Catch ex As Exception
          HandleUpdateException(ex)
          SetControlBackColor(ctl, ControlState.Error)
        End Try
      Else
        Dim real As Boolean = App.IsConnected AndAlso App.ServiceManager.IsValidComms()
        ' While the real-time service is paused, the list keeps its last content. It is cleared
        ' only when there is no real connection.
        If (real AndAlso (Not App.ServiceManager.PauseRealTimeService)) Then

          ' Only ask for an update if we're really connected and we've elapsed enough time
          Try
            ' TimeUntilNextUpdate counts down by UPDATE_TIME each cycle, and a read happens when
            ' it reaches 0. Example: with UpdateRateMs 2000, a read at 0 sets it to 2000, and
            ' four 500 ms cycles bring it back to 0, so the list is read every fourth cycle.
            If (meterListBox.TimeUntilNextUpdate <= 0) Then
              meterListBox.TimeUntilNextUpdate += meterListBox.UpdateRateMs

              Dim tempArray As ArrayList
              tempArray = New ArrayList
              ' Reads the setting repeatedly, one entry per read, until the device returns 0.
              ' Each nonzero value whose text matches an entry of ComboDeviceData adds the
              ' description at the same index of ComboProgramData. Values with no match are
              ' dropped.
              Do
                'BCS-1005 Added capability for us to display occurances from all TrueEventReports in the list box.
                Dim tempKeys() As String = New String() {workObject.SettingKey}
                Dim tempListSignalKeys As ArrayList = New ArrayList(tempKeys)
                ' BCS-1128 - add additional context info to data send events
                ' This data is not being combined

                Dim results() As Communications.SendDataEventArgs.DeviceData = App.ReadDataFromDevice(tempListSignalKeys, workObject.Description)
                ' ReadDataFromDevice must return at least one entry for the single key sent,
                ' since results(0) is read directly.
                If (CInt(results(0).Value) = 0) Then
                  Exit Do
                Else
                  For i As Integer = 0 To myDeviceDataArray.Length - 1
                    Dim RTDBbp As String = myDeviceDataArray(i)
                    If (results(0).Value = RTDBbp) Then
                      Dim description As String = myProgramDataArray(i)
                      description = GetDescFromSettingNameRef(description)

                      tempArray.Add(description)
                      Exit For
                    End If
                  Next
                End If
              Loop

              ' Walks backwards so that removing an item does not shift the indexes still to be
              ' visited.
              For i As Integer = meterListBox.Items.Count() - 1 To 0 Step -1
                ' Did we find the listbox item in the results?
                If (tempArray.Contains(meterListBox.Items(i)) = False) Then
                  meterListBox.RemoveItem(meterListBox.Items(i))
                End If
              Next

              ' Make sure we have everything in the listbox.
              For Each tempItem As String In tempArray
                If (meterListBox.Items.Contains(tempItem) = False) Then
                  meterListBox.InsertItemAtBeginning(tempItem)
                End If
              Next

              meterListBox.ResizeControl()
            End If

            ' Keep track of how much time has elapsed
            ' without positively updating the content of the listbox
            meterListBox.TimeUntilNextUpdate -= UPDATE_TIME

          Catch ex As Exception
            ' On failure the list shows only the error text until a later successful read
            ' replaces it.
            HandleUpdateException(ex)
            meterListBox.ClearListBox()
            meterListBox.InsertItemAtBeginning(MLString.ml_string(1239, "Error Retrieving Data"))
          End Try

        ElseIf (real = False) Then
          meterListBox.ClearListBox()
        End If
      End If

      SetControlBackColor(ctl, ControlState.Ok)
      meterListBox.ResumeLayout(False)
    End If
  End Sub

  Private Sub UpdateBasler43Button(ctl As Control)
    Dim workObject As ScreenObjectCollection.ScreenObjectItem

    ' First, we need to get an instance of this control in the collection
    workObject = App.GetScreenObject(View, ctl, SettingsCollection.SettingCollectionTypeEnum.RTDB)

    ' Did we find this control in the collection?
    If (workObject IsNot Nothing AndAlso workObject.HasValidSettingItem()) Then

      ' Setting the state of the button
      Dim button As CustomControls._43Button = DirectCast(ctl, CustomControls._43Button)
      If (Not Me.Initialized) Then
        ' Setting the button text
        button.Text = workObject.Description
        SetupBitMappedData(workObject)
      End If

      Try
        Dim controlParameter As String = workObject.ControlSpecificData.Trim()
        ' ControlSpecificData names the binary point, and GetBPI turns it into the bit number
        ' tested below.
        Dim bpi As Integer = App.Dac.BinaryPoints.GetBPI(controlParameter)

        Dim bits As Byte() = GetBitMappedData(workObject)
        Dim buttonState As CustomControls._43Button.ButtonState = CustomControls._43Button.ButtonState.Low
        If (BinaryUtils.GetBitFromByteArray(bits, bpi, BinaryUtils.BitOrderingEnum.Bit0LocationOnRight) = True) Then
          buttonState = CustomControls._43Button.ButtonState.High
        End If


        If (button.State <> buttonState) Then
          button.State = buttonState
        End If

        ' Setting the color of the button
        If (button.BackColor.Equals(Drawing.Color.Red)) Then
          SetControlBackColor(ctl, ControlState.Ok)
        End If
      Catch ex As Exception
        HandleUpdateException(ex)
        SetControlBackColor(ctl, ControlState.Error)
      End Try
    End If
  End Sub


#Region "ComboBox Functions - Overridden from Base"
#Disable Warning BC42105
  Protected Overrides Sub UpdateComboBoxControlData(ctl As Windows.Forms.Control, comboBox As CustomControls.IComboBox, _
      ByVal workObject As ScreenObjectCollection.ScreenObjectItem)
    ' The combo box is fully reloaded before initialization, when the work object is dirty, or
    ' when settings were sent after the last metering update (compared by ticks). It is never
    ' reloaded while disabled during a device update. All other cases go to UpdateComboBoxValue,
    ' which does nothing here.
    If ((Not Me.Initialized) OrElse workObject.IsDirty OrElse _lastUpdated.Ticks < App.SettingsLastSent.Ticks) AndAlso (comboBox.DisabledWhileUpdatingDevice = False) Then
      MyBase.UpdateComboBoxControlData(ctl, comboBox, workObject)
    Else
      UpdateComboBoxValue(workObject, ctl)
    End If

  End Sub
#Enable Warning BC42105

  ''' <summary>
  ''' Left empty, so metering cycles never rewrite a combo box value.
  ''' </summary>
  Protected Overrides Sub UpdateComboBoxValue(ByVal workObject As ScreenObjectCollection.ScreenObjectItem, ctl As Windows.Forms.Control)
    'in this case just do nothing (don't call baseclass -what would be the point)
  End Sub

#End Region

#End Region

#Region "Bitmap functions"

  ''' <summary>
  ''' Setup bitmapped data if we are autoGen'd
  ''' </summary>
  ''' <param name="workObject"></param>
  ''' <remarks></remarks>
  Private Sub SetupBitMappedData(workObject As ScreenObjectCollection.ScreenObjectItem)
    ' Only a binary setting marked **ALLBINARYPOINTS** switches the view to the shared read per
    ' cycle. Every other work object keeps its own read in GetBitMappedData.
    If (workObject.SettingDataType <> DeviceDataType.cBinary OrElse _
       workObject.ControlSpecificData.Equals("**ALLBINARYPOINTS**") = False) Then ' BCS-3579
      Return
    End If
    SetupBitMappedData(workObject.SettingName)
  End Sub

  ''' <summary>
  ''' Called when we know that there are items in our screen object collection that need to have one bit-mapped read to speed up the metering operation
  ''' </summary>
  ''' <param name="binaryPointSettingName">The SDI/Setting name to use to setup binary points</param>
  ''' <remarks></remarks>
  Private Sub SetupBitMappedData(binaryPointSettingName As String)
    _usesBinaryPoints = True
    _binaryPointSettingName = binaryPointSettingName
    _binaryPointsMaxBPI = App.Dac.BinaryPoints.GetMaxBPI()
  End Sub

  ''' <summary>
  ''' Gets the correct bitmapped data for the given work object, either the cached one from metering, or gets
  ''' the individual one
  ''' </summary>
  ''' <param name="workObject">Controls what bitmapped data to grab</param>
  ''' <returns>The bitmapped data</returns>
  ''' <remarks></remarks>
  Private Function GetBitMappedData(workObject As ScreenObjectCollection.ScreenObjectItem) As Byte()
    If (workObject.SettingDataType = DeviceDataType.cBinary) Then
      Dim strValue As String
      If (workObject.ControlSpecificData.Equals("**ALLBINARYPOINTS**")) Then ' BCS-3579
        ' The shared snapshot is reused and is replaced at the start of each metering cycle. If
        ' nothing has filled it yet, it is read once here as the cycle reads it (covering every
        ' point) and kept for later calls.
        If (_binaryPoints IsNot Nothing) Then
          Return _binaryPoints
        End If
        _binaryPoints = App.RegisteredMeterController.UpdateBinaryPoints(workObject.SettingName, _binaryPointsMaxBPI)
        Return _binaryPoints
      Else
        ' A control with its own binary setting reads and converts it on every call, with no
        ' caching.
        strValue = App.GetRTSettingValue(workObject.SettingName)
        Dim startIndex As Integer = 0
        Return BinaryUtils.HexToByteArray(strValue, startIndex)
      End If
    Else
      ' is cBitmappedAsciiChar
      Return BinaryUtils.ConvertAsciiToByteArray(App.GetRTSettingValue(workObject.SettingName), workObject.SettingDataType, True)
    End If
  End Function

#End Region

#Region "View Events"

  Protected Overrides Sub ViewOnLoad()
    ' Registered before the base load. Metering starts only if StartMetering has not already
    ' run.
    App.RegisterMeteringView(Me)
    MyBase.ViewOnLoad()
    If (_meteringInitialized = False) Then
      StartMetering()
    End If
  End Sub

  ''' <summary>
  ''' Destroys view.
  ''' </summary>
  ''' <remarks></remarks>
  Public Overrides Sub ViewClosed()
    Destroy()
  End Sub

#End Region

  Protected Overrides Sub UpdateSingleControl(ctl As Control, Optional isRecursive As Boolean = True)
    If (Me.IgnoredRefreshControls.Contains(ctl.Name)) Then
      Return
    End If

    Dim genericControlType = ctl.GetType().ToString()
    Dim genericControlHandled As Boolean = True
    ' Matching is on the exact runtime type name, so a class derived from one of these controls
    ' falls to Case Else and the base update.
    Select Case genericControlType
      Case "Basler.IXSATRO.CustomControls.BaslerLEDAndLabel"
        'handle separately for bitmap.  if bitmap cannot be updated, revert back
        ' to regular leds.
        Dim bitmappedLedContainer As Windows.Forms.Control = GetBaslerLedAndLabelContainer(ctl)
        Dim bitMapLEDSuccess As Boolean = False
        ' The bitmapped attempt may have colored the LED, so the original back color is put back
        ' before falling back to the plain LED update.
        Dim preserveBackColor As Drawing.Color = ctl.BackColor
        If (bitmappedLedContainer IsNot Nothing) Then
          bitMapLEDSuccess = UpdateBitmappedBaslerLedAndLabel(bitmappedLedContainer, ctl)
        End If
        ' SetBitmappedLEDState returns False only when the container has no valid work object.
        ' The LED is then treated as a plain one bound to its own setting.
        If (Not bitMapLEDSuccess) Then
          SetControlBackColor(ctl, preserveBackColor)
          UpdateBaslerLEDAndLabel(ctl)
        End If
      Case "Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel"
        UpdateBitmappedBaslerLedAndLabel(Nothing, ctl)
      Case "Basler.IXSATRO.CustomControls.BaslerMeterValue"
        UpdateBaslerMeterValue(ctl)
      Case "Basler.IXSATRO.CustomControls.BaslerMeterListBox"
        UpdateBaslerMeterListBox(ctl)
      Case "Basler.IXSATRO.CustomControls._43Button"
        UpdateBasler43Button(ctl)
      Case Else
        'call handle control base routine (which checks for enable/disable applying to the control)
        genericControlHandled = False
    End Select

    ' Controls handled here get the metering enable rules. Other controls go to the base update,
    ' which applies its own.
    If genericControlHandled Then
      OnSetCtlEnabledState(ctl)
    Else
      MyBase.UpdateSingleControl(ctl, isRecursive)
    End If

  End Sub

  Protected Overrides Sub ShowControlNamesActivated()

    ' Metering is stopped before control names are shown and is not restarted here.
    Me.StopMetering()
    MyBase.ShowControlNamesActivated()

  End Sub

  ' Metering views use a smaller font, since they contain a lot of content.
  Protected Overrides Sub FormatControlFonts(ctls As List(Of Control))
    For Each ctl As Control In ctls
      If (TypeOf (ctl) Is CustomControls.IColumnContainer) Then
        Continue For ' Our IColumContainers handle their own font set-up
      End If
      FormatControlFont(ctl)
      ' Resized after the font change, since the size of these controls follows their font.
      If (TypeOf (ctl) Is CustomControls.IAutoResizeable) Then
        DirectCast(ctl, CustomControls.IAutoResizeable).ForceResize()
      End If
    Next ctl
  End Sub

  Protected Overrides Sub FormatControlFont(ctl As Control)
    ' BCS-2119 We need to remain consistent across monitors
    CustomControls.BaslerUserControlTypes.Utils.SetFont(ctl, FormUtils.GetMeterFont())
  End Sub

End Class
