' Implements an abstract timer block, pick-up or drop-out, that claims a numbered slot in the
' document's shared LogicCounterTimerData and shows that timer's user name and delay in its title
' lines. _timerNumber starts at -1, or at the saved "Timer" attribute, and SetupInitialTimerNumber
' must run once the block belongs to a LogicGraphDocument, so that it gets a usable number and
' marks it in use. Double-clicking the block or choosing "Select Timer" opens a selector dialog
' and then calls ChangeLogicTimerNumber, which frees the old slot, claims the new one and records
' an undoable change that ChangeValue replays. _timerTitleVersion chooses between one delay line
' (version 1) and separate hour, minute and second lines (version 2), and DrawTitleLines rebuilds
' the titles when that version changes. SaveObjectState writes the timer number, identity,
' position and port part IDs as attributes of one Node element.
Option Strict Off
Option Explicit On

Imports System.Xml

Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers
Imports Northwoods.Go
Imports Northwoods.Go.Layout
Namespace LogicComponents
    <Serializable()> _
     Public MustInherit Class LogicTimer
        Inherits LogicBlocksBase

        Implements ILogicComponent

#Region "Private Variables"
        ''' <summary>
        ''' Zero is pick-up. Each check tests only for DropOutTimer, so any other value behaves as a
        ''' pick-up timer.
        ''' </summary>
        Public Enum LogicTimerType
            PickupTimer = 0
            DropOutTimer
        End Enum

        Private _timerType As LogicTimerType

        ''' <summary>
        ''' Title layout selector: 1 adds one delay line and 2 adds hour, minute and second lines.
        ''' Any other value leaves only the type line and the name line, and then no settings are
        ''' listed and no delay is shown.
        ''' </summary>
        Private _timerTitleVersion As Integer

        ''' <summary>
        ''' -1 means no timer has been claimed yet. Numbers in use are 1-based, because every lookup
        ''' reads .Timers(_timerNumber - 1), so those lookups need a number of at least 1.
        ''' </summary>
        Private _timerNumber As Integer = -1
#End Region

#Region "Public Properties"
        Public ReadOnly Property TimerNumber() As Integer
            Get
                Return _timerNumber
            End Get
        End Property
#End Region

#Region "Constructors"
        ''' <summary>
        ''' Builds a new timer with no timer number. SetupInitialTimerNumber must still run later to
        ''' claim one.
        ''' </summary>
        Public Sub New(ByVal timerType As LogicTimerType, ByVal timerTitleVersion As Integer)
            MyBase.New()
            _timerType = timerType
            _timerTitleVersion = timerTitleVersion
            If timerType = LogicTimerType.DropOutTimer Then
                _logicCompMnemonic = LogicComponentMnemonics.DropOutTimer
            Else
                _logicCompMnemonic = LogicComponentMnemonics.PickupTimer
            End If
            SetupLogicBlockData()
            Me.Initialize()

        End Sub

        ''' <summary>
        ''' Loading path: SetupLogicBlockData also reads the saved "Timer" attribute, defaulting to
        ''' -1 when it is absent.
        ''' </summary>
        Public Sub New(ByVal timerType As LogicTimerType, ByVal timerTitleVersion As Integer, ByVal node As XmlNode)
            MyBase.New()
            _timerType = timerType
            _timerTitleVersion = timerTitleVersion
            If timerType = LogicTimerType.DropOutTimer Then
                _logicCompMnemonic = LogicComponentMnemonics.DropOutTimer
            Else
                _logicCompMnemonic = LogicComponentMnemonics.PickupTimer
            End If
            SetupLogicBlockData(node)
            Me.Initialize()
        End Sub
#End Region

#Region "Public Methods"

        ''' <summary>
        ''' Does nothing extra when the version is unchanged. On a change, and only when no
        ''' "PaletteTitle" child exists, the extra title children of the old layout are removed. The
        ''' title data is then rebuilt for the new version before the base class draws it. For
        ''' example, switching from 2 to 1 drops Title5 and Title4 and leaves three title lines.
        ''' </summary>
        Public Overloads Sub DrawTitleLines(ByVal timerTitleVersion As Integer)

            If _timerTitleVersion <> timerTitleVersion Then
                Dim tempGoObject As GoObject = Me.FindChild("PaletteTitle")
                If tempGoObject Is Nothing Then
                    RemoveOldTitleLines(_timerTitleVersion)
                End If

                _timerTitleVersion = timerTitleVersion
                SetupTitleLines(Me.LogicBlockData)
            End If

            MyBase.DrawTitleLines(False)

        End Sub

        ''' <summary>
        ''' A number of -1, or a number that CheckIfTimerAvailable rejects, is replaced with the
        ''' first available timer. For example, a block loaded with timer 3 while 3 is already taken
        ''' moves to the first free number. The number kept is then marked in use.
        ''' </summary>
        Public Sub SetupInitialTimerNumber()
            Dim logicGraphDoc As LogicGraphDocument = Me.Document
            If _timerNumber = -1 Then
                _timerNumber = logicGraphDoc.BeanCounter.LogicCounterTimerData.GetFirstAvailableTimer()

            ElseIf logicGraphDoc.BeanCounter.LogicCounterTimerData.CheckIfTimerAvailable(_timerNumber) = False Then
                _timerNumber = logicGraphDoc.BeanCounter.LogicCounterTimerData.GetFirstAvailableTimer()

            End If
            logicGraphDoc.BeanCounter.LogicCounterTimerData.MarkTimerStatus(_timerNumber, True)

        End Sub

        ''' <summary>
        ''' Replays a timer change recorded by ChangeLogicTimerNumber. For example, after a change
        ''' from 2 to 5, undo frees 5, restores 2 and marks 2 used, and redo frees 2, sets 5 and
        ''' marks 5 used. This keeps the shared usage table consistent with the block. Every other
        ''' hint goes to the base class.
        ''' </summary>
        Public Overrides Sub ChangeValue(ByVal e As Northwoods.Go.GoChangedEventArgs, ByVal undo As Boolean)
            Select Case e.SubHint
                Case BaslerSubHints.LogicTimerNumberChanged
                    Dim logicGraphDoc As LogicGraphDocument = Me.Document
                    If undo Then
                        logicGraphDoc.BeanCounter.LogicCounterTimerData.MarkTimerStatus(e.NewInt, False)
                        _timerNumber = e.OldInt
                        logicGraphDoc.BeanCounter.LogicCounterTimerData.MarkTimerStatus(e.OldInt, True)
                    Else
                        logicGraphDoc.BeanCounter.LogicCounterTimerData.MarkTimerStatus(e.OldInt, False)
                        _timerNumber = e.NewInt
                        logicGraphDoc.BeanCounter.LogicCounterTimerData.MarkTimerStatus(e.NewInt, True)
                    End If
                Case Else
                    MyBase.ChangeValue(e, undo)
            End Select
        End Sub

        ''' <summary>
        ''' In a palette, the tooltip adds either the count of free timers or a message that none
        ''' are left. view.Parent is assigned to a LogicGoPalette, so the palette control is
        ''' expected to be the view's parent.
        ''' </summary>
        Public Overrides Function GetToolTip(ByVal view As Northwoods.Go.GoView) As String
            If TypeOf view Is GoPalette Then
                Dim palette As LogicGoPalette = view.Parent

                If palette.GetAvailableTimers <> 0 Then
                    Return ToolTipText & vbCrLf & String.Format(MLString.ml_string(324, "{0} timers are available."), palette.GetAvailableTimers.ToString())
                Else
                    Return ToolTipText & vbCrLf & MLString.ml_string(325, "All available Logic Timers are being used.")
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

        ''' <summary>
        ''' Returns True without a menu in a palette. Otherwise the menu is built from cut/copy
        ''' items, then a separator and "Select Timer" (only when exactly one object is selected and
        ''' the block can be modified), then lock/unlock items. The separator appears only if
        ''' earlier items exist, so the menu never starts with one.
        ''' </summary>
        Public Overrides Function OnContextClick(ByVal evt As Northwoods.Go.GoInputEventArgs, ByVal view As Northwoods.Go.GoView) As Boolean
            Dim bRetVal As Boolean = True

            If TypeOf view Is GoPalette Then
                Return bRetVal
            End If

            Dim context As New GoContextMenu(view)
            LogicHelpers.SetupCutCopyContextMenuItems(context, view)
            If view.Selection.Count = 1 AndAlso CanModify() Then
                If context.MenuItems.Count > 0 Then context.MenuItems.Add(New MenuItem("-"))
                context.MenuItems.Add(New MenuItem(MLString.ml_string(326, "Select Timer"), AddressOf SelectTimer_Command))
            End If
            LogicHelpers.SetupLockUnlockContextMenuItems(context, view)

            context.Show(view, evt.ViewPoint)
            bRetVal = True

            Return bRetVal

        End Function

        ''' <summary>
        ''' A double-click in a palette is reported as handled without doing anything. On a locked
        ''' block in a protected document it returns False, so the event is not consumed.
        ''' </summary>
        Public Overrides Function OnDoubleClick(ByVal evt As GoInputEventArgs, ByVal view As GoView) As Boolean
            Dim bRetVal As Boolean = False
            If TypeOf view Is GoPalette Then
                Return True
            End If

            If CanModify() Then
                SelectNewTimerNumber()
                bRetVal = True
            End If

            Return bRetVal

        End Function

        Public Overrides ReadOnly Property OutPortQuantity() As Integer
            Get
                Return 1
            End Get
        End Property

        ''' <summary>
        ''' Version 1 appends two settings (user name and timer level) and version 2 appends four
        ''' (user name and three level settings). Other versions append nothing. Each setting is
        ''' looked up at _timerNumber - 1 in the shared timer table.
        ''' </summary>
        Public Overrides Sub GetUserChangeableSettings(ByVal list As List(Of LogicLibraryUserSetting), ByVal logicDescriptions As LogicDescriptionList)
            Dim logicGraphDoc As LogicGraphDocument = Me.Document
            Dim setting As LogicLibraryUserSetting

            setting = New LogicLibraryUserSetting()
            With logicGraphDoc.BeanCounter.LogicCounterTimerData
                If _timerTitleVersion = 1 Then
                    setting.SettingName = .Timers(_timerNumber - 1).UserNameSettingName
                    list.Add(setting)

                    setting = New LogicLibraryUserSetting()
                    setting.SettingName = .Timers(_timerNumber - 1).TimerLevelSettingName
                    list.Add(setting)
                ElseIf _timerTitleVersion = 2 Then
                    setting.SettingName = .Timers(_timerNumber - 1).UserNameSettingName
                    list.Add(setting)

                    setting = New LogicLibraryUserSetting()
                    setting.SettingName = .Timers(_timerNumber - 1).TimerLevelSettingName
                    list.Add(setting)

                    setting = New LogicLibraryUserSetting()
                    setting.SettingName = .Timers(_timerNumber - 1).TimerLevelSettingName2
                    list.Add(setting)

                    setting = New LogicLibraryUserSetting()
                    setting.SettingName = .Timers(_timerNumber - 1).TimerLevelSettingName3
                    list.Add(setting)

                End If
            End With

        End Sub

        Public Overrides Sub RefreshUserStrings(ByVal logicDescriptions As LogicDescriptionList)
            Dim logicGraphDoc As LogicGraphDocument = Me.Document
            Dim userNameIndex As Integer
            Dim timerLevelIndex As Integer
            userNameIndex = 3 ' This is default...version where user selects only the timer.
            timerLevelIndex = 2
            If _timerTitleVersion = 2 Then
                userNameIndex = 5
                timerLevelIndex = 4
            End If
            If _timerType = LogicTimerType.DropOutTimer Then
                RefreshTitleLine(userNameIndex, String.Format(MLString.ml_string(329, "Drop Out Timer ({0})"), _timerNumber.ToString()))
            Else
                RefreshTitleLine(userNameIndex, String.Format(MLString.ml_string(328, "Pick Up Timer ({0})"), _timerNumber.ToString()))
            End If

            With logicGraphDoc.BeanCounter.LogicCounterTimerData
                RefreshTitleLine(timerLevelIndex, .Timers(_timerNumber - 1).UserName)
                If _timerTitleVersion = 1 Then
                    RefreshTitleLine(1, String.Format(MLString.ml_string(327, "Delay = {0}"), .Timers(_timerNumber - 1).TimerLevel.ToString()))
                ElseIf _timerTitleVersion = 2 Then
                    RefreshTitleLine(3, String.Format(MLString.ml_string(593, "Hours = {0}"), .Timers(_timerNumber - 1).TimerLevelHours.ToString()))
                    RefreshTitleLine(2, String.Format(MLString.ml_string(594, "Minutes = {0}"), .Timers(_timerNumber - 1).TimerLevelMinutes.ToString()))
                    ' The seconds line shows TimerLevel, the same value that version 1 shows as
                    ' the delay.
                    RefreshTitleLine(1, String.Format(MLString.ml_string(595, "Seconds = {0}"), .Timers(_timerNumber - 1).TimerLevel.ToString()))
                End If
            End With
        End Sub

        ''' <summary>
        ''' Writes one Node element whose attributes carry the type mnemonic, version, timer number,
        ''' part ID, lock flag, X/Y position and the part ID of every port. testMode adds the
        ''' readable type name as well.
        ''' </summary>
        Public Overrides Sub SaveObjectState(ByVal xmlWriter As System.Xml.XmlWriter, Optional ByVal testMode As Boolean = False)
            Dim nodeMarker As NodeMarker
            xmlWriter.WriteStartElement("Node")
            nodeMarker = UserObject

            xmlWriter.WriteAttributeString("Type", CInt(nodeMarker.LogicCompMnemonic).ToString())
            If testMode Then
                xmlWriter.WriteAttributeString("TypeName", nodeMarker.Name)
            End If
            xmlWriter.WriteAttributeString("Ver", XmlConvert.ToString(LogicBlockData.Version))
            ' Read back by SetupLogicBlockData and then checked again by SetupInitialTimerNumber.
            xmlWriter.WriteAttributeString("Timer", XmlConvert.ToString(_timerNumber))
            xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(PartID))
            xmlWriter.WriteAttributeString("Locked", XmlConvert.ToString(IsLocked))

            ' Save x/y location
            xmlWriter.WriteAttributeString("X", XmlConvert.ToString(Left))
            xmlWriter.WriteAttributeString("Y", XmlConvert.ToString(Top))

            ' Save Ports
            Dim index As Integer
            Dim inPointData As LogicElementData.ElementPointData
            Dim inPortName As String
            Dim inPort As InputPort
            Dim outIndex As Integer
            With LogicBlockData

                For index = 0 To .InputList.Count - 1
                    inPointData = .InputList.Item(index)
                    If inPointData.HasGoPort Then
                        ' Port children are looked up by the name "I-" plus the point name, so the
                        ' Initiate input is written as the attribute "I-Initiate-PartID".
                        inPortName = String.Format("I-{0}", inPointData.PointName)
                        inPort = Me.FindChild(inPortName)
                        xmlWriter.WriteAttributeString(String.Format("{0}-PartID", inPortName), XmlConvert.ToString(inPort.PartID))
                    End If
                Next

                For outIndex = 0 To .OutputList.Count - 1
                    Dim outPointData As LogicElementData.ElementPointData = .OutputList.Item(outIndex)
                    If outPointData.HasGoPort Then
                        ' The output follows the same pattern with "O-", giving "O-Output-PartID".
                        Dim outPortName As String = String.Format("O-{0}", outPointData.PointName)
                        Dim outPort As OutputPort = Me.FindChild(outPortName)
                        xmlWriter.WriteAttributeString(String.Format("{0}-PartID", outPortName), XmlConvert.ToString(outPort.PartID))
                    End If
                Next
            End With
            xmlWriter.WriteEndElement()

        End Sub

        ''' <summary>
        ''' Shows the localized type and the current number, for example "Drop Out Timer (3)", or
        ''' "(-1)" before a number is claimed.
        ''' </summary>
        Public Overrides ReadOnly Property UserPointName() As String
            Get
                If _timerType = LogicTimerType.DropOutTimer Then
                    Return String.Format(MLString.ml_string(329, "Drop Out Timer ({0})"), _timerNumber.ToString())
                Else
                    Return String.Format(MLString.ml_string(328, "Pick Up Timer ({0})"), _timerNumber.ToString())
                End If
            End Get
        End Property
        Public ReadOnly Property ComponentName() As String Implements ILogicComponent.ComponentName
            Get
                If _timerType = LogicTimerType.DropOutTimer Then
                    Return "Drop Out Timer"
                Else
                    Return "Pick Up Timer"
                End If
            End Get
        End Property
#End Region

#Region "Protected Events"
        Protected Sub SelectTimer_Command(ByVal sender As Object, ByVal e As System.EventArgs)
            SelectNewTimerNumber()

        End Sub


#End Region

#Region "Private Methods"
        ''' <summary>
        ''' Editing is refused only when the block is locked and the document is also protected. An
        ''' unlocked block stays editable in a protected document.
        ''' </summary>
        Private Function CanModify() As Boolean
            Dim bRetVal As Boolean = True
            Dim logicGraphDoc As LogicGraphDocument = Me.Document
            If Me.IsLocked AndAlso logicGraphDoc.LogicDocumentProtected Then
                bRetVal = False
            End If

            Return bRetVal
        End Function

        ''' <summary>
        ''' The old slot is released before the new one is claimed, inside a single undo
        ''' transaction. If the same number is chosen again, it is freed and then re-marked, so it
        ''' still ends up in use.
        ''' </summary>
        Private Sub ChangeLogicTimerNumber(ByVal newTimerNumber As Integer, ByVal oldTimerNumber As Integer)
            Dim logicGraphDoc As LogicGraphDocument = Me.Document

            logicGraphDoc.UndoManager.StartTransaction()
            logicGraphDoc.BeanCounter.LogicCounterTimerData.MarkTimerStatus(oldTimerNumber, False)
            _timerNumber = newTimerNumber
            logicGraphDoc.BeanCounter.LogicCounterTimerData.MarkTimerStatus(newTimerNumber, True)

            ' Records the old number as OldInt and the new number as NewInt under
            ' LogicTimerNumberChanged, which is exactly what ChangeValue reads when undoing or
            ' redoing.
            Me.Changed(BaslerSubHints.LogicTimerNumberChanged, oldTimerNumber, Nothing, New RectangleF, newTimerNumber, Nothing, New RectangleF)

            logicGraphDoc.UndoManager.FinishTransaction(String.Format(MLString.ml_string(330, "Change Logic Timer number to {0}"), newTimerNumber))

        End Sub

        ''' <summary>
        ''' Only a version-2 layout has extra title children to remove. It builds five title lines
        ''' against version 1's three, and the children named Title5 and Title4 are removed from the
        ''' group and from its child-name table while updates are suspended.
        ''' </summary>
        Private Sub RemoveOldTitleLines(ByVal oldTimerTitleVersion As Integer)
            Dim tempGoObject As GoObject

            Me.SuspendsUpdates = True
            If oldTimerTitleVersion = 2 Then
                tempGoObject = Me.FindChild("Title5")
                If tempGoObject IsNot Nothing Then
                    Me.Remove(tempGoObject)
                    Me.RemoveChildName("Title5")
                End If

                tempGoObject = Me.FindChild("Title4")
                If tempGoObject IsNot Nothing Then
                    Me.Remove(tempGoObject)
                    Me.RemoveChildName("Title4")
                End If
            End If
            Me.SuspendsUpdates = False

        End Sub

        ''' <summary>
        ''' Opens the selector with the current number and title version. The number changes only
        ''' when the dialog returns OK, and the dialog is disposed on every outcome.
        ''' </summary>
        Private Sub SelectNewTimerNumber()
            Dim logicGraphDoc As LogicGraphDocument = Me.Document
            Dim timerSelector As LogicCounterTimerSelector
            timerSelector = New LogicCounterTimerSelector(LogicCounterTimerSelector.FormModeType.LogicTimers, _
                                                        logicGraphDoc.BeanCounter.LogicCounterTimerData, _timerNumber, _timerTitleVersion)
            If timerSelector.ShowDialog(View) = Windows.Forms.DialogResult.OK Then
                Dim oldTimerNumber As Integer = _timerNumber
                ChangeLogicTimerNumber(timerSelector.SelectedNumber, oldTimerNumber)
            End If
            timerSelector.Dispose()
            timerSelector = Nothing

        End Sub

        ''' <summary>
        ''' Builds the block data: title lines from the current title version, then one Initiate
        ''' input and one output, with saved port data merged in when a node is given.
        ''' </summary>
        Private Sub SetupLogicBlockData(Optional ByVal node As XmlNode = Nothing)
            Dim logicBlockData As New LogicElementData()
            Dim inputPointData As LogicElementData.ElementPointData
            Dim outputPointData As LogicElementData.ElementPointData

            ' Setup the Element Data.  It will include all of the Title/Caption Lines and Input/Output Connectors
            If _timerType = LogicTimerType.DropOutTimer Then
                logicBlockData.ElementName = "Drop Out Timer"
            Else
                logicBlockData.ElementName = "Pick Up Timer"
            End If
            If node IsNot Nothing Then
                logicBlockData.PartID = XMLLogicFileRoutines.GetAttribute_Integer(node, "PartID", -1)
                logicBlockData.IsLocked = XMLLogicFileRoutines.GetAttribute_Boolean(node, "Locked", False)
                ' The timer number is only read here, not claimed. Claiming it in the shared table
                ' is left to SetupInitialTimerNumber.
                _timerNumber = XMLLogicFileRoutines.GetAttribute_Integer(node, "Timer", -1)
            End If


            logicBlockData.Version = 1
            ' Both the input and the output use position 1, so one position is enough.
            logicBlockData.MaxInOutPositions = 1

            ' Relies on the constructor having set _timerTitleVersion first, because that value
            ' decides how many title lines are added.
            SetupTitleLines(logicBlockData)

            inputPointData = New LogicElementData.ElementPointData()
            inputPointData.SetupInOutItem("Initiate", MLString.ml_string(335, "Initiate"), 1, True, False, 1, -1, -1, String.Empty, False, String.Empty)
            If (node IsNot Nothing) Then Me.UpdateInputPointData(node, inputPointData)
            logicBlockData.InputList.Add(inputPointData)

            outputPointData = New LogicElementData.ElementPointData()
            outputPointData.SetupInOutItem("Output", MLString.ml_string(314, "Output"), 1, True, False, 1, -1, -1, String.Empty, False, String.Empty)
            If (node IsNot Nothing) Then Me.UpdateOutputPointData(node, outputPointData)
            logicBlockData.OutputList.Add(outputPointData)

            MyBase.LogicBlockData = logicBlockData
            If node IsNot Nothing Then
                Me.Left = XMLLogicFileRoutines.GetAttribute_Single(node, "X", 0.0F)
                Me.Top = XMLLogicFileRoutines.GetAttribute_Single(node, "Y", 0.0F)
            End If
        End Sub

        ''' <summary>
        ''' Clears and rebuilds the title list, so it can be called again when the version changes.
        ''' Version 1 yields three lines, version 2 yields five, and any other version yields two,
        ''' with index arguments running upward from 0 at the bottom.
        ''' </summary>
        Private Sub SetupTitleLines(ByVal logicBlockData As LogicElementData)
            Dim titleLine As LogicElementData.ElementPointData
            logicBlockData.TitleLines.Clear()

            ' Note:  Title/Caption Lines should be added from bottom to top.
            titleLine = New LogicElementData.ElementPointData()
            If (_timerType = LogicTimerType.DropOutTimer) Then
                titleLine.SetupTitleLine("Drop Out Timer", MLString.ml_string(331, "Drop Out Timer"), MLString.ml_string(331, "Drop Out Timer"), 0, False, String.Empty)
            Else
                titleLine.SetupTitleLine("Pick Up Timer", MLString.ml_string(332, "Pick Up Timer"), MLString.ml_string(332, "Pick Up Timer"), 0, False, String.Empty)
            End If
            logicBlockData.TitleLines.Add(titleLine)

            titleLine = New LogicElementData.ElementPointData()
            ' "Name Holder" and the other holder texts below are placeholders, which
            ' RefreshUserStrings overwrites with the timer's user name and delay values.
            titleLine.SetupTitleLine("Name Holder", "Name Holder", MLString.ml_string(333, "User Timer Name"), 1, False, String.Empty)
            logicBlockData.TitleLines.Add(titleLine)

            If _timerTitleVersion = 1 Then
                titleLine = New LogicElementData.ElementPointData()
                titleLine.SetupTitleLine("Time Holder", "Time Holder", MLString.ml_string(334, "User Time Delay"), 2, False, String.Empty)
                logicBlockData.TitleLines.Add(titleLine)
            ElseIf _timerTitleVersion = 2 Then
                titleLine = New LogicElementData.ElementPointData()
                titleLine.SetupTitleLine("Hour Holder", "Hour Holder", MLString.ml_string(334, "User Time Delay"), 2, False, String.Empty)
                logicBlockData.TitleLines.Add(titleLine)

                titleLine = New LogicElementData.ElementPointData()
                titleLine.SetupTitleLine("Minutes Holder", "Minutes Holder", MLString.ml_string(334, "User Time Delay"), 3, False, String.Empty)
                logicBlockData.TitleLines.Add(titleLine)

                titleLine = New LogicElementData.ElementPointData()
                titleLine.SetupTitleLine("Seconds Holder", "Seconds Holder", MLString.ml_string(334, "User Time Delay"), 4, False, String.Empty)
                logicBlockData.TitleLines.Add(titleLine)
            End If

        End Sub
#End Region

    End Class
End Namespace
