' Models a multi-input logic gate node on the diagram. Its gate kind (AND, OR, XOR, hardware OR,
' NAND, NOR, XNOR) and symbol style (ANSI or IEC) decide the drawn body, where the output port
' sits and its style, and the mnemonic stored on its NodeMarker user object. A new gate builds
' fresh ports, while a loaded gate restores them from an XML node; in both cases DrawShape then
' rebuilds the named children ShapeMain, ShapeSec and IECText. A type change goes through
' ChangeLogicGateType, which records a LogicGateTypeChange edit that ChangeValue later replays on
' undo and redo, keeping the document's BeanCounter counts in step. In simulation mode,
' InputPortLogicStateChanged collects input states for GetLogicState, ProcessNode colors the gate
' and hands the result to its output links, and SaveObjectState writes the gate back as a Node
' element.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Xml
Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Northwoods.Go
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary2.DiagramData

Namespace LogicComponents
''' <summary>
''' Shared gate node for every LogicGateType. Named children ("ShapeMain", "ShapeSec", "IECText",
''' "OutputPort", "AutoLinkingPort", "TestInfo") are found with FindChild, so any code that rebuilds
''' a child must re-register its name with AddChildName.
''' </summary>
<Serializable()>
Friend MustInherit Class LogicGate
    Inherits MultiPortGate
    Implements IGoObjectRefresh
    Implements IInternalLogicNode
    Implements ILogicComponent
    Implements ILogicGate
    Implements ISimulationObject
    Implements IXMLSaveState

#Region " Enumerated Values "

    ''' <summary>
    ''' HardwareORGate has the same display name, component name and logic as ORGate. It cannot be
    ''' selected or locked, ignores context and double clicks, and is never offered as a target when
    ''' converting a gate.
    ''' </summary>
    Public Enum LogicGateType
        ANDGate
        ORGate
        XORGate
        HardwareORGate
        NANDGate
        NORGate
        XNORGate
    End Enum

    ''' <summary>
    ''' ANSI draws a shaped body, plus a second ShapeSec curve for XOR and XNOR. IEC draws a plain
    ''' rectangle with a text label ("≥1", "=1" or "&amp;") in IECText.
    ''' </summary>
    Public Enum LogicSymbolType
        ANSI
        IEC
    End Enum

#End Region

#Region " Field Declarations "

    ''' <summary>
    ''' Stays -1 until a Changed notification with subhint 2004 arrives while PartID is something
    ''' other than -1.
    ''' </summary>
    Private _gateID As Integer = -1
    Private _gateType As LogicGateType
    Private _symbolType As LogicSymbolType = LogicSymbolType.ANSI
    ''' <summary>
    ''' Keyed by input port child name. It exists only while SimulationMode is True: it is rebuilt
    ''' with every input False on entry and set to Nothing on exit.
    ''' </summary>
    Private _inputPortStates As Dictionary(Of String, Boolean)
    ''' <summary>
    ''' The logic colors and the text color are ARGB integers copied from the document when
    ''' simulation starts, and are turned back into colors with Color.FromArgb when painting.
    ''' </summary>
    Private _logic0Color As Integer
    Private _logic1Color As Integer
    Private _textColor As Integer
    ''' <summary>
    ''' Set through the SimulationMode property so that UpdateSimulationMode runs on every change.
    ''' </summary>
    Private _simulationMode As Boolean

#End Region

#Region " Public Properties "

    ''' <summary>
    ''' Returns -1 when no child is registered under "AutoLinkingPort".
    ''' </summary>
    Public ReadOnly Property AutoLinkingPortPartID() As Integer
        Get
            Dim autoLinkingPort As GoPort
            autoLinkingPort = DirectCast(Me.FindChild("AutoLinkingPort"), GoPort)
            If autoLinkingPort IsNot Nothing Then
                Return autoLinkingPort.PartID
            Else
                Return -1
            End If
        End Get
    End Property

    Public ReadOnly Property GateID() As Integer
        Get
            Return _gateID
        End Get
    End Property

    Public ReadOnly Property GateType() As LogicGateType
        Get
            Return Me._gateType
        End Get
    End Property

    ''' <summary>
    ''' Returns -1 when no child is registered under "OutputPort".
    ''' </summary>
    Public ReadOnly Property OutputPortPartID() As Integer
        Get
            Dim gateOutputPort As GoPort
            gateOutputPort = DirectCast(Me.FindChild("OutputPort"), GoPort)
            If gateOutputPort IsNot Nothing Then
                Return gateOutputPort.PartID
            Else
                Return -1
            End If
        End Get
    End Property

    Public ReadOnly Property SymbolType() As LogicSymbolType
        Get
            Return Me._symbolType
        End Get
    End Property

    ''' <summary>
    ''' Combines the localized gate name with the PartID. For example, an OR or hardware OR gate
    ''' with PartID 12 gives "OR Gate (12)".
    ''' </summary>
    Public Overrides ReadOnly Property UserPointName() As String
        Get
            Return String.Format("{0} ({1})", GetGateTypeUserName(Me._gateType), Me.PartID)
        End Get
    End Property

#End Region

#Region " Public Constructors "

    ''' <summary>
    ''' Builds a new gate. Initialize is called without an XML node, so it creates a fresh
    ''' auto-linking port and output port.
    ''' </summary>
    Public Sub New(ByVal gateType As LogicGateType)
        MyBase.New()

        Me._gateType = gateType

        Initialize()
    End Sub

    ''' <summary>
    ''' Builds a gate from a saved Node element. The port collection is set up here, before
    ''' Initialize restores the saved ports; the other constructor does not do this.
    ''' </summary>
    Public Sub New(ByVal gateType As LogicGateType, ByVal symbolType As LogicSymbolType, ByVal node As XmlNode)
        MyBase.New()

        Me._gateType = gateType
        Me._symbolType = symbolType

        SetupPortCollection()

        Initialize(node)
    End Sub

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Walks the input list backwards so that removing entry i does not shift the entries still to
    ''' be visited. For example, with inputs 0 to 3 where 1 and 3 are unlinked, entry 3 goes first
    ''' and then entry 1. Each removal repositions the remaining ports and raises
    ''' LogicGateInputRemoved, giving the old index and the port, which ChangeValue replays and
    ''' Changed uses to recolor the auto-linking port.
    ''' </summary>
    Public Sub RemoveUnLinkedInputPorts()
        For i As Integer = Me.InputPorts.Count - 1 To 0 Step -1
            Dim unlinkedPort As GoPort
            ' Expects each listed child name to resolve to a GoPort; its LinksCount is read
            ' without a null check.
            unlinkedPort = DirectCast(Me.FindChild(Me.InputPorts(i).InputChildName), GoPort)

            If unlinkedPort.LinksCount = 0 Then
                'Remove the input port from the Logic Gate object and the list of input ports and child names
                Me.Remove(unlinkedPort)
                ' The child name is read from entry i, so it has to be unregistered before that
                ' entry leaves the list.
                Me.RemoveChildName(Me.InputPorts(i).InputChildName)
                Me.InputPorts.Remove(i)

                ' Reposition the ports
                RepositionPorts(Me.ShapeHeight)

                ' Send the notification that an input was removed
                Changed(BaslerSubHints.LogicGateInputRemoved, i, unlinkedPort, New RectangleF(), 0, Nothing, New RectangleF())
            End If
        Next
    End Sub

#End Region

#Region " GoObject Related Methods "

    ''' <summary>
    ''' The getter always derives the text from the gate type, so any assigned value is ignored,
    ''' including the one set in SetupLogicGate.
    ''' </summary>
    Public Overrides Property ToolTipText() As String
        Get
            Return GetGateTypeUserName(Me._gateType)
        End Get
        Set(ByVal value As String)
            'Do nothing
        End Set
    End Property

    ''' <summary>
    ''' A hardware OR gate can never be selected; every other kind defers to the base rule.
    ''' </summary>
    Public Overrides Function CanSelect() As Boolean
        If Me._gateType = LogicGateType.HardwareORGate Then
            Return False
        Else
            Return MyBase.CanSelect()
        End If
    End Function

    ''' <summary>
    ''' The base class handles the notification first. After that, subhint 2004 copies a valid
    ''' PartID into _gateID, and adding or removing an input updates the auto-linking port color to
    ''' match the new input count.
    ''' </summary>
    Public Overloads Overrides Sub Changed(ByVal subhint As Integer, ByVal oldI As Integer, ByVal oldVal As Object, ByVal oldRect As System.Drawing.RectangleF, ByVal newI As Integer, ByVal newVal As Object, ByVal newRect As System.Drawing.RectangleF)
        MyBase.Changed(subhint, oldI, oldVal, oldRect, newI, newVal, newRect)

        Select Case subhint
            Case 2004
                If Me.PartID <> -1 Then
                    Me._gateID = Me.PartID
                End If
            Case BaslerSubHints.LogicGateInputAdded
                AdjustAutoLinkingPortColor()
            Case BaslerSubHints.LogicGateInputRemoved
                AdjustAutoLinkingPortColor()
        End Select
    End Sub

    ''' <summary>
    ''' Replays edits recorded by this gate during undo or redo; any subhint it does not recognize
    ''' goes to the base class.
    ''' </summary>
    Public Overrides Sub ChangeValue(ByVal e As GoChangedEventArgs, ByVal undo As Boolean)
        Select Case e.SubHint
            ' NewInt holds the list index and NewValue the InputPort. The BeanCounter
            ' MultiPortGates entry is keyed by the port's MultiPortGatePartID, which
            ' SetLayerIdentifier sets.
            Case BaslerSubHints.LogicGateInputAdded
                Dim logicDoc As BaslerGoDocument
                logicDoc = DirectCast(Me.Document, BaslerGoDocument)
                Dim cp As InputPort
                cp = DirectCast(e.NewValue, InputPort)
                ' Undo removes the entry at the recorded index and decrements the count. Redo
                ' appends the child name, increments the count only when that key exists, and
                ' refreshes the test label in test mode.
                If undo Then
                    Me.InputPorts.Remove(e.NewInt)
                    logicDoc.BeanCounter.MultiPortGates(cp.MultiPortGatePartID).InputPorts -= 1
                Else
                    Me.InputPorts.Add(DirectCast(e.NewValue, InputPort).InputChildName)
                    If (logicDoc.BeanCounter.MultiPortGates.Contains(cp.MultiPortGatePartID)) Then
                        logicDoc.BeanCounter.MultiPortGates(cp.MultiPortGatePartID).InputPorts += 1
                    End If
                    If logicDoc.TestMode Then
                        RefreshTestInfo()
                    End If
                End If
            ' The mirror of the add case, using OldInt and OldValue: undo re-appends the port name
            ' and increments the count, while redo removes it by index and decrements the count.
            Case BaslerSubHints.LogicGateInputRemoved
                Dim logicDoc As BaslerGoDocument
                logicDoc = DirectCast(Me.Document, BaslerGoDocument)
                Dim cp As InputPort
                cp = DirectCast(e.OldValue, InputPort)
                If undo Then
                    Me.InputPorts.Add(DirectCast(e.OldValue, InputPort).InputChildName)
                    logicDoc.BeanCounter.MultiPortGates(cp.MultiPortGatePartID).InputPorts += 1

                Else
                    Me.InputPorts.Remove(e.OldInt)
                    logicDoc.BeanCounter.MultiPortGates(cp.MultiPortGatePartID).InputPorts -= 1
                    If logicDoc.TestMode Then
                        RefreshTestInfo()
                    End If
                End If

            ' OldValue and NewValue hold component names from GetComponentName, and OldInt and
            ' NewInt hold the enum integers. For example, after AND is changed to OR, redo removes
            ' "AND Gate", adds "OR Gate" and sets type ORGate; undo does the reverse and sets type
            ' ANDGate.
            Case BaslerSubHints.LogicGateTypeChange
                Dim oldGateTypeToUpperName As String
                Dim newGateTypeToUpperName As String
                Dim logicDoc As BaslerGoDocument
                logicDoc = DirectCast(Me.Document, BaslerGoDocument)
                If undo Then
                    oldGateTypeToUpperName = e.NewValue.ToString()
                    newGateTypeToUpperName = e.OldValue.ToString()

                    logicDoc.BeanCounter.LogicNodes.RemoveNode(oldGateTypeToUpperName)
                    logicDoc.BeanCounter.LogicNodes.AddNode(newGateTypeToUpperName)
                    'when undoing, set the gateType to the old value
                    Me._gateType = CType(e.OldInt, LogicGateType)
                Else
                    oldGateTypeToUpperName = e.OldValue.ToString()
                    newGateTypeToUpperName = e.NewValue.ToString()

                    logicDoc.BeanCounter.LogicNodes.RemoveNode(oldGateTypeToUpperName)
                    logicDoc.BeanCounter.LogicNodes.AddNode(newGateTypeToUpperName)
                    'when redoing, set the gateType to the new value
                    Me._gateType = CType(e.NewInt, LogicGateType)
                End If
                'Disable the Skip undo manager
                'If you don't do it, the undo/redo button stay disable if you change multiple input gate 
                '(but the last one) to Single input device gate while you are offline
                '(see BA-117)
                Dim skipsUndoManagerSave As Boolean = logicDoc.SkipsUndoManager
                ' Undo recording stays off while the marker is rewritten below, so these follow-up
                ' changes are not recorded as new edits during undo or redo.
                logicDoc.SkipsUndoManager = True

                ' Uses the same type-to-mnemonic mapping as SetupLogicGate and
                ' ChangeLogicGateType; any type not listed falls through to the AND mnemonic.
                Dim gateMarker As NodeMarker
                gateMarker = DirectCast(Me.UserObject, NodeMarker)
                gateMarker.Name = Me._gateType.ToString()

                If Me._gateType = LogicGateType.ORGate Then
                    gateMarker.LogicCompMnemonic = LogicComponentMnemonics.OrGate
                Else
                    If Me._gateType = LogicGateType.HardwareORGate Then
                        gateMarker.LogicCompMnemonic = LogicComponentMnemonics.HardwareOrGate
                    Else
                        If Me._gateType = LogicGateType.XORGate Then
                            gateMarker.LogicCompMnemonic = LogicComponentMnemonics.XOrGate
                        Else
                            If Me._gateType = LogicGateType.NANDGate Then
                                gateMarker.LogicCompMnemonic = LogicComponentMnemonics.NAndGate
                            Else
                                If Me._gateType = LogicGateType.NORGate Then
                                    gateMarker.LogicCompMnemonic = LogicComponentMnemonics.NOrGate
                                Else
                                    If Me._gateType = LogicGateType.XNORGate Then
                                        gateMarker.LogicCompMnemonic = LogicComponentMnemonics.XNOrGate
                                    Else
                                        gateMarker.LogicCompMnemonic = LogicComponentMnemonics.AndGate
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                ' The UpdateLogicStatus notification is raised while undo recording is still off.
                Changed(BaslerSubHints.UpdateLogicStatus, 0, Nothing, New RectangleF(), 0, Nothing, New RectangleF())

                'set back the SkipsUndoManager property 
                logicDoc.SkipsUndoManager = skipsUndoManagerSave

            ' For subhint 1052, undoing in test mode refreshes the test label first, and the base
            ' class still applies the change.
            Case 1052
                If undo AndAlso DirectCast(Me.Document, BaslerGoDocument).TestMode Then
                    RefreshTestInfo()
                End If
                MyBase.ChangeValue(e, undo)
            Case Else
                MyBase.ChangeValue(e, undo)
        End Select
    End Sub

    ''' <summary>
    ''' The copy gets its own port list: a new collection when the base copy left it Nothing,
    ''' otherwise the result of Clone on this gate's list instead of the list reference itself.
    ''' </summary>
    Public Overrides Function CopyObject(ByVal env As GoCopyDictionary) As GoObject
        Dim newLogicGate As LogicGate
        newLogicGate = DirectCast(MyBase.CopyObject(env), LogicGate)
        If newLogicGate.InputPorts Is Nothing Then
            newLogicGate.SetupPortCollection()
        Else
            newLogicGate._inputPorts = Me.InputPorts.Clone
        End If

        Return newLogicGate
    End Function

    ''' <summary>
    ''' The key is the component name, so gates of the same kind share a key; ORGate and
    ''' HardwareORGate both give "OR Gate".
    ''' </summary>
    Public Overrides Function GetKeyData() As String
        Return Me.ComponentName
    End Function

    Public Overrides ReadOnly Property HasBPIFromDevice() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' A hardware OR gate shows no lock image, matching IsLockable.
    ''' </summary>
    Protected Overrides ReadOnly Property HasLockImage() As Boolean
        Get
            Dim blnReturnValue As Boolean
            blnReturnValue = True

            If Me._gateType = LogicGateType.HardwareORGate Then
                blnReturnValue = False
            End If

            Return blnReturnValue
        End Get
    End Property

    ''' <summary>
    ''' Reports a fixed quantity of two inputs, whatever number of input ports the gate currently
    ''' has.
    ''' </summary>
    Public Overrides ReadOnly Property InPortQuantity As Integer
        Get
            Return 2
        End Get
    End Property

    ''' <summary>
    ''' Locking needs a gate type other than hardware OR and at least two input ports. For example,
    ''' a gate reduced to one input reports False.
    ''' </summary>
    Public Overrides ReadOnly Property IsLockable() As Boolean
        Get
            Dim blnReturnValue As Boolean
            blnReturnValue = True

            If Me._gateType = LogicGateType.HardwareORGate Then
                blnReturnValue = False
            End If

            If Me._inputPorts.Count < 2 Then
                blnReturnValue = False
            End If

            Return blnReturnValue
        End Get
    End Property

    ''' <summary>
    ''' Returns False, leaving the default handling in place, on the palette, for hardware OR, and
    ''' in simulation mode. Otherwise it builds and shows its own menu and returns True.
    ''' </summary>
    Public Overrides Function OnContextClick(ByVal evt As GoInputEventArgs, ByVal view As GoView) As Boolean

        ' Each Logic Gate has it own context menu (not show on palette)
        If TypeOf view Is GoPalette Then
            Return False
        End If

        If Me._gateType = LogicGateType.HardwareORGate Then
            Return False
        End If

        If Me.SimulationMode Then
            Return False
        End If

        Dim logicGateMenu As GoContextMenu
        logicGateMenu = New GoContextMenu(view)

        LogicHelpers.SetupCutCopyContextMenuItems(logicGateMenu, view)

        Dim selectionCount As Integer
        selectionCount = view.Selection.Count
        ' With a single modifiable selection, the menu offers type conversions, removal of
        ' unlinked inputs, and lock items when there are two or more inputs. Any other case offers
        ' only lock and unlock.
        If selectionCount = 1 AndAlso Me.CanModify Then
            If logicGateMenu.MenuItems.Count > 0 Then
                ' A separator is added only when the cut and copy helper has already added items.
                logicGateMenu.MenuItems.Add(New MenuItem("-"))
            End If

            For Each gateTypeValue As LogicGateType In [Enum].GetValues(GetType(LogicGateType))
                If gateTypeValue <> Me._gateType AndAlso gateTypeValue <> LogicGateType.HardwareORGate Then
                    ' Only types whose status is Enabled get a "Make ..." item; every other status
                    ' is left out silently.
                    Select Case GetGateEnabledStatus(gateTypeValue)
                        Case LogicHelpers.EnabledStatusEnum.Enabled
                            Dim menuText As String = String.Format(MLString.ml_string(393, "Make {0}"), GetGateTypeUserName(gateTypeValue))
                            ' The component name is stored as the item's tag, and
                            ' ChangeLogicGate_Command compares it to map the click back to a gate
                            ' type.
                            logicGateMenu.MenuItems.Add(New Utilities.BaslerMenuItem(menuText, GetComponentName(gateTypeValue), AddressOf ChangeLogicGate_Command))
                    End Select
                End If
            Next

            ' CheckForUnLinkedInputPorts decides whether the removal item is offered at all.
            If CheckForUnLinkedInputPorts() Then
                logicGateMenu.MenuItems.Add(New MenuItem(MLString.ml_string(394, "Remove UnLinked Input Ports"), AddressOf RemoveUnLinkedInputPorts_Command))
            End If

            If Me._inputPorts.Count >= 2 Then
                LogicHelpers.SetupLockUnlockContextMenuItems(logicGateMenu, view)
            End If

        Else
            LogicHelpers.SetupLockUnlockContextMenuItems(logicGateMenu, view)
        End If

        logicGateMenu.Show(view, evt.ViewPoint)

        'if return true, then context menu will not show
        Return True

    End Function

    ''' <summary>
    ''' The dialog lists every type except hardware OR, including the current type. Types whose
    ''' status is DisabledByPLCCodeCCValue are left out, and other non-Enabled types appear
    ''' disabled. The method returns True whenever the dialog was shown, whether it ended with OK or
    ''' not.
    ''' </summary>
    Public Overrides Function OnDoubleClick(ByVal evt As GoInputEventArgs, ByVal view As GoView) As Boolean

        ' Each Logic Gate has it own selector dialog (not show on palette)
        If TypeOf view Is GoPalette Then
            Return False
        End If

        If Me._gateType = LogicGateType.HardwareORGate Then
            Return False
        End If

        If Me.SimulationMode Then
            Return False
        End If

        Dim lockChanged As Boolean
        lockChanged = False

        If Me.CanModify Then
            ' Show the Logic Gate Selector dialog
            Dim selectorDialog As LogicGateSelector
            selectorDialog = New LogicGateSelector(Me._gateType)

            For Each gateTypeValue As LogicGateType In [Enum].GetValues(GetType(LogicGateType))
                If gateTypeValue <> LogicGateType.HardwareORGate Then
                    Dim status As LogicHelpers.EnabledStatusEnum
                    status = GetGateEnabledStatus(gateTypeValue)

                    'do not show the Logic gate if it doesn't exist (disabled by PLC Code CC value)
                    If status <> LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue Then
                        Dim isEnabled As Boolean = True
                        If status <> LogicHelpers.EnabledStatusEnum.Enabled Then
                            'enabled is true only when it's really enabled
                            isEnabled = False
                        End If
                        selectorDialog.AddGateType(gateTypeValue, GetGateTypeUserName(gateTypeValue), isEnabled)
                    End If
                End If
            Next

            ' A type change happens only when the dialog ends with OK; the dialog is disposed in
            ' both outcomes.
            If selectorDialog.ShowDialog(view) = System.Windows.Forms.DialogResult.OK Then
                ChangeLogicGateType(selectorDialog.selectedState, Me._gateType)
            End If
            selectorDialog.Dispose()
            selectorDialog = Nothing

            lockChanged = True
        End If

        Return lockChanged
    End Function

    Public Overrides ReadOnly Property OutPortQuantity As Integer
        Get
            Return 1
        End Get
    End Property

    ''' <summary>
    ''' Pushes the layer identifier and this gate's PartID onto each input port. The PartID becomes
    ''' the port's MultiPortGatePartID, which ChangeValue uses to find the gate's BeanCounter entry.
    ''' </summary>
    Public Overrides Sub SetLayerIdentifier(ByVal layerIdentifier As String)
        MyBase.SetLayerIdentifier(layerIdentifier)

        Dim gateInputPort As BaslerGoObjects.BaseInputPort

        For i As Integer = 0 To Me._inputPorts.Count - 1
            gateInputPort = DirectCast(Me.FindChild(Me._inputPorts(i).InputChildName), BaseInputPort)
            gateInputPort.LayerIdentifier = layerIdentifier
            gateInputPort.MultiPortGatePartID = Me.PartID
        Next

    End Sub

    ''' <summary>
    ''' DisabledByPLCCodeCCValue and DisabledByDeviceStyleNumber give a gray body, a red marker and,
    ''' on the palette, no selection. DisabledByDeviceSettings gives a gray body and a yellow marker
    ''' but stays selectable on the palette. Any other status gives a silver body with the marker
    ''' removed.
    ''' </summary>
    Protected Overrides Sub UpdateNodeEnabledStatus(ByVal onGoPalette As Boolean)
        Dim statusBounds As New GoRectangle
        ' The bounds are captured before any marker is inserted, so the marker is placed from the
        ' gate's own bounds.
        statusBounds.Bounds = Me.ComputeBounds

        If Me.EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue _
            Or Me.EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber Then
            UpdateShapeColor(Color.DimGray)
            If onGoPalette Then
                'disable the feedback control (ignored during drag and drop)
                Me.Selectable = False
            End If

        ElseIf Me.EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByDeviceSettings Then
            UpdateShapeColor(Color.DimGray)
            If onGoPalette Then
                'Enable the feedback control (used to drag and drop)
                Me.Selectable = True
            End If

        Else
            UpdateShapeColor(Color.Silver)
            If onGoPalette Then
                'Enable the feedback control (used to drag and drop)
                Me.Selectable = True
            End If
        End If

        If Me.EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue _
           Or Me.EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber Then

            LogicHelpers.InsertStatusMarker(Me, statusBounds, Color.Red)

        ElseIf Me.EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByDeviceSettings Then

            LogicHelpers.InsertStatusMarker(Me, statusBounds, Color.Yellow)
        Else
            LogicHelpers.RemoveStatusMarker(Me)

        End If
    End Sub

#End Region

#Region " IGoObjectRefresh Implementation "

    ''' <summary>
    ''' Left empty: the gate adds no user-changeable settings to the list.
    ''' </summary>
    Public Sub GetUserChangeableSettings(ByVal list As System.Collections.Generic.List(Of LogicLibraryUserSetting), ByVal logicUserSettings As DeviceData.LogicUserSettings) Implements IGoObjectRefresh.GetUserChangeableSettings

    End Sub

    ''' <summary>
    ''' With removeTestInfo set, the label is removed. Otherwise the label is shown with the gate
    ''' kind and PartID; for example, a NAND gate with PartID 7 shows "NAND(7)" and a hardware OR
    ''' shows "OR(7)". Undo recording is turned off for the whole refresh.
    ''' </summary>
    Public Sub RefreshTestInfo(Optional ByVal removeTestInfo As Boolean = False) Implements IGoObjectRefresh.RefreshTestInfo
        'Disable the Skip undo manager
        'If you don't do it, when you go in test mode with BEStations in multiple input mode
        '(with SkipUndoManager = false), saved it and reopen it, you have reompute the 
        '"other position" in the undo manager if you click on undo, you have to click it 
        'one more time before it effectectly undo something
        Dim skipsUndoManagerSave As Boolean = Me.Document.SkipsUndoManager
        Me.Document.SkipsUndoManager = True

        Try
            Me.SuspendsUpdates = True

            If removeTestInfo Then
                RemoveTestInfoLabel()
            Else
                Dim textLabel As GoText

                ' AddTestInfoLabel registers the new label under "TestInfo", which is why the
                ' second lookup finds it.
                textLabel = DirectCast(Me.FindChild("TestInfo"), GoText)

                'Create a text label if one is not already present
                If textLabel Is Nothing Then
                    AddTestInfoLabel()
                    textLabel = DirectCast(Me.FindChild("TestInfo"), GoText)
                End If

                Dim textToDisplay As String
                textToDisplay = String.Empty

                Select Case Me._gateType
                    Case LogicGateType.ANDGate
                        textToDisplay = String.Format("AND({0})", Me.PartID)
                    Case LogicGateType.ORGate
                        textToDisplay = String.Format("OR({0})", Me.PartID)
                    Case LogicGateType.XORGate
                        textToDisplay = String.Format("XOR({0})", Me.PartID)
                    Case LogicGateType.HardwareORGate
                        textToDisplay = String.Format("OR({0})", Me.PartID)
                    Case LogicGateType.NANDGate
                        textToDisplay = String.Format("NAND({0})", Me.PartID)
                    Case LogicGateType.NORGate
                        textToDisplay = String.Format("NOR({0})", Me.PartID)
                    Case LogicGateType.XNORGate
                        textToDisplay = String.Format("XNOR({0})", Me.PartID)
                End Select

                textLabel.Text = textToDisplay
                textLabel.Visible = True
            End If

            ' Any exception in the block is caught and dropped, and the Finally block restores
            ' SkipsUndoManager in both outcomes.
            Me.SuspendsUpdates = False
        Catch ex As Exception
        Finally
            'set back the SkipsUndoManager property 
            Me.Document.SkipsUndoManager = skipsUndoManagerSave
        End Try
    End Sub

    ''' <summary>
    ''' Left empty: the gate has no user strings to refresh.
    ''' </summary>
    Public Sub RefreshUserStrings(ByVal logicUserSettings As DeviceData.LogicUserSettings) Implements IGoObjectRefresh.RefreshUserStrings

    End Sub

#End Region

#Region " Properties and Methods Implemented From IInternalLogicNode "

    ''' <summary>
    ''' Looks up the document's LogicLayers entry by the string form of this gate's layer
    ''' identifier.
    ''' </summary>
    Public ReadOnly Property LayerName() As String Implements IInternalLogicNode.LayerName
        Get
            Dim layerId As String
            layerId = Me.Layer.Identifier.ToString()

            Dim logicDoc As BaslerGoDocument
            logicDoc = DirectCast(Me.Document, BaslerGoDocument)

            Return logicDoc.LogicLayers(layerId).Name
        End Get
    End Property

    Public ReadOnly Property NodeName() As String Implements IInternalLogicNode.NodeName
        Get
            Return BaslerGoNode.GetPortNodeName(Me, Nothing)
        End Get
    End Property

    ''' <summary>
    ''' Reads the pen color written by UpdateBorderColor: black means the gate was reachable from an
    ''' input node.
    ''' </summary>
    Public ReadOnly Property ValidInternalLogicNode() As Boolean Implements IInternalLogicNode.ValidInternalLogicNode
        Get
            Dim shapeMain As GoShape
            shapeMain = DirectCast(Me.FindChild("ShapeMain"), GoShape)
            Return shapeMain.PenColor = Color.Black
        End Get
    End Property

    ''' <summary>
    ''' Black marks a reachable gate and red an unreachable one, on both body shapes. The border
    ''' color is the state that ValidInternalLogicNode reads back, and the recolor is kept out of
    ''' the undo history.
    ''' </summary>
    Public Sub UpdateBorderColor(ByVal reachableFromInputNode As Boolean) Implements IInternalLogicNode.UpdateBorderColor
        Dim skipsUndoManagerSave As Boolean = Me.Document.SkipsUndoManager
        Me.Document.SkipsUndoManager = True
        Dim strokeColor As Color

        Dim shapeMain As GoShape
        shapeMain = DirectCast(Me.FindChild("ShapeMain"), GoShape)

        Dim shapeSec As GoShape
        shapeSec = DirectCast(Me.FindChild("ShapeSec"), GoShape)


        If reachableFromInputNode Then
            'Valid node
            strokeColor = Color.Black
            shapeMain.PenColor = strokeColor
            If shapeSec IsNot Nothing Then
                shapeSec.PenColor = strokeColor
            End If
        Else
            'Invalid Node
            strokeColor = Color.Red
            shapeMain.PenColor = strokeColor
            If shapeSec IsNot Nothing Then
                shapeSec.PenColor = strokeColor
            End If
        End If
        Me.Document.SkipsUndoManager = skipsUndoManagerSave
    End Sub

#End Region

#Region " ILogicComponent Implementation "

    ''' <summary>
    ''' Returns the non-localized component name, which serves as the key for LogicComponents
    ''' lookups and BeanCounter node counts.
    ''' </summary>
    Public ReadOnly Property ComponentName() As String Implements ILogicComponent.ComponentName
        Get
            Return GetComponentName(Me._gateType)
        End Get
    End Property

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Rebuilds the body with DrawShape(True) so the current border color survives, then moves the
    ''' output port to suit the new symbol. Undo recording is off during the change and is restored
    ''' in Finally.
    ''' </summary>
    Public Sub ChangeLogicGateSymbol(ByVal symbol As LogicSymbolType) Implements ILogicGate.ChangeLogicGateSymbol
        'Disable the Skip undo manager
        'If you don't do it, the undo/redo button stay disable if you change multiple input gate 
        '(but the last one) to Single input device gate while you are offline
        '(see BA-117)
        Dim skipsUndoManagerSave As Boolean = Me.Document.SkipsUndoManager
        Me.Document.SkipsUndoManager = True

        Try
            Me._symbolType = symbol
            DrawShape(True)

            AdjustOutputPort()
        Finally
            'set back the SkipsUndoManager property 
            Me.Document.SkipsUndoManager = skipsUndoManagerSave
        End Try


    End Sub

#End Region

#Region " Setup Operational Mode and Simulate Logic If Needed "

    Public Property SimulationMode() As Boolean Implements ISimulationObject.SimulationMode
        Get
            Return Me._simulationMode
        End Get
        Set(ByVal value As Boolean)
            ' The field is assigned before UpdateSimulationMode runs, because that method reads
            ' SimulationMode to decide which way to switch.
            Me._simulationMode = value
            UpdateSimulationMode()
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Left empty: a gate's output is computed in ProcessNode, not seeded from input states.
    ''' </summary>
    Public Sub InitializeOutputPorts(ByVal inputStates As System.Collections.Generic.Dictionary(Of String, Boolean)) Implements ISimulationObject.InitializeOutputPorts

    End Sub

    ''' <summary>
    ''' Outside simulation mode the call does nothing. Inside it, the dictionary indexer stores the
    ''' state, adding the key if it is missing, and the port is painted only when the name resolves
    ''' to an InputPort.
    ''' </summary>
    Public Sub InputPortLogicStateChanged(ByVal inputName As String, ByVal newLogicState As Boolean) Implements ISimulationObject.InputPortLogicStateChanged
        If Me.SimulationMode Then
            'Update the node which recieved the logic state change.
            Me._inputPortStates(inputName) = newLogicState
            Dim port As InputPort
            port = TryCast(Me.FindChild(inputName), InputPort)

            If newLogicState Then
                'Set the node color to the appropriate logic 1 color.
                If port IsNot Nothing Then
                    port.Brush = New SolidBrush(Color.FromArgb(_logic1Color))
                    port.Pen = New Pen(Color.FromArgb(_logic1Color))
                End If
            Else
                'Set the node color to the appropriate logic 0 color.
                If port IsNot Nothing Then
                    port.Brush = New SolidBrush(Color.FromArgb(_logic0Color))
                    port.Pen = New Pen(Color.FromArgb(_logic0Color))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hands the collected input states to the shared GetLogicState of the class matching the gate
    ''' type; hardware OR is evaluated as OR.
    ''' </summary>
    Private Function GetLogicState() As Boolean
        Dim newLogicState As Boolean
        Select Case Me._gateType
            Case LogicGateType.ANDGate
                newLogicState = AndGate.GetLogicState(Me._inputPortStates)
            Case LogicGateType.ORGate, LogicGateType.HardwareORGate
                newLogicState = OrGate.GetLogicState(Me._inputPortStates)
            Case LogicGateType.XORGate
                newLogicState = XOrGate.GetLogicState(Me._inputPortStates)
            Case LogicGateType.NANDGate
                newLogicState = NAndGate.GetLogicState(Me._inputPortStates)
            Case LogicGateType.NORGate
                newLogicState = NOrGate.GetLogicState(Me._inputPortStates)
            Case LogicGateType.XNORGate
                newLogicState = XNorGate.GetLogicState(Me._inputPortStates)
        End Select
        Return newLogicState
    End Function

    ''' <summary>
    ''' Only runs in simulation mode. It evaluates the inputs, paints the body and the output port
    ''' with the logic 1 or logic 0 color, and then writes the result to each link leaving the
    ''' output port.
    ''' </summary>
    Public Sub ProcessNode() Implements ISimulationObject.ProcessNode
        If Me.SimulationMode Then
            Dim newLogicState As Boolean
            newLogicState = GetLogicState()

            Dim gateOutputPort As OutputPort
            Dim shapeMain As GoShape
            Dim shapeSec As GoShape


            gateOutputPort = DirectCast(Me.FindChild("OutputPort"), OutputPort)
            shapeMain = DirectCast(Me.FindChild("ShapeMain"), GoShape)
            shapeSec = TryCast(Me.FindChild("ShapeSec"), GoShape)

            ' For ANSI symbols the result is shown in the fill of ShapeMain, of ShapeSec when
            ' present, and of the output port.
            If SymbolType = LogicSymbolType.ANSI Then
                If newLogicState Then
                    'Set the node color to the appropriate logic 1 color.
                    shapeMain.Brush = New SolidBrush(Color.FromArgb(_logic1Color))
                    If (shapeSec IsNot Nothing) Then
                        shapeSec.Brush = New SolidBrush(Color.FromArgb(_logic1Color))
                    End If

                    gateOutputPort.Brush = New SolidBrush(Color.FromArgb(_logic1Color))
                Else
                    'Set the node color to the appropriate logic 0 color.
                    shapeMain.Brush = New SolidBrush(Color.FromArgb(_logic0Color))
                    If (shapeSec IsNot Nothing) Then
                        shapeSec.Brush = New SolidBrush(Color.FromArgb(_logic0Color))
                    End If
                    gateOutputPort.Brush = New SolidBrush(Color.FromArgb(_logic0Color))
                End If
            Else
                ' For IEC symbols only the rectangle fill and the port change with the result; the
                ' label always takes the document text color.
                Dim iecText As GoText
                iecText = DirectCast(FindChild("IECText"), GoText)
                If newLogicState Then
                    'Set the node color to the appropriate logic 1 color.
                    shapeMain.Brush = New SolidBrush(Color.FromArgb(_logic1Color))
                    iecText.TextColor = Color.FromArgb(_textColor)
                    gateOutputPort.Brush = New SolidBrush(Color.FromArgb(_logic1Color))
                Else
                    'Set the node color to the appropriate logic 0 color.
                    shapeMain.Brush = New SolidBrush(Color.FromArgb(_logic0Color))
                    iecText.TextColor = Color.FromArgb(_textColor)
                    gateOutputPort.Brush = New SolidBrush(Color.FromArgb(_logic0Color))
                End If
            End If

            ' This loop is how the result leaves the gate, by setting the state on each outgoing
            ' link.
            For Each responseLink As GraphLink In gateOutputPort.Links
                responseLink.LogicState = newLogicState
            Next
        End If
    End Sub

#Region " Update the Simulation Mode "

    ''' <summary>
    ''' Entering simulation creates the state dictionary with every input False and copies the
    ''' colors from the document. Leaving it drops the dictionary and repaints the gate silver with
    ''' a black output port. Each input port's SimulationMode is mirrored in both directions.
    ''' </summary>
    Private Sub UpdateSimulationMode()
        If Me.SimulationMode Then
            ' The dictionary has to exist before the loop below adds one entry per input.
            Me._inputPortStates = New Dictionary(Of String, Boolean)
        Else
            Me._inputPortStates = Nothing

        End If

        Dim gateInputPort As BaslerGoObjects.BaseInputPort

        For i As Integer = 0 To Me._inputPorts.Count - 1
            gateInputPort = DirectCast(Me.FindChild(Me._inputPorts(i).InputChildName), BaseInputPort)
            gateInputPort.SimulationMode = Me.SimulationMode

            If Me.SimulationMode Then
                Me._inputPortStates.Add(Me._inputPorts(i).InputChildName, False)
            End If
        Next i

        If Me.SimulationMode Then
            Dim logicDoc As BaslerGoDocument
            logicDoc = DirectCast(Me.Document, BaslerGoDocument)
            Me._logic0Color = logicDoc.Logic0Color
            Me._logic1Color = logicDoc.Logic1Color
            Me._textColor = logicDoc.TextColor

        Else
            'set the colors back to the silver used when going off line
            If Me._symbolType = LogicSymbolType.ANSI Then
                Dim shapeMain As GoShape
                shapeMain = DirectCast(Me.FindChild("ShapeMain"), GoShape)

                Dim shapeSec As GoShape
                shapeSec = DirectCast(Me.FindChild("ShapeSec"), GoShape)

                shapeMain.Brush = Brushes.Silver
                If shapeSec IsNot Nothing Then
                    shapeSec.Brush = Brushes.Silver
                End If
            Else
                ' The IEC body comes from GetLogicBlock, which creates a GoRectangle, so this cast
                ' matches how the body was built.
                Dim shapeMain As GoRectangle
                shapeMain = DirectCast(Me.FindChild("ShapeMain"), GoRectangle)

                Dim iecText As GoText
                iecText = DirectCast(Me.FindChild("IECText"), GoText)

                shapeMain.Brush = Brushes.Silver
                iecText.TextColor = Color.Black
            End If

            Dim gateOutputPort As OutputPort
            gateOutputPort = DirectCast(Me.FindChild("OutputPort"), OutputPort)


            gateOutputPort.Brush = Brushes.Black
        End If
    End Sub

#End Region

#Region " IXMLSaveState Members "

    ''' <summary>
    ''' Writes a Node element with the mnemonic as an integer Type, TypeName only in test mode,
    ''' PartID, Locked, AutoPartID and the scaled X and Y, followed by the ports. Initialize reads
    ''' these attributes back.
    ''' </summary>
    Public Overridable Sub SaveObjectState(ByVal xmlWriter As System.Xml.XmlWriter, Optional ByVal testMode As Boolean = False) Implements IXMLSaveState.SaveObjectState
        xmlWriter.WriteStartElement("Node")

        Dim gateMarker As NodeMarker
        gateMarker = DirectCast(Me.UserObject, NodeMarker)

        xmlWriter.WriteAttributeString("Type", CType(gateMarker.LogicCompMnemonic, Int32).ToString)
        If testMode Then
            xmlWriter.WriteAttributeString("TypeName", gateMarker.Name)
        End If
        xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(Me.PartID))
        xmlWriter.WriteAttributeString("Locked", XmlConvert.ToString(Me.IsLocked))

        Dim autoLinkingPort As GoPort
        autoLinkingPort = DirectCast(Me.FindChild("AutoLinkingPort"), GoPort)

        ' The auto-linking port must exist here, because its PartID is written without a check;
        ' Initialize passes the saved AutoPartID to MakeAutoLinkingPort.
        xmlWriter.WriteAttributeString("AutoPartID", XmlConvert.ToString(autoLinkingPort.PartID))

        'If the logic element has no ports then the x needs to be the left
        If Me.InputPorts.Count > 0 Then
            ' With inputs present, X is offset by PortWidth. For example, Left 100 and PortWidth
            ' 10 save GetSaveValue(110); with no inputs the saved value is GetSaveValue(100).
            xmlWriter.WriteAttributeString("X", XmlConvert.ToString(DiagramScaler.GetSaveValue(Me.Left + PortWidth)))
        Else
            xmlWriter.WriteAttributeString("X", XmlConvert.ToString(DiagramScaler.GetSaveValue(Me.Left)))
        End If
        xmlWriter.WriteAttributeString("Y", XmlConvert.ToString(DiagramScaler.GetSaveValue(Me.Top)))

        StoreAllPorts(xmlWriter, testMode)

        xmlWriter.WriteEndElement()
    End Sub

#End Region

#Region " Private Event Handlers "

    ''' <summary>
    ''' Maps the menu item's tag, which is a component name set in OnContextClick, back to a gate
    ''' type. Because "OR Gate" is tested against ORGate, a menu click never yields HardwareORGate.
    ''' </summary>
    Protected Sub ChangeLogicGate_Command(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is Utilities.BaslerMenuItem Then
            Dim selectedMenuItem As Utilities.BaslerMenuItem
            selectedMenuItem = DirectCast(sender, Utilities.BaslerMenuItem)

            Dim newGateType As LogicGateType

            If selectedMenuItem.Tag.ToString = GetComponentName(LogicGateType.ANDGate) Then
                newGateType = LogicGateType.ANDGate
            ElseIf selectedMenuItem.Tag.ToString = GetComponentName(LogicGateType.ORGate) Then
                newGateType = LogicGateType.ORGate
            ElseIf selectedMenuItem.Tag.ToString = GetComponentName(LogicGateType.XORGate) Then
                newGateType = LogicGateType.XORGate
            ElseIf selectedMenuItem.Tag.ToString = GetComponentName(LogicGateType.NANDGate) Then
                newGateType = LogicGateType.NANDGate
            ElseIf selectedMenuItem.Tag.ToString = GetComponentName(LogicGateType.NORGate) Then
                newGateType = LogicGateType.NORGate
            ElseIf selectedMenuItem.Tag.ToString = GetComponentName(LogicGateType.XNORGate) Then
                newGateType = LogicGateType.XNORGate
            End If
            ChangeLogicGateType(newGateType, Me._gateType)
        End If
    End Sub

    ''' <summary>
    ''' Wraps the removal in one undo transaction so that a single undo restores every removed port.
    ''' If a locked gate drops below two inputs, it is unlocked in the same transaction, matching
    ''' the two-input rule in IsLockable.
    ''' </summary>
    Protected Sub RemoveUnLinkedInputPorts_Command(ByVal sender As Object, ByVal e As EventArgs)

        If TypeOf sender Is MenuItem Then
            Me.Document.UndoManager.StartTransaction()

            RemoveUnLinkedInputPorts()
            If Me.IsLocked And Me._inputPorts.Count < 2 Then
                Me.UnLockObject()
            End If

            Me.Document.UndoManager.FinishTransaction(MLString.ml_string(395, "Remove UnLinked Input Port(s)"))
        End If
    End Sub

#End Region

#Region " Private Functions "

    ''' <summary>
    ''' Creates a label 15 units high spanning the gate's width just below its bottom edge. It stays
    ''' hidden and unselectable until RefreshTestInfo sets its text and shows it.
    ''' </summary>
    Private Sub AddTestInfoLabel()
        Dim testInfoLabel As GoText
        testInfoLabel = New GoText()
        testInfoLabel.Bounds = New RectangleF(Me.Left, Me.Top + Me.Height, Me.Width, 15)
        testInfoLabel.Alignment = 16
        testInfoLabel.FontSize = 8
        testInfoLabel.Visible = False
        testInfoLabel.Selectable = False

        Me.Add(CType(testInfoLabel, GoObject))

        Me.AddChildName("TestInfo", testInfoLabel)
    End Sub

    ''' <summary>
    ''' Red signals fewer than two inputs and black two or more; the brush is reassigned only when
    ''' it is not already that shared brush. For example, dropping from two inputs to one turns the
    ''' port red.
    ''' </summary>
    Private Sub AdjustAutoLinkingPortColor()
        Dim autoLinkingPort As GoPort
        autoLinkingPort = CType(Me.FindChild("AutoLinkingPort"), GoPort)
        If Me.InputPorts.Count < 2 AndAlso autoLinkingPort.Brush IsNot Brushes.Red Then
            autoLinkingPort.Brush = Brushes.Red
        ElseIf Me.InputPorts.Count >= 2 AndAlso autoLinkingPort.Brush IsNot Brushes.Black Then
            autoLinkingPort.Brush = Brushes.Black
        End If

    End Sub

    ''' <summary>
    ''' x is Left plus 44 for ANSI XOR and XNOR, whose body is shifted 4 to make room for ShapeSec,
    ''' and Left plus 40 otherwise, plus the output port's own width when there are inputs. y
    ''' centers a 9-unit port on the 50-unit body. At a scale where GetScaledValue returns its
    ''' input, y is Top + 25 - 4.5 = Top + 20.5.
    ''' </summary>
    Private Sub AdjustOutputPort()
        Dim gateOutputPort As OutputPort
        gateOutputPort = DirectCast(Me.FindChild("OutputPort"), OutputPort)
        If gateOutputPort IsNot Nothing Then
            Dim autoLinkingPortWidth As Single = 0.0F
            If _inputPorts IsNot Nothing AndAlso _inputPorts.Count > 0 Then
                autoLinkingPortWidth = gateOutputPort.Width
            End If
            Dim x As Single
            Dim y As Single

            If _symbolType = LogicSymbolType.ANSI AndAlso (_gateType = LogicGateType.XORGate Or _gateType = LogicGateType.XNORGate) Then
                x = Me.Left + DiagramScaler.GetScaledValue(44)
            Else
                x = Me.Left + DiagramScaler.GetScaledValue(40)
            End If
            y = Me.Top + DiagramScaler.GetScaledValue(25) - DiagramScaler.GetScaledValue(9) / 2

            gateOutputPort.Position = New PointF(x + autoLinkingPortWidth, y)
        End If

        ' AND, OR and XOR get a triangle port. NAND, NOR, XNOR and hardware OR get an ellipse.
        If _gateType = LogicGateType.ANDGate Or _gateType = LogicGateType.ORGate Or _gateType = LogicGateType.XORGate Then
            gateOutputPort.Style = GoPortStyle.Triangle
        Else
            gateOutputPort.Style = GoPortStyle.Ellipse
        End If
    End Sub

    ''' <summary>
    ''' Returns False only when the gate is locked and the document is protected; an unlocked gate
    ''' can always be modified.
    ''' </summary>
    Private Function CanModify() As Boolean
        Dim returnValue As Boolean

        If Me.IsLocked Then

            Dim logicDocument As BaslerGoDocument
            logicDocument = DirectCast(Me.Document, BaslerGoDocument)
            If logicDocument.LogicDocumentProtected Then
                returnValue = False
            Else
                returnValue = True
            End If

        Else
            returnValue = True
        End If

        Return returnValue
    End Function

    ''' <summary>
    ''' Runs as one undo transaction. It sets the type, rewrites the marker, redraws the body
    ''' keeping the border color, moves the output port, and records a LogicGateTypeChange edit that
    ''' ChangeValue replays.
    ''' </summary>
    Private Sub ChangeLogicGateType(ByVal newGateType As LogicGateType, ByVal oldGateType As LogicGateType)
        Me.Document.UndoManager.StartTransaction()

        Me._gateType = newGateType

        Dim gateMarker As NodeMarker
        gateMarker = DirectCast(Me.UserObject, NodeMarker)

        gateMarker.Name = Me._gateType.ToString

        If Me._gateType = LogicGateType.ORGate Then
            gateMarker.LogicCompMnemonic = LogicComponentMnemonics.OrGate
        ElseIf Me._gateType = LogicGateType.HardwareORGate Then
            gateMarker.LogicCompMnemonic = LogicComponentMnemonics.HardwareOrGate
        ElseIf Me._gateType = LogicGateType.XORGate Then
            gateMarker.LogicCompMnemonic = LogicComponentMnemonics.XOrGate
        ElseIf Me._gateType = LogicGateType.NANDGate Then
            gateMarker.LogicCompMnemonic = LogicComponentMnemonics.NAndGate
        ElseIf Me._gateType = LogicGateType.NORGate Then
            gateMarker.LogicCompMnemonic = LogicComponentMnemonics.NOrGate
        ElseIf Me._gateType = LogicGateType.XNORGate Then
            gateMarker.LogicCompMnemonic = LogicComponentMnemonics.XNOrGate
        Else
            gateMarker.LogicCompMnemonic = LogicComponentMnemonics.AndGate
        End If

        DrawShape(True)


        AdjustOutputPort()

        ' The integers carry the old and new enum values, and the values carry the matching
        ' component names that ChangeValue uses as BeanCounter node keys.
        Changed(BaslerSubHints.LogicGateTypeChange, CInt(oldGateType), GetComponentName(oldGateType), New RectangleF(), CInt(newGateType), GetComponentName(newGateType), New RectangleF())
        Me.Document.UndoManager.FinishTransaction(String.Format(MLString.ml_string(392, "Change Logic Gate to {0}"), GetGateTypeUserName(newGateType)))
    End Sub

    ''' <summary>
    ''' Looks up the document's LogicComponents entry by component name. Any exception in the
    ''' lookup, such as a missing entry, gives Disabled.
    ''' </summary>
    Private Function GetGateEnabledStatus(ByVal gateTypeValue As LogicGateType) As LogicHelpers.EnabledStatusEnum
        Dim returnStatus As LogicHelpers.EnabledStatusEnum
        returnStatus = LogicHelpers.EnabledStatusEnum.Disabled

        Dim logicDoc As BaslerGoDocument
        logicDoc = DirectCast(Me.Document, BaslerGoDocument)

        Dim logicComponentName As String = GetComponentName(gateTypeValue)

        Try
            returnStatus = logicDoc.LogicComponents(logicComponentName).EnabledStatus
        Catch ex As Exception
            ' If the logic component was not found in the hash then the device type
            '  does not support the component
            returnStatus = LogicHelpers.EnabledStatusEnum.Disabled
        End Try

        Return returnStatus
    End Function

    ''' <summary>
    ''' Returns localized display names; hardware OR shares the OR text.
    ''' </summary>
    Private Function GetGateTypeUserName(ByVal gateTypeValue As LogicGateType) As String
        If gateTypeValue = LogicGateType.ANDGate Then
            Return MLString.ml_string(396, "AND Gate")
        ElseIf gateTypeValue = LogicGateType.ORGate Or gateTypeValue = LogicGateType.HardwareORGate Then
            Return MLString.ml_string(397, "OR Gate")
        ElseIf gateTypeValue = LogicGateType.XORGate Then
            Return MLString.ml_string(398, "XOR Gate")
        ElseIf gateTypeValue = LogicGateType.NANDGate Then
            Return MLString.ml_string(399, "NAND Gate")
        ElseIf gateTypeValue = LogicGateType.NORGate Then
            Return MLString.ml_string(400, "NOR Gate")
        ElseIf gateTypeValue = LogicGateType.XNORGate Then
            Return MLString.ml_string(401, "XNOR Gate")
        Else
            Return "*ERROR*"
        End If
    End Function

    ''' <summary>
    ''' Builds the IEC body as a silver, unselectable rectangle with the given bounds.
    ''' </summary>
    Private Function GetLogicBlock(ByVal blockLeft As Single, ByVal blockTop As Single, ByVal blockWidth As Single, ByVal blockHeight As Single) As GoShape
        Dim shapeMain As GoRectangle
        shapeMain = New GoRectangle()
        Dim blockBounds As RectangleF
        blockBounds = New RectangleF(blockLeft, blockTop, blockWidth, blockHeight)
        shapeMain.Bounds = blockBounds
        shapeMain.Brush = New SolidBrush(Color.Silver)
        shapeMain.Selectable = False
        Return shapeMain
    End Function

    ''' <summary>
    ''' Removes any existing ShapeMain, ShapeSec and IECText, keeping their left edge and
    ''' ShapeMain's pen color, and then builds new children for the current type and symbol. The new
    ''' children are inserted at the front of the child list under the same names.
    ''' </summary>
    Private Sub DrawShape(Optional ByVal updatePenColor As Boolean = False)
        ' Set left and top to the values contained in this gate symbol
        Dim shapeTop As Single
        shapeTop = Me.Top
        ' Left at 0 when no body exists yet, as on the first draw from Initialize.
        Dim shapeLeft As Single

        Dim shapeMain As GoShape
        shapeMain = DirectCast(Me.FindChild("ShapeMain"), GoShape)

        Dim shapeSec As GoShape
        shapeSec = DirectCast(Me.FindChild("ShapeSec"), GoShape)

        Dim iecText As GoText
        iecText = DirectCast(Me.FindChild("IECText"), GoText)


        ' Defaults to black when there is no previous body to copy the pen color from.
        Dim penColor As Color
        ' For XOR gates, we must draw the body first. --------------------------------------------------
        penColor = Color.Black
        If Not shapeMain Is Nothing Then
            penColor = shapeMain.PenColor
            shapeLeft = shapeMain.Left
            Me.Remove(shapeMain)
            Me.RemoveChildName("ShapeMain")
            shapeMain = Nothing
        End If
        If Not shapeSec Is Nothing Then
            ' ShapeSec is read last, so its left edge wins. For an ANSI XOR, ShapeMain sits 4
            ' units to the right of ShapeSec, so this recovers the original left edge.
            shapeLeft = shapeSec.Left
            Me.Remove(shapeSec)
            Me.RemoveChildName("ShapeSec")
            shapeSec = Nothing
        End If
        If Not iecText Is Nothing Then
            Me.Remove(iecText)
            Me.RemoveChildName("IECText")
            iecText = Nothing
        End If

        ' OR, hardware OR and NOR share the OR body; the IEC form labels it "≥1".
        If _gateType = LogicGateType.ORGate Or _gateType = LogicGateType.HardwareORGate Or _gateType = LogicGateType.NORGate Then
            ' Draw a standard symbol gate
            If _symbolType = LogicSymbolType.ANSI Then
                shapeMain = New LogicShapes.OrGateShape
                shapeMain.Bounds = New RectangleF(shapeLeft, shapeTop, DiagramScaler.GetScaledValue(40), DiagramScaler.GetScaledValue(50))
                shapeMain.Brush = New SolidBrush(Color.Silver)
                Me.Insert(0, shapeMain)
                Me.AddChildName("ShapeMain", shapeMain)
            Else
                shapeMain = GetLogicBlock(shapeLeft, shapeTop, DiagramScaler.GetScaledValue(40), DiagramScaler.GetScaledValue(50))
                Me.Insert(0, shapeMain)
                Me.AddChildName("ShapeMain", shapeMain)
                'Text
                iecText = New BaslerGoObjects.BaslerGoText
                With iecText
                    .Bounds = New RectangleF(shapeLeft, shapeTop + DiagramScaler.GetScaledValue(2), DiagramScaler.GetScaledValue(40), DiagramScaler.GetScaledValue(15))
                    .Alignment = 1
                    .FontSize = 12
                    .Selectable = False
                    .Text = "≥1"
                End With
                ' The label goes directly after the body in the child list.
                Me.Insert(1, CType(iecText, Global.Northwoods.Go.GoObject))
                Me.AddChildName("IECText", iecText)
            End If
        ElseIf _gateType = LogicGateType.XORGate Or _gateType = LogicGateType.XNORGate Then
            ' Draw an XOR symbol gate
            If _symbolType = LogicSymbolType.ANSI Then
                ' The main curve is shifted right by 4 units, and ShapeSec, 10 units wide at the
                ' original left edge, draws the extra XOR curve in front of it.
                shapeMain = New LogicShapes.OrGateShape()
                shapeMain.Bounds = New RectangleF(shapeLeft + DiagramScaler.GetScaledValue(4), shapeTop, DiagramScaler.GetScaledValue(40), DiagramScaler.GetScaledValue(50))
                shapeMain.Brush = New SolidBrush(Color.Silver)
                Me.Insert(0, shapeMain)
                Me.AddChildName("ShapeMain", shapeMain)

                shapeSec = New LogicShapes.XOrGateShape
                shapeSec.Bounds = New RectangleF(shapeLeft, shapeTop, DiagramScaler.GetScaledValue(10), DiagramScaler.GetScaledValue(50))
                shapeSec.Brush = New SolidBrush(Color.Silver)
                Me.Insert(1, shapeSec)
                Me.AddChildName("ShapeSec", shapeSec)
            Else
                shapeMain = GetLogicBlock(shapeLeft, shapeTop, DiagramScaler.GetScaledValue(40), DiagramScaler.GetScaledValue(50))
                Me.Insert(0, shapeMain)
                Me.AddChildName("ShapeMain", shapeMain)
                'Text
                iecText = New BaslerGoObjects.BaslerGoText
                With iecText
                    .Bounds = New RectangleF(shapeLeft, shapeTop + DiagramScaler.GetScaledValue(2), DiagramScaler.GetScaledValue(40), DiagramScaler.GetScaledValue(15))
                    .Alignment = 1
                    .FontSize = 12
                    .Selectable = False
                    .Text = "=1"
                End With
                Me.Insert(1, CType(iecText, Global.Northwoods.Go.GoObject))
                Me.AddChildName("IECText", iecText)
            End If
        ElseIf _gateType = LogicGateType.ANDGate Or _gateType = LogicGateType.NANDGate Then
            ' Draw an AND symbol gate
            If _symbolType = LogicSymbolType.ANSI Then
                ' AND and NAND share the AND body; the IEC form labels it "&".
                shapeMain = New LogicShapes.AndGateShape
                shapeMain.Bounds = New RectangleF(shapeLeft, shapeTop, DiagramScaler.GetScaledValue(40), DiagramScaler.GetScaledValue(50))
                shapeMain.Brush = New SolidBrush(Color.Silver)
                Me.Insert(0, shapeMain)
                Me.AddChildName("ShapeMain", shapeMain)
            Else
                shapeMain = GetLogicBlock(shapeLeft, shapeTop, DiagramScaler.GetScaledValue(40), DiagramScaler.GetScaledValue(50))
                Me.Insert(0, shapeMain)
                Me.AddChildName("ShapeMain", shapeMain)
                'Text
                iecText = New BaslerGoObjects.BaslerGoText
                With iecText
                    .Bounds = New RectangleF(shapeLeft, shapeTop + DiagramScaler.GetScaledValue(2), DiagramScaler.GetScaledValue(40), DiagramScaler.GetScaledValue(15))
                    .Alignment = 1
                    .FontSize = 12
                    .Selectable = False
                    .Text = "&"
                End With
                Me.Insert(1, CType(iecText, Global.Northwoods.Go.GoObject))
                Me.AddChildName("IECText", iecText)
            End If

        End If

        ' When set, the rebuilt shapes keep the border color captured above, so a red or black
        ' reachability border survives a type or symbol change. Initialize draws without this
        ' flag.
        If updatePenColor Then
            shapeMain.PenColor = penColor
            If shapeSec IsNot Nothing Then
                shapeSec.PenColor = penColor
            End If
        End If
        ' The body height is always the scaled 50 units; RemoveUnLinkedInputPorts passes it to
        ' RepositionPorts.
        Me.ShapeHeight = DiagramScaler.GetScaledValue(50)
    End Sub

    ''' <summary>
    ''' Returns non-localized names used as LogicComponents keys, BeanCounter node names, menu tags
    ''' and key data; hardware OR maps to "OR Gate".
    ''' </summary>
    Private Function GetComponentName(ByVal gateTypeValue As LogicGateType) As String
        If gateTypeValue = LogicGateType.ANDGate Then
            Return "AND Gate"
        ElseIf gateTypeValue = LogicGateType.ORGate Or gateTypeValue = LogicGateType.HardwareORGate Then
            Return "OR Gate"
        ElseIf gateTypeValue = LogicGateType.XORGate Then
            Return "XOR Gate"
        ElseIf gateTypeValue = LogicGateType.NANDGate Then
            Return "NAND Gate"
        ElseIf gateTypeValue = LogicGateType.NORGate Then
            Return "NOR Gate"
        ElseIf gateTypeValue = LogicGateType.XNORGate Then
            Return "XNOR Gate"
        Else
            Return "*ERROR*"
        End If
    End Function

    ''' <summary>
    ''' When loading, PartID and Locked are read first, and then the marker and body are built. A
    ''' new gate gets fresh auto-linking and output ports, while a loaded one restores its saved
    ''' ports and position. Both paths finish by adding the lock image.
    ''' </summary>
    Private Sub Initialize(Optional ByVal node As XmlNode = Nothing)

        ' PartID defaults to -1 and Locked to False when the attributes are absent.
        If node IsNot Nothing Then
            Me.PartID = XMLLogicFileRoutines.GetAttribute_Integer(node, "PartID", -1)
            Me.SetIsLocked(XMLLogicFileRoutines.GetAttribute_Boolean(node, "Locked", False))
        End If

        Dim gateMarker As NodeMarker
        gateMarker = SetupLogicGate()
        Me.UserObject = gateMarker

        DrawShape()


        If node Is Nothing Then
            ' Setup the auto linking port.
            MakeAutoLinkingPort(-1)

            ' Setup output port.
            Dim outputPortMarker As New PortMarker

            Dim outputPortLocation As PointF
            If _gateType = LogicGateType.XORGate Or _gateType = LogicGateType.XNORGate Then
                ' The location is relative to the gate. For XOR and XNOR, x is 44 to clear the
                ' shifted body, otherwise 40; y is 25 - 4.5 = 20.5 at a scale where GetScaledValue
                ' returns its input.
                outputPortLocation = New PointF(DiagramScaler.GetScaledValue(44), DiagramScaler.GetScaledValue(25) - (DiagramScaler.GetScaledValue(9) / 2))
            Else
                outputPortLocation = New PointF(DiagramScaler.GetScaledValue(40), DiagramScaler.GetScaledValue(25) - (DiagramScaler.GetScaledValue(9) / 2))
            End If

            ' NAND, NOR and XNOR pass True to MakeOutputPort, and the same split is used for
            ' RestoreAllPorts when loading.
            If _gateType = LogicGateType.NANDGate Or _gateType = LogicGateType.NORGate Or _gateType = LogicGateType.XNORGate Then
                MakeOutputPort(outputPortLocation, outputPortMarker, True, -1)
            Else
                MakeOutputPort(outputPortLocation, outputPortMarker, False, -1)
            End If
        Else
            Dim autoPartID As Integer
            autoPartID = XMLLogicFileRoutines.GetAttribute_Integer(node, "AutoPartID", -1)
            MakeAutoLinkingPort(autoPartID)

            ' X and Y default to 0 and are converted with GetScaledValue, the counterpart of
            ' GetSaveValue in SaveObjectState.
            Me.Left = DiagramScaler.GetScaledValue(XMLLogicFileRoutines.GetAttribute_Single(node, "X", 0.0F))
            Me.Top = DiagramScaler.GetScaledValue(XMLLogicFileRoutines.GetAttribute_Single(node, "Y", 0.0F))

            If _gateType = LogicGateType.NANDGate Or _gateType = LogicGateType.NORGate Or _gateType = LogicGateType.XNORGate Then
                RestoreAllPorts(node, True)
            Else
                RestoreAllPorts(node, False)
            End If
        End If

        ' Show the lock state.
        InsertLockImage()
    End Sub

    ''' <summary>
    ''' Does nothing when no "TestInfo" child exists.
    ''' </summary>
    Private Sub RemoveTestInfoLabel()
        Dim testInfoLabel As GoObject
        testInfoLabel = Me.FindChild("TestInfo")
        If testInfoLabel IsNot Nothing Then
            Me.Remove(testInfoLabel)
            Me.RemoveChildName("TestInfo")
        End If
    End Sub

    ''' <summary>
    ''' Builds the gate's NodeMarker with the type name and its mnemonic. Any type not listed gets
    ''' the AND mnemonic, the same fallback as the other mnemonic mappings.
    ''' </summary>
    Private Function SetupLogicGate() As NodeMarker
        Dim returnMarker As NodeMarker
        returnMarker = New NodeMarker
        returnMarker.Name = Me._gateType.ToString
        Me.ToolTipText = GetGateTypeUserName(Me._gateType)

        If Me._gateType = LogicGateType.ORGate Then
            returnMarker.LogicCompMnemonic = LogicComponentMnemonics.OrGate
        ElseIf Me._gateType = LogicGateType.HardwareORGate Then
            returnMarker.LogicCompMnemonic = LogicComponentMnemonics.HardwareOrGate
        ElseIf Me._gateType = LogicGateType.XORGate Then
            returnMarker.LogicCompMnemonic = LogicComponentMnemonics.XOrGate
        ElseIf Me._gateType = LogicGateType.NANDGate Then
            returnMarker.LogicCompMnemonic = LogicComponentMnemonics.NAndGate
        ElseIf Me._gateType = LogicGateType.NORGate Then
            returnMarker.LogicCompMnemonic = LogicComponentMnemonics.NOrGate
        ElseIf Me._gateType = LogicGateType.XNORGate Then
            returnMarker.LogicCompMnemonic = LogicComponentMnemonics.XNOrGate
        Else
            returnMarker.LogicCompMnemonic = LogicComponentMnemonics.AndGate
        End If

        Return returnMarker
    End Function

    ''' <summary>
    ''' Fills ShapeMain and ShapeSec when present; an IEC gate has no ShapeSec, so only its
    ''' rectangle changes.
    ''' </summary>
    Private Sub UpdateShapeColor(ByVal shapeColor As Color)
        Dim shapeMain As GoShape
        shapeMain = DirectCast(Me.FindChild("ShapeMain"), GoShape)

        Dim shapeSec As GoShape
        shapeSec = DirectCast(Me.FindChild("ShapeSec"), GoShape)
        If shapeMain IsNot Nothing Then
            shapeMain.Brush = New SolidBrush(shapeColor)
        End If

        If shapeSec IsNot Nothing Then
            shapeSec.Brush = New SolidBrush(shapeColor)
        End If
    End Sub

#End Region

End Class

End Namespace
