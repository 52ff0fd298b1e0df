' Implements a diagram logic block that works as either a pick-up or a drop-out timer, with one
' "Initiate" input and one "Output" output. Construction, whether new or reloaded from XML, builds
' the block's LogicElementData and title lines; the title version picks one delay line (1) or
' hours, minutes and seconds lines (2). The timer number is shared with the document's
' LogicCounterTimerTracker: a number is claimed on placement, and later changes run inside an undo
' transaction that ChangeValue replays. When SimulationMode is set, the delay is read from the
' document's user settings. InputPortLogicStateChanged then arms the timer on an input edge, and
' each ProcessNode call advances simulated time until the Output turns on.
Imports System.Drawing
Imports System.Windows.Forms
Imports Basler.Utilities
Imports Basler.IXSATRO.LogicLibrary2.DeviceData
Namespace LogicComponents
''' <summary>
''' This class implements the "Timer"  pallete object.
''' </summary>
''' <remarks></remarks>
<Serializable()> Friend MustInherit Class LogicTimer : Inherits LogicBlocksBase : Implements IInternalLogicBlock, IInternalLogicNode, ILogicComponent

  ''' <summary>
  ''' Title layout selector: 1 adds a single delay line, 2 adds hours, minutes and seconds lines,
  ''' and any other value adds no delay lines; it also decides which Timer{n}Level settings are read
  ''' and listed.
  ''' </summary>
  Private _timerTitleVersion As Integer
  ''' <summary>
  ''' -1 means no timer number has been assigned yet; SetupInitialTimerNumber swaps it for the
  ''' tracker's first free number, and a reload sets it from the "Timer" attribute (default -1).
  ''' </summary>
  Private _timerNumber As Integer = -1
  Private _timerType As LogicTimerType
  ''' <summary>
  ''' Previous Initiate state, used for edge detection; UpdateSimulationMode resets it to False each
  ''' time simulation is switched on.
  ''' </summary>
  Private _oldInputLogicState As Boolean
  ''' <summary>
  ''' Simulated elapsed seconds since arming, compared against _timeLevel in ProcessNode and shown
  ''' in the TimeData label.
  ''' </summary>
  Private _time As Double
  ''' <summary>
  ''' True from the arming edge until the Output is set in ProcessNode or the input change handler
  ''' disarms the timer.
  ''' </summary>
  Private _timerInitiated As Boolean
  ''' <summary>
  ''' Total delay in seconds; version 2 is hours*3600 + minutes*60 + seconds, so 1 h 2 min 3 s gives
  ''' 3723.
  ''' </summary>
  Private _timeLevel As Double              'timer delay portion of timer title
  ''' <summary>
  ''' Simulation speed factor and tick period in milliseconds, both copied from the document only
  ''' when simulation is switched on.
  ''' </summary>
  Private _timeScale As Integer
  Private _simulationDelay As Integer

#Region "Public Properties"
  Public ReadOnly Property TimerNumber() As Integer
    Get
      Return _timerNumber
    End Get
  End Property

  Public ReadOnly Property TimerType() As LogicTimerType
    Get
      Return _timerType
    End Get
  End Property
#End Region'Public Properties


  ''' <summary>
  ''' Constructor
  ''' </summary>
  ''' <param name="timerType"></param>
  ''' <param name="timerTitleVersion"></param>
  ''' <remarks></remarks>
  Public Sub New(ByVal timerType As LogicTimerType, ByVal timerTitleVersion As Integer)
    MyBase.New()

    ' The type and version must be stored before SetupLogicBlockData, because it builds its
    ' element name and title lines from them.
    _timerType = timerType
    _timerTitleVersion = timerTitleVersion

    ' Any type other than DropOutTimer gets the pick-up mnemonic.
    If timerType = LogicTimerType.DropOutTimer Then
      _logicCompMnemonic = BaslerMarkers.LogicComponentMnemonics.DropOutTimer
    Else
      _logicCompMnemonic = BaslerMarkers.LogicComponentMnemonics.PickupTimer
    End If

    ' Builds LogicBlockData (and, for reloads, _timerNumber, PartID, lock state and position)
    ' before Initialize runs.
    SetupLogicBlockData()

    Initialize()
  End Sub

  ''' <summary>
  ''' Second constructor used when xml class is reloaded.
  ''' </summary>
  ''' <param name="timerType"></param>
  ''' <param name="timerTitleVersion"></param>
  ''' <param name="node"></param>
  ''' <remarks></remarks>
  Public Sub New(ByVal timerType As LogicTimerType, ByVal timerTitleVersion As Integer, ByVal node As System.Xml.XmlNode)
    MyBase.New()

    _timerType = timerType
    _timerTitleVersion = timerTitleVersion

    If timerType = LogicTimerType.DropOutTimer Then
      _logicCompMnemonic = BaslerMarkers.LogicComponentMnemonics.DropOutTimer
    Else
      _logicCompMnemonic = BaslerMarkers.LogicComponentMnemonics.PickupTimer
    End If

    ' The node supplies PartID, Locked, Timer, port data and X/Y, each with a default when the
    ' attribute is missing.
    SetupLogicBlockData(node)

    Initialize()
  End Sub

  ''' <summary>
  ''' Draw the title lines with the logic timer
  ''' </summary>
  ''' <param name="timerTitleVersion"></param>
  Public Overloads Sub DrawTitleLines(ByVal timerTitleVersion As Integer)
    ' Title lines are rebuilt only when the version actually changes; otherwise only the base
    ' redraw below runs.
    If _timerTitleVersion <> timerTitleVersion Then
      ' Without a "PaletteTitle" child, the extra Title4/Title5 lines of the old layout are
      ' removed while _timerTitleVersion still holds the old value, which RemoveOldTitleLines
      ' needs.
      If FindChild("PaletteTitle") Is Nothing Then
        RemoveOldTitleLines(_timerTitleVersion)
      End If

      ' Must be updated before SetupTitleLines, which reads _timerTitleVersion to decide how many
      ' delay lines to add.
      _timerTitleVersion = timerTitleVersion                                      'this sets the new timer title version
      SetupTitleLines(LogicBlockData)
    End If

    ' The base redraw runs on every call, whether or not the version changed.
    MyBase.DrawTitleLines(False)
  End Sub

  ''' <summary>
  ''' Setup routine used on placement of logic timers into the Diagram
  ''' </summary>
  ''' <remarks></remarks>
  Public Sub SetupInitialTimerNumber()
    Dim graphDocument = DirectCast(Document, BaslerGoObjects.BaslerGoDocument)
    ' A freshly placed block (-1) takes the first free timer; a reloaded or copied number is kept
    ' unless the tracker's CheckTimerNumber rejects it.
    If Me._timerNumber = -1 Then
      Me._timerNumber = graphDocument.BeanCounter.LogicCounterTimerTracker.GetFirstAvailableTimer
    Else
      If Not graphDocument.BeanCounter.LogicCounterTimerTracker.CheckTimerNumber(Me._timerNumber) Then
        Me._timerNumber = graphDocument.BeanCounter.LogicCounterTimerTracker.GetFirstAvailableTimer
      End If
    End If

    ' Claims the number in the tracker, then takes the enabled status the tracker reports for it.
    graphDocument.BeanCounter.LogicCounterTimerTracker.MarkTimerStatus(Me._timerNumber, True)
    SetEnabledStatus(graphDocument.BeanCounter.LogicCounterTimerTracker.GetTimerEnabledStatus(Me._timerNumber))
  End Sub

  ''' <summary>
  ''' This function changes the value of what was just modified and what is used for undo/redo
  ''' </summary>
  ''' <param name="e"></param>
  ''' <param name="undo"></param>
  ''' <remarks></remarks>
  Public Overrides Sub ChangeValue(ByVal e As Northwoods.Go.GoChangedEventArgs, ByVal undo As Boolean)
    ' Replays the undo record written by ChangeLogicTimerNumber, where OldInt and NewInt hold the
    ' timer numbers before and after the change.
    If e.SubHint = BaslerGoObjects.BaslerSubHints.LogicTimerNumberChanged Then
      Dim graphDocument As BaslerGoObjects.BaslerGoDocument = DirectCast(Me.Document, BaslerGoObjects.BaslerGoDocument)

      ' Undo releases the new number and reclaims the old one; redo does the reverse. Either way
      ' exactly one number stays marked in use for this block.
      If undo Then
        graphDocument.BeanCounter.LogicCounterTimerTracker.MarkTimerStatus(e.NewInt, False)
        _timerNumber = e.OldInt
        graphDocument.BeanCounter.LogicCounterTimerTracker.MarkTimerStatus(e.OldInt, True)
      Else
        graphDocument.BeanCounter.LogicCounterTimerTracker.MarkTimerStatus(e.OldInt, False)
        _timerNumber = e.NewInt
        graphDocument.BeanCounter.LogicCounterTimerTracker.MarkTimerStatus(e.NewInt, True)
      End If

      ' The enabled status depends on the timer number, so it is re-read after the swap.
      Dim tempEnabledStatus As LogicHelpers.EnabledStatusEnum = graphDocument.BeanCounter.LogicCounterTimerTracker.GetTimerEnabledStatus(Me.TimerNumber)
      If EnabledStatus <> tempEnabledStatus Then
        ' Status bookkeeping is kept out of the undo history while the number change itself is
        ' replayed; the previous flag is restored afterwards.
        Dim originalSkipsUndoManager As Boolean = graphDocument.SkipsUndoManager
        graphDocument.SkipsUndoManager = True

        ' Keeps the BeanCounter's invalid-object list in step: leaving a disabled status removes
        ' this layer's entry, and entering one adds it, so a block is never counted twice.
        Select Case EnabledStatus
          Case LogicHelpers.EnabledStatusEnum.Disabled, LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber, LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue
            graphDocument.BeanCounter.RemoveInvalidLogicObject(graphDocument.LogicLayers(Me.LayerIdentifier).Name)
        End Select

        SetEnabledStatus(tempEnabledStatus)

        Select Case tempEnabledStatus
          Case LogicHelpers.EnabledStatusEnum.Disabled, LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber, LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue
            graphDocument.BeanCounter.AddInvalidLogicObject(graphDocument.LogicLayers(Me.LayerIdentifier).Name)
        End Select

        graphDocument.SkipsUndoManager = originalSkipsUndoManager
      End If
    Else
      ' Every other change hint is handled by the base class.
      MyBase.ChangeValue(e, undo)
    End If
  End Sub

  ''' <summary>
  ''' Return the ToolTip for this object
  ''' </summary>
  ''' <param name="view"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Overrides Function GetToolTip(ByVal view As Northwoods.Go.GoView) As String
    ' Only in the palette does the tooltip add a timer-availability line. The palette's parent is
    ' assumed to be a LogicGoPalette.
    If TypeOf (view) Is Northwoods.Go.GoPalette Then
      Dim graphPalette = DirectCast(view.Parent, LogicGoPalette)
      ' A count of 0 switches the text to the "all timers in use" message.
      If graphPalette.GetAvailableTimers <> 0 Then
        Return ToolTipText & ControlChars.NewLine _
        & String.Format(MLString.ml_string(412, "{0} timers are available."), graphPalette.GetAvailableTimers.ToString)
      Else
        Return ToolTipText & ControlChars.NewLine _
        & MLString.ml_string(413, "All available Logic Timers are being used.").ToString
      End If
    Else
      Return ToolTipText
    End If
  End Function

  Public Overrides ReadOnly Property HasBPIFromDevice() As Boolean
    Get
      Return False
    End Get
  End Property

  Public Overrides Function OnContextClick(ByVal evt As Northwoods.Go.GoInputEventArgs, ByVal view As Northwoods.Go.GoView) As Boolean
    ' No menu in the palette or during simulation; returning False leaves the click unhandled.
    If TypeOf (view) Is Northwoods.Go.GoPalette Then Return False
    If SimulationMode Then Return False

    Dim cm As Northwoods.Go.GoContextMenu = New Northwoods.Go.GoContextMenu(view)
    Basler.IXSATRO.LogicLibrary2.LogicHelpers.SetupCutCopyContextMenuItems(cm, view)

    ' "Select Timer" is offered only for a single selected block that CanModify allows. A
    ' separator is added only when cut/copy items already exist.
    If view.Selection.Count = 1 Then
      If CanModify() Then
        If cm.MenuItems.Count > 0 Then cm.MenuItems.Add(New MenuItem("-"))
        cm.MenuItems.Add(New MenuItem(MLString.ml_string(414, "Select Timer").ToString, _
            New EventHandler(AddressOf SelectTimer_Command)))
      End If
    End If

    Basler.IXSATRO.LogicLibrary2.LogicHelpers.SetupLockUnlockContextMenuItems(cm, view)

    cm.Show(view, evt.ViewPoint)

    ' Signals that the context click was handled.
    Return True
  End Function

  Public Overrides Function OnDoubleClick(ByVal evt As Northwoods.Go.GoInputEventArgs, ByVal view As Northwoods.Go.GoView) As Boolean
    If TypeOf (view) Is Northwoods.Go.GoPalette Then Return False
    If SimulationMode Then Return False

    ' Returns True whenever the selector dialog was shown, whether or not the user confirmed a new
    ' number.
    Dim status = False
    If CanModify() Then
      SelectNewTimerNumber()
      status = True
    End If

    Return status
  End Function

  ''' <summary>
  ''' The timer block has exactly one output, "Output".
  ''' </summary>
  Public Overrides ReadOnly Property OutPortQuantity() As Integer
    Get
      Return 1
    End Get
  End Property

  Public Overrides Sub OutputTextDoubleClick(ByVal outputName As String)
  End Sub

  ''' <summary>
  ''' Adds one entry per user setting this timer uses, keyed by timer number (timer 3 gives
  ''' "Timer3Name" and "Timer3Level"). Only SettingName is filled in.
  ''' </summary>
  Public Overrides Sub GetUserChangeableSettings(ByVal list As System.Collections.Generic.List(Of Basler.IXSATRO.LogicLibrary2.LogicLibraryUserSetting), ByVal logicUserSettings As Basler.IXSATRO.LogicLibrary2.DeviceData.LogicUserSettings)
    Dim deviceGraphDoc = DirectCast(Document, BaslerGoObjects.BaslerGoDocument)

    Dim setting As New LogicLibraryUserSetting()
    setting.SettingName = logicUserSettings(String.Format("Timer{0}Name", _timerNumber)).UserSettingName
    list.Add(setting)

    setting = New LogicLibraryUserSetting()
    setting.SettingName = logicUserSettings(String.Format("Timer{0}Level", _timerNumber)).UserSettingName
    list.Add(setting)

    ' Version 2 also lists Level2 (hours) and Level3 (minutes), matching how UpdateSimulationMode
    ' builds the delay.
    If _timerTitleVersion = 2 Then
      setting = New LogicLibraryUserSetting()
      setting.SettingName = logicUserSettings(String.Format("Timer{0}Level2", _timerNumber)).UserSettingName
      list.Add(setting)

      setting = New LogicLibraryUserSetting()
      setting.SettingName = logicUserSettings(String.Format("Timer{0}Level3", _timerNumber)).UserSettingName
      list.Add(setting)
    End If
  End Sub

  Public Overrides Sub RefreshUserStrings(ByVal logicUserSettings As Basler.IXSATRO.LogicLibrary2.DeviceData.LogicUserSettings)
    Dim deviceGraphDoc = DirectCast(Document, BaslerGoObjects.BaslerGoDocument)

    ' Title line indices passed to RefreshTitleLine: version 1 uses 1 for the delay, 2 for the
    ' name and 3 for the timer number; version 2 uses 1 to 3 for seconds, minutes and hours, then
    ' 4 for the name and 5 for the number.
    Dim timerNumIndex As Integer = 3
    Dim timerNameIndex As Integer = 2
    If _timerTitleVersion = 2 Then
      timerNumIndex = 5
      timerNameIndex = 4
    End If

    If _timerType = LogicTimerType.DropOutTimer Then
      RefreshTitleLine(timerNumIndex, String.Format(MLString.ml_string(415, "Drop Out Timer ({0})"), _timerNumber.ToString))
    Else
      RefreshTitleLine(timerNumIndex, String.Format(MLString.ml_string(416, "Pick Up Timer ({0})"), _timerNumber.ToString))
    End If

    Dim timerTracker = deviceGraphDoc.BeanCounter.LogicCounterTimerTracker
    ' The formatted key is a settings lookup key, not display text, so it must match the keys used
    ' elsewhere exactly.
    RefreshTitleLine(timerNameIndex, logicUserSettings(String.Format("Timer{0}Name", _timerNumber)).UserSettingData)           'Do not translate the "Timer{0}Name" string!

    ' Version 1 shows the Level value as the delay; version 2 shows Level2 as hours, Level3 as
    ' minutes and Level as seconds.
    If _timerTitleVersion = 1 Then
      RefreshTitleLine(1, String.Format(MLString.ml_string(417, "Delay = {0}"), logicUserSettings(String.Format("Timer{0}Level", _timerNumber)).UserSettingData))
    ElseIf _timerTitleVersion = 2 Then
      RefreshTitleLine(3, String.Format(MLString.ml_string(418, "Hours = {0}"), logicUserSettings(String.Format("Timer{0}Level2", _timerNumber)).UserSettingData))
      RefreshTitleLine(2, String.Format(MLString.ml_string(419, "Minutes = {0}"), logicUserSettings(String.Format("Timer{0}Level3", _timerNumber)).UserSettingData))
      RefreshTitleLine(1, String.Format(MLString.ml_string(420, "Seconds = {0}"), logicUserSettings(String.Format("Timer{0}Level", _timerNumber)).UserSettingData))
    End If
  End Sub

  Public Overrides Sub SaveObjectState(ByVal xmlWriter As System.Xml.XmlWriter, Optional ByVal testMode As Boolean = False)
    ' Writes one "Node" element. SetupLogicBlockData reads the "Timer", "PartID", "Locked", "X"
    ' and "Y" attributes back on reload.
    xmlWriter.WriteStartElement("Node")

    Dim NodeMarker As BaslerMarkers.NodeMarker = DirectCast(UserObject, BaslerMarkers.NodeMarker)

    xmlWriter.WriteAttributeString("Type", CInt(NodeMarker.LogicCompMnemonic).ToString())

    ' The readable type name is written only in test mode.
    If testMode = True Then xmlWriter.WriteAttributeString("TypeName", NodeMarker.Name)

    xmlWriter.WriteAttributeString("Ver", System.Xml.XmlConvert.ToString(LogicBlockData.Version))
    xmlWriter.WriteAttributeString("Timer", System.Xml.XmlConvert.ToString(Me._timerNumber))

    xmlWriter.WriteAttributeString("PartID", System.Xml.XmlConvert.ToString(PartID))

    xmlWriter.WriteAttributeString("Locked", System.Xml.XmlConvert.ToString(IsLocked))

    ' Positions are written through DiagramScaler.GetSaveValue; SetupLogicBlockData reverses this
    ' with GetScaledValue.
    xmlWriter.WriteAttributeString("X", System.Xml.XmlConvert.ToString(DiagramScaler.GetSaveValue(Left)))
    xmlWriter.WriteAttributeString("Y", System.Xml.XmlConvert.ToString(DiagramScaler.GetSaveValue(Top)))

    'Save each input port PartID
    For n As Integer = 0 To LogicBlockData.InputList.Count - 1
      Dim inputPointData As LogicElementData.ElementPointData = LogicBlockData.InputList(n)
      ' Only points with a Go port get an attribute, named after the port child
      ' ("I-Initiate-PartID", "O-Output-PartID"). A child port must exist for each such point,
      ' since its PartID is read directly.
      If inputPointData.HasGoPort Then
        Dim portName As String = String.Format("I-{0}", inputPointData.PointName)
        Dim inputPort As BaslerGoObjects.InputPort = DirectCast(FindChild(portName), BaslerGoObjects.InputPort)
        xmlWriter.WriteAttributeString(String.Format("{0}-PartID", portName), System.Xml.XmlConvert.ToString(inputPort.PartID))
      End If
    Next

    'Save each output port PartID
    For n As Integer = 0 To LogicBlockData.OutputList.Count - 1
      Dim outputPointData As LogicElementData.ElementPointData = LogicBlockData.OutputList(n)
      If outputPointData.HasGoPort Then
        Dim portName As String = String.Format("O-{0}", outputPointData.PointName)
        Dim outputPort As BaslerGoObjects.OutputPort = DirectCast(FindChild(portName), BaslerGoObjects.OutputPort)
        xmlWriter.WriteAttributeString(String.Format("{0}-PartID", portName), System.Xml.XmlConvert.ToString(outputPort.PartID))
      End If
    Next

    xmlWriter.WriteEndElement()
  End Sub

  ''' <summary>
  ''' Translated display name that includes the timer number, e.g. "Pick Up Timer (4)".
  ''' </summary>
  Public Overrides ReadOnly Property UserPointName() As String
    Get
      If Me._timerType = LogicTimerType.DropOutTimer Then
        Return String.Format(MLString.ml_string(415, "Drop Out Timer ({0})"), _timerNumber.ToString)
      Else
        Return String.Format(MLString.ml_string(416, "Pick Up Timer ({0})"), _timerNumber.ToString)
      End If
    End Get
  End Property

  ''' <summary>
  ''' Fixed, untranslated names without the timer number, unlike UserPointName.
  ''' </summary>
  Public ReadOnly Property ComponentName() As String Implements ILogicComponent.ComponentName
    Get
      If Me._timerType = LogicTimerType.DropOutTimer Then
        Return "Drop Out Timer"
      Else
        Return "Pick Up Timer"
      End If
    End Get
  End Property

  ''' <summary>
  ''' Used to set EnableSimulationhMode or Disable it
  ''' </summary>
  ''' <remarks></remarks>
  Public Overrides Property SimulationMode() As Boolean
    Get
      Return MyBase.SimulationMode
    End Get
    Set(ByVal Value As Boolean)
      ' The base value is set first so that UpdateSimulationMode sees the new mode when it builds
      ' or removes the time label.
      MyBase.SimulationMode = Value
      UpdateSimulationMode()
    End Set
  End Property

  ''' <summary>
  ''' This function checks the Initiate input for proper state during simulation
  ''' </summary>
  ''' <param name="inputName"></param>
  ''' <param name="newLogicState"></param>
  ''' <remarks></remarks>
  Public Overrides Sub InputPortLogicStateChanged(ByVal inputName As String, ByVal newLogicState As Boolean)
    ' The base class records the input state before the timer logic runs; outside simulation
    ' nothing else happens.
    MyBase.InputPortLogicStateChanged(inputName, newLogicState)

    If Not SimulationMode Then Exit Sub

    ' A pick-up timer arms only on a rising edge (False to True). Any other change drops the
    ' Output if it is on, disarms the timer and zeroes the label.
    If _timerType = LogicTimerType.PickupTimer Then
      If Not Me._oldInputLogicState AndAlso newLogicState Then
        Me._timerInitiated = True
        ' Starts one tick below zero because ProcessNode adds a tick before comparing. With a 100
        ' ms delay and scale 2, _time starts at -0.2 and the first tick brings it to about 0.
        Me._time = -Convert.ToDouble((_simulationDelay / 1000) * _timeScale)
      Else
        If OutputLogicStates("Output") Then
          OutputPortLogicStateChange("Output")
        End If
        Me._timerInitiated = False
        UpdateTimeLabel(0)
      End If
    Else
      ' A drop-out timer arms only on a falling edge (True to False); every other change resets it
      ' as in the pick-up branch.
      If Me._oldInputLogicState And Not newLogicState Then
        Me._timerInitiated = True
        Me._time = -Convert.ToDouble((_simulationDelay / 1000) * _timeScale)
      Else
        If OutputLogicStates("Output") Then
          OutputPortLogicStateChange("Output")
        End If
        Me._timerInitiated = False
        UpdateTimeLabel(0)
      End If
    End If

    ' Stored for the next call's edge test.
    Me._oldInputLogicState = newLogicState
  End Sub

  ''' <summary>
  ''' This is the major function of the timer object.  It checks to see if it has been called and if it has been called the proper period has ellapsed.
  ''' </summary>
  ''' <remarks></remarks>
  Public Overrides Sub ProcessNode()
    ' Runs once per simulation tick and does nothing unless simulation is on and the timer is
    ' armed.
    If Not SimulationMode Then Exit Sub
    If Not Me._timerInitiated Then Exit Sub

    ' Adds one tick of scaled time in seconds. The divisor 999.99999 makes the step slightly
    ' larger than the amount subtracted on arming. With a 100 ms tick, scale 1 and a 1 s level,
    ' _time goes -0.1, about 0, 0.1 and so on, reaching the level on the eleventh tick.
    Me._time += _simulationDelay / 999.99999 * _timeScale
    UpdateTimeLabel(_time)

    ' Turns the Output on once the level is reached and disarms the timer.
    If _time >= Me._timeLevel Then
      If Not OutputLogicStates("Output") Then
        OutputPortLogicStateChange("Output")              'this sets the output appropriately
        Me._timerInitiated = False
      End If
    End If
  End Sub

  ''' <summary>
  ''' Return the supplied setting as a numeric value
  ''' </summary>
  ''' <param name="graphDoc"></param>
  ''' <param name="settingName"></param>
  ''' <remarks>Handles problems with decimal separators</remarks>
  Private Function GetNumericSetting(ByVal graphDoc As BaslerGoObjects.BaslerGoDocument, ByVal settingName As String) As Double
    Return Convert.ToDouble(FormatUtils.SetDecimalSeparator(graphDoc.LogicUserSettings(settingName).UserSettingData))
  End Function

  ''' <summary>
  ''' Setup the counter name line for simulation mode
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub UpdateSimulationMode()
    If SimulationMode Then
      ' Adds a "TimeData" output label for the simulated count. The Else branch and
      ' UpdateTimeLabel find it as the child "O-TimeDataLabel".
      Dim timeDataName As String = MLString.ml_string(517, "Timer Count").ToString
      Dim timeDataPointData As LogicElementData.ElementPointData = _
          LogicElementData.ElementPointData.SetupInOutItem("TimeData", _
          "99999999", 0, False, False, -1, -1, timeDataName, False, False)
      DrawOutput(timeDataPointData)

      Dim graphDoc = DirectCast(Document, BaslerGoObjects.BaslerGoDocument)
      'Set the timer interval
      If Me._timerTitleVersion = 2 Then
        ' Hours and minutes are converted to seconds and summed with the Level seconds, e.g. 0 h,
        ' 1 min, 30 s gives 90.
        Me._timeLevel = GetNumericSetting(graphDoc, String.Format("Timer{0}Level2", _timerNumber)) * 60 * 60             'Hours first
        Me._timeLevel += GetNumericSetting(graphDoc, String.Format("Timer{0}Level3", _timerNumber)) * 60               'Then minutes
        Me._timeLevel += GetNumericSetting(graphDoc, String.Format("Timer{0}Level", _timerNumber))               'And then seconds
      Else
        Me._timeLevel = GetNumericSetting(graphDoc, String.Format("Timer{0}Level", _timerNumber))
      End If

      ' Tick settings are captured once here; changes made later in the document take effect only
      ' when simulation is switched on again.
      Me._timeScale = graphDoc.TimeScaleFactor
      Me._simulationDelay = graphDoc.SimulationDelay
      ' Each simulation session starts unarmed at zero, with the input seen as False and the
      ' Output off.
      Me._time = 0
      Me._timerInitiated = False
      UpdateTimeLabel(_time)        'do this to fix drawing problem
      Me._oldInputLogicState = False
      OutputLogicStates("Output") = False
    Else
      ' Leaving simulation removes the count label and its registered child name.
      Dim tb As BaslerGoObjects.BaslerGoText = DirectCast(FindChild("O-TimeDataLabel"), BaslerGoObjects.BaslerGoText)
      Remove(tb)
      RemoveChildName("O-TimeDataLabel")
    End If
  End Sub

  ''' <summary>
  ''' Update the timer label string
  ''' </summary>
  ''' <param name="time"></param>
  ''' <remarks></remarks>
  Private Sub UpdateTimeLabel(ByVal time As Double)
    Dim tb As BaslerGoObjects.BaslerGoText = DirectCast(FindChild("O-TimeDataLabel"), BaslerGoObjects.BaslerGoText)

    ' Does nothing while the label is absent, for example outside simulation; the value is shown
    ' with two decimals.
    If tb IsNot Nothing Then
      tb.Text = FormatUtils.Format(time, "#0.00", "0")
    End If
  End Sub

#Region "ILogicNode Interface"
  ReadOnly Property PartID As Integer Implements IInternalLogicBlock.PartID
    Get
      ' Exposes the base PartID through the interface.
      Return MyBase.PartID
    End Get
  End Property

  ReadOnly Property LayerName As String Implements IInternalLogicNode.LayerName
    Get
      ' The layer's display name comes from the document's LogicLayers, keyed by the layer
      ' identifier as a string.
      Dim LayerID As String = Layer.Identifier.ToString
      Return CType(Document, BaslerGoObjects.BaslerGoDocument).LogicLayers(LayerID).Name
    End Get
  End Property

  ''' <summary>
  ''' Returns the Node name which could be child or parent
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  ReadOnly Property NodeName As String Implements IInternalLogicNode.NodeName
    Get
      Return BaslerGoObjects.BaslerGoNode.GetPortNodeName(Me, Nothing)
    End Get
  End Property

  ReadOnly Property ValidInternalLogicNode() As Boolean Implements IInternalLogicNode.ValidInternalLogicNode
    Get
      ' Validity is read back from the border colour that UpdateBorderColor sets: black means
      ' reachable from an input node.
      Return DirectCast(FindChild("LogicBlock"), Northwoods.Go.GoRectangle).PenColor = Color.Black
    End Get
  End Property

  Sub UpdateBorderColor(ByVal reachableFromInputNode As Boolean) Implements IInternalLogicNode.UpdateBorderColor
    ' The colour change is kept out of the undo history, and the previous flag is restored
    ' afterwards.
    Dim visibleUndoManagerStatus As Boolean = Document.SkipsUndoManager
    Document.SkipsUndoManager = True

    Dim backgroundRectangle As Northwoods.Go.GoRectangle = DirectCast(FindChild("LogicBlock"), Northwoods.Go.GoRectangle)
    If reachableFromInputNode Then
      backgroundRectangle.PenColor = Color.Black
    Else
      backgroundRectangle.PenColor = Color.Red
    End If

    Document.SkipsUndoManager = visibleUndoManagerStatus
  End Sub
#End Region 'ILogicNode Interface

#Region "Private Methods"
  ''' <summary>
  ''' Handles the Select Timer Context Menu
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  Protected Sub SelectTimer_Command(ByVal sender As System.Object, ByVal e As System.EventArgs)
    SelectNewTimerNumber()
  End Sub

  ''' <summary>
  ''' Here we check the logic block for lock status and see if IXSATRO is in the process of editing the logic, then return appropriate CanModify value
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Private Function CanModify() As Boolean
    ' Modification is refused only when the block is locked and the document is also protected.
    Dim tempStatus As Boolean = True

    If IsLocked Then
      If CType(Document, BaslerGoObjects.BaslerGoDocument).LogicDocumentProtected Then
        tempStatus = False
      End If
    End If

    Return tempStatus
  End Function

  ''' <summary>
  ''' handles when the logic timer number is changed.
  ''' </summary>
  ''' <param name="newTimerNumber"></param>
  ''' <param name="oldTimerNumber"></param>
  ''' <remarks></remarks>
  Private Sub ChangeLogicTimerNumber(ByVal newTimerNumber As Integer, ByVal oldTimerNumber As Integer)
    Dim graphDoc = DirectCast(Document, BaslerGoObjects.BaslerGoDocument)

    ' The tracker swap, status update and Changed record form one transaction, so a single undo
    ' reverts the whole change through ChangeValue.
    graphDoc.UndoManager.StartTransaction()

    ' Frees the old number before claiming the new one, mirroring ChangeValue's redo branch.
    graphDoc.BeanCounter.LogicCounterTimerTracker.MarkTimerStatus(oldTimerNumber, False)
    Me._timerNumber = newTimerNumber
    graphDoc.BeanCounter.LogicCounterTimerTracker.MarkTimerStatus(newTimerNumber, True)

    ' Same invalid-object bookkeeping as ChangeValue, done outside the undo record because
    ' ChangeValue recomputes it on replay.
    Dim tempEnabledStatus As LogicHelpers.EnabledStatusEnum = graphDoc.BeanCounter.LogicCounterTimerTracker.GetTimerEnabledStatus(Me.TimerNumber)
    If EnabledStatus <> tempEnabledStatus Then
      Dim originalSkipsUndoManager As Boolean = graphDoc.SkipsUndoManager
      graphDoc.SkipsUndoManager = True

      Select Case EnabledStatus
        Case LogicHelpers.EnabledStatusEnum.Disabled, LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber, LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue
          graphDoc.BeanCounter.RemoveInvalidLogicObject(graphDoc.LogicLayers(Me.LayerIdentifier).Name)
      End Select

      SetEnabledStatus(tempEnabledStatus)

      Select Case tempEnabledStatus
        Case LogicHelpers.EnabledStatusEnum.Disabled, LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber, LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue
          graphDoc.BeanCounter.AddInvalidLogicObject(graphDoc.LogicLayers(Me.LayerIdentifier).Name)
      End Select

      graphDoc.SkipsUndoManager = originalSkipsUndoManager
    End If

    ' Records the old and new numbers as the OldInt and NewInt values that ChangeValue reads back.
    Changed(BaslerGoObjects.BaslerSubHints.LogicTimerNumberChanged, oldTimerNumber, Nothing, Nothing, newTimerNumber, Nothing, Nothing)
    graphDoc.UndoManager.FinishTransaction(String.Format(MLString.ml_string(421, "Change Logic Timer number to {0}"), newTimerNumber))
  End Sub

  ''' <summary>
  ''' Removes any title lines if they exist that can't be used.
  ''' </summary>
  ''' <remarks>
  ''' This routine should be called "before" the new title lines are set.
  ''' </remarks>
  Private Sub RemoveOldTitleLines(ByVal oldTimerTitleVersion As Integer)
    ' Redraws are suspended while children are removed and are turned back on (set to False) at
    ' the end.
    SuspendsUpdates = True
    ' Only the version 2 layout has the extra Title4 and Title5 lines; each is removed only if
    ' present.
    If oldTimerTitleVersion = 2 Then                  'remove extra title lines for hours and minutes
      Dim graphObject As Northwoods.Go.GoObject = FindChild("Title5")
      If graphObject IsNot Nothing Then
        Remove(graphObject)
        RemoveChildName("Title5")
      End If
      graphObject = FindChild("Title4")
      If graphObject IsNot Nothing Then
        Remove(graphObject)
        RemoveChildName("Title4")
      End If
    End If
    SuspendsUpdates = False
  End Sub


  ''' <summary>
  ''' Select a new timer number
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub SelectNewTimerNumber()
    Dim graphDoc = DirectCast(Document, BaslerGoObjects.BaslerGoDocument)

    ' The selector gets the tracker, user settings, current number and title version so it can
    ' show which timers are free and their settings.
    Dim dialog As New LogicCounterTimerSelector(LogicCounterTimerSelector.FormModeType.LogicTimers, _
         graphDoc.BeanCounter.LogicCounterTimerTracker, graphDoc.LogicUserSettings, Me._timerNumber, _timerTitleVersion)
    Dim dialogStatus As DialogResult = dialog.ShowDialog(View)

    ' Only OK applies the choice, through the undoable ChangeLogicTimerNumber; the dialog is
    ' disposed either way.
    If dialogStatus = DialogResult.OK Then
      Dim originalTimerNumber As Integer = Me._timerNumber

      ChangeLogicTimerNumber(dialog.SelectedNumber, originalTimerNumber)
    End If

    dialog.Dispose()
    dialog = Nothing
  End Sub

  ''' <summary>
  ''' Sets the Pickup Timer Number
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub SetupLogicBlockData(Optional ByVal node As System.Xml.XmlNode = Nothing)
    Dim timerBlockData As LogicElementData
    If _timerType = LogicTimerType.DropOutTimer Then
      ' The element name chosen here becomes the text of the first title line.
      timerBlockData = New LogicElementData("Drop Out Timer", 1)
    Else
      timerBlockData = New LogicElementData("Pick Up Timer", 1)
    End If

    'If this is a old logic file, then node != nothing and Reset data relating to positions
    If node IsNot Nothing Then
      ' Missing attributes give PartID -1, unlocked and timer -1; a -1 timer later gets a free
      ' number in SetupInitialTimerNumber.
      timerBlockData.PartID = XMLLogicFileRoutines.GetAttribute_Integer(node, "PartID", -1)
      timerBlockData.IsLocked = XMLLogicFileRoutines.GetAttribute_Boolean(node, "Locked", False)

      Me._timerNumber = XMLLogicFileRoutines.GetAttribute_Integer(node, "Timer", -1)
    End If

    timerBlockData.AdjustMaxInOutPositions(1)

    ' Uses _timerTitleVersion, which both constructors set before calling this method.
    SetupTitleLines(timerBlockData)

    ' "Initiate" and "Output" are the point names behind the "I-Initiate" and "O-Output" port
    ' children and the "Output" logic state used in simulation.
    Dim inputPointData As LogicElementData.ElementPointData = LogicElementData.ElementPointData.SetupInOutItem("Initiate", MLString.ml_string(422, "Initiate"), 1, True, False, -1, -1, String.Empty, False, True)
    ' For reloads, the saved port data replaces the defaults before the point is added.
    If node IsNot Nothing Then UpdateInputPointData(node, inputPointData)
    timerBlockData.InputList.Add(inputPointData)

    Dim outputPointData As LogicElementData.ElementPointData = LogicElementData.ElementPointData.SetupInOutItem("Output", MLString.ml_string(411, "Output"), 1, True, False, -1, -1, String.Empty, False, False)
    If node IsNot Nothing Then UpdateOutputPointData(node, outputPointData)
    timerBlockData.OutputList.Add(outputPointData)

    'finally set the logicblock data below
    LogicBlockData = timerBlockData

    If node IsNot Nothing Then

      ' Position is restored only for reloaded blocks; new blocks keep their default placement.
      Left = DiagramScaler.GetScaledValue(XMLLogicFileRoutines.GetAttribute_Single(node, "X", 0))
      Top = DiagramScaler.GetScaledValue(XMLLogicFileRoutines.GetAttribute_Single(node, "Y", 0))

    End If

  End Sub

  ''' <summary>
  ''' Set "Timer Name" and "Delay" on the titles on each pick up/drop out timer.
  ''' </summary>
  ''' <param name="logicBlockData">Pick Up timer or Drop Out timer.</param>
  ''' <remarks>This one requires MLString.ml_string(s) to work correctly</remarks>
  Private Sub SetupTitleLines(ByVal logicBlockData As LogicElementData)
    ' Cleared first so a version change rebuilds the lines instead of appending duplicates.
    logicBlockData.TitleLines.Clear()

    Dim titleLineData As LogicElementData.ElementPointData
    If _timerType = LogicTimerType.DropOutTimer Then
      titleLineData = LogicElementData.ElementPointData.SetupTitleLine(logicBlockData.ElementName, MLString.ml_string(423, "Drop Out Timer"), MLString.ml_string(423, "Drop Out Timer"), 0, False)
    Else
      titleLineData = LogicElementData.ElementPointData.SetupTitleLine(logicBlockData.ElementName, MLString.ml_string(424, "Pick Up Timer"), MLString.ml_string(424, "Pick Up Timer"), 0, False)
    End If
    logicBlockData.TitleLines.Add(titleLineData)

    titleLineData = LogicElementData.ElementPointData.SetupTitleLine("Name Holder", "Name Holder", MLString.ml_string(425, "User Timer Name"), 1, False)
    logicBlockData.TitleLines.Add(titleLineData)
    ' Version 1 adds one delay line (index 2); version 2 adds hour, minute and second lines
    ' (indices 2 to 4); any other version adds none.
    If _timerTitleVersion = 1 Then
      titleLineData = LogicElementData.ElementPointData.SetupTitleLine("Time Holder", "Time Holder", MLString.ml_string(426, "User Time Delay"), 2, False)
      logicBlockData.TitleLines.Add(titleLineData)
    ElseIf _timerTitleVersion = 2 Then
      titleLineData = LogicElementData.ElementPointData.SetupTitleLine("Hour Holder", "Hour Holder", MLString.ml_string(426, "User Time Delay"), 2, False)
      logicBlockData.TitleLines.Add(titleLineData)

      titleLineData = LogicElementData.ElementPointData.SetupTitleLine("Minutes Holder", "Minutes Holder", MLString.ml_string(426, "User Time Delay"), 3, False)
      logicBlockData.TitleLines.Add(titleLineData)

      titleLineData = LogicElementData.ElementPointData.SetupTitleLine("Seconds Holder", "Seconds Holder", MLString.ml_string(426, "User Time Delay"), 4, False)
      logicBlockData.TitleLines.Add(titleLineData)
    End If
  End Sub
#End Region

#Region "Private Classes/ Enumerations"
  ''' <summary>
  ''' Enumeration for logic timer type
  ''' </summary>
  ''' <remarks></remarks>
  Public Enum LogicTimerType
    ''' <summary>
    ''' Every check compares against DropOutTimer, so any value other than 1 takes the pick-up
    ''' paths.
    ''' </summary>
    PickupTimer = 0
    DropOutTimer = 1
  End Enum
#End Region
End Class
End Namespace
