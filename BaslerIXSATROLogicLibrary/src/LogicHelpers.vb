' Provides shared helpers for the logic diagram editor built on GoDiagram: context-menu handlers
' for cut, copy, delete, lock and unlock; placement of AUTOLOGIC_0 fixed inputs on input ports; an
' X-shaped status marker drawn over a node; and parsing of comma-separated value ranges. The
' Setup*ContextMenuItems methods add menu items whose click handlers are the *_Command methods,
' and each handler finds its GoView again through GoContextMenu.FindView. GetLockMenuItemStatus
' and NoLockedObjects read the lock state of the selection to decide which items appear.
' InsertStatusMarker and RemoveStatusMarker share the child names DisabledLine1 and DisabledLine2
' on the node.
Imports System.Windows.Forms
Imports Northwoods.Go
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary.LogicComponents
Imports Basler.IXSATRO.LogicLibrary.LogicInOuts
Imports System.Drawing

Public Class LogicHelpers
    ''' <summary>
    ''' In a range piece, a trailing "+" means that value or higher, so "7+" matches 7 and above,
    ''' and a bare "+" matches any integer.
    ''' </summary>
    Private Const GREATER_THAN_SYMBOL As Char = "+"c
    ''' <summary>
    ''' Separates the lower and upper bound of a range piece such as "10-100". Both bounds are
    ''' inclusive.
    ''' </summary>
    Private Const RANGE_SYMBOL As Char = "-"c
    ''' <summary>
    ''' The underlying values are Disabled 0, DisabledByDeviceStyleNumber 1, DisabledByPLCCCValue 2,
    ''' DisabledByDeviceSettings 3 and Enabled 4. The alias members reuse these values, so Bus and
    ''' Invisible are both 3 and compare equal.
    ''' </summary>
    Public Enum LogicElementEnabledStatusEnum
        Disabled = 0
        DisabledByDeviceStyleNumber
        DisabledByPLCCCValue
        DisabledByDeviceSettings
        Enabled
        ' Names the plug-ins use for the members above.
        AppLayer = DisabledByDeviceStyleNumber
        Bus = DisabledByDeviceSettings
        Off = Disabled
        Invisible = DisabledByDeviceSettings
    End Enum
    ''' <summary>
    ''' The members are in a different order from LogicElementEnabledStatusEnum. For example,
    ''' DisabledByDeviceSettings is 2 here but 3 there, so an integer cast from one enum to the
    ''' other does not keep the meaning.
    ''' </summary>
    Public Enum TreeMarkerIndexEnum
        None = 0
        Enabled
        DisabledByDeviceSettings
        DisabledByDeviceStyleNumber
        DisabledByPLCCCValue
    End Enum

    ''' <summary>
    ''' Both flags can be True at once when the selection mixes locked and unlocked objects.
    ''' </summary>
    Private Structure LockMenuItemStatus
        Public ShowLock As Boolean
        Public ShowUnLock As Boolean
        Public Sub New(ByVal showLockValue As Boolean, ByVal showUnLockValue As Boolean)
            Me.ShowLock = showLockValue
            Me.ShowUnLock = showUnLockValue
        End Sub
    End Structure
    ''' <summary>
    ''' Adds a full fledged observer object for eventing and updating form a logic block.
    ''' </summary>
    ''' <param name="graphDoc"></param>
    ''' <param name="observedObject">The logicblock object to have the port object observing.</param>
    ''' <param name="observerObject">This is generally the port object.</param>
    ''' <remarks></remarks>
    Public Shared Sub AddObserverObject(ByVal graphDoc As GoDocument, ByVal observedObject As GoObject, ByVal observerObject As GoObject)
        'add to the document first
        graphDoc.Add(observerObject)
        ' The observer is registered only after the object is already in the document.
        observedObject.AddObserver(observerObject)
    End Sub
    ''' <summary>
    ''' Used as the click handler of context-menu items. Senders that are not a MenuItem are
    ''' ignored, and FindView resolves the view that the menu was opened on.
    ''' </summary>
    Public Shared Sub Copy_Command(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is MenuItem Then
            Dim view As GoView = GoContextMenu.FindView(sender)
            view.EditCopy()
        End If
    End Sub

    Public Shared Sub Cut_Command(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is MenuItem Then
            Dim view As GoView = GoContextMenu.FindView(sender)
            view.EditCut()
        End If
    End Sub

    Public Shared Sub Delete_Command(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is MenuItem Then
            Dim view As GoView = GoContextMenu.FindView(sender)
            view.EditDelete()
        End If
    End Sub
    ''' <summary>
    ''' Inserts the autologic zeros into the Logic selected block.
    ''' </summary>
    ''' <param name="graphDoc"></param>
    ''' <param name="logicBlock"></param>
    ''' <remarks></remarks>
    Public Shared Sub InsertAutoLogic0s(ByVal graphDoc As LogicGraphDocument, ByVal logicBlock As LogicBlocksBase)
        ' Walks every input of the block's data and adds a fixed AUTOLOGIC_0 source in front of
        ' each input that qualifies.
        For inputIdx As Integer = 0 To logicBlock.LogicBlockData.InputList.Count - 1
            Dim inputPointItem As LogicElementData.ElementPointData = logicBlock.LogicBlockData.InputList(inputIdx)
            ' An input is skipped unless it has a drawn port and is flagged for AutoLogic0. The
            ' port is then looked up by the input's PointName.
            If inputPointItem.HasGoPort AndAlso inputPointItem.AutoLogic0 Then
                Dim port As InputPort = logicBlock.Item(inputPointItem.PointName)
                InsertAutoLogic0(graphDoc, logicBlock, port)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Inserts an autologic zero onto a specific input port.
    ''' </summary>
    ''' <param name="graphDoc"></param>
    ''' <param name="logicBlock"></param>
    ''' <param name="port"></param>
    ''' <remarks></remarks>
    Public Shared Sub InsertAutoLogic0(ByVal graphDoc As LogicGraphDocument, ByVal logicBlock As LogicBlocksBase, ByVal port As InputPort)
        ' The fixed input is built from the document's variable named "AUTOLOGIC_0", so that name
        ' must be in the document's variable list.
        Dim autoLogic0Variable As DeviceLogicVariableList.DeviceLogicVariableItem = graphDoc.DeviceLogicVariableList.Item("AUTOLOGIC_0")
        Dim autoLogic0 As Basler.IXSATRO.LogicLibrary.LogicInOuts.FixedInput = New Basler.IXSATRO.LogicLibrary.LogicInOuts.FixedInput(autoLogic0Variable)
        Dim autoLogicLink As GraphLink
        ' The fixed input sits 55 units left of the block and is centred vertically near the port.
        ' For example, port.Top 100 and port.Height 8 with a fixed-input height of 10 give y = 100
        ' + 6.1 - 5 = 101.1.
        Dim newPoint As New PointF(logicBlock.Left - 55, port.Top + CSng(port.Height - 1.9) - autoLogic0.Height / 2)
        autoLogic0.Position = newPoint
        graphDoc.Add(autoLogic0)
        ' Registers the block as the observed object, so the fixed input follows the block's
        ' changes.
        LogicHelpers.AddObserverObject(graphDoc, logicBlock, autoLogic0)
        autoLogicLink = New GraphLink(GraphLink.GraphLinkType.AutoLogic, False)
        ' The link is added only when SetupLink succeeds in joining the fixed input's output port
        ' to the target port. Otherwise the fixed input stays in the document without a link.
        If autoLogicLink.SetupLink(graphDoc, autoLogic0.OutputPortID, port.PartID) Then
            graphDoc.Add(autoLogicLink)
        End If
    End Sub
    ''' <summary>
    ''' Adds a red slash through the object to denote disabled
    ''' </summary>
    ''' <param name="node"></param>
    ''' <param name="logicBlock"></param>
    ''' <param name="color"></param>
    ''' <remarks></remarks>
    Public Shared Sub InsertStatusMarker(ByVal node As BaslerGoNode, ByVal logicBlock As GoRectangle, ByVal color As Color)
        Dim sl1 As GoStroke
        Dim sl2 As GoStroke
        Dim goObj As GoObject
        goObj = node.FindChild("DisabledLine1")
        ' don't insert a line if there's already one there
        If Not goObj Is Nothing Then
            RemoveStatusMarker(node)
        End If

        ' The first stroke runs from the rectangle's top-left to its bottom-right. With the second
        ' stroke, running top-right to bottom-left, it forms an X over the bounds of logicBlock.
        sl1 = New GoStroke
        With sl1
            .Pen = New Pen(color)
            .PenWidth = 3
            ' The strokes cannot be selected, so clicking the marker does not pick up the lines on
            ' their own.
            .Selectable = False
        End With
        Dim stroke As GoStroke = sl1
        stroke.AddPoint(logicBlock.Left, logicBlock.Top)
        stroke.AddPoint(logicBlock.Left + logicBlock.Width, logicBlock.Top + logicBlock.Height)
        node.Add(sl1)
        ' The child name is what lets RemoveStatusMarker and the duplicate check above find this
        ' stroke again.
        node.AddChildName("DisabledLine1", sl1)

        sl2 = New GoStroke
        With sl2
            .Pen = New Pen(color)
            .PenWidth = 3
            .Selectable = False
        End With
        Dim stroke2 As GoStroke = sl2
        stroke2.AddPoint(logicBlock.Left + logicBlock.Width, logicBlock.Top)
        stroke2.AddPoint(logicBlock.Left, logicBlock.Top + logicBlock.Height)

        node.Add(sl2)
        node.AddChildName("DisabledLine2", sl2)
    End Sub

    Public Shared Sub LockObject_Command(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is MenuItem Then
            Dim view As GoView = GoContextMenu.FindView(sender)

            ' Groups all the lock calls into one transaction, named "Lock Object(s)" when it is
            ' finished.
            view.StartTransaction()
            Dim obj As GoObject
            Dim lockObj As ILogicLockObject
            Dim graphLinkObjects As New ArrayList
            For Each obj In view.Selection
                If TypeOf obj Is ILogicLockObject Then
                    ' Links are collected and locked after the loop, once every other object is.
                    If TypeOf obj Is GraphLink Then
                        graphLinkObjects.Add(obj)
                    Else
                        lockObj = obj
                        lockObj.LockObject()
                    End If
                End If
            Next
            ' Every selected GraphLink is locked here, after all other selected objects.
            For linkIdx As Integer = 0 To graphLinkObjects.Count - 1
                Dim graphLinkObj As ILogicLockObject = graphLinkObjects.Item(linkIdx)
                graphLinkObj.LockObject()
            Next

            view.FinishTransaction(MLString.ml_string(468, "Lock Object(s)"))
        End If
    End Sub
    ''' <summary>
    ''' Using the string passed in, checks if the value delivered is within the range or '+' specified as a string.
    ''' </summary>
    ''' <param name="plcCCRange">can be a single value like '6' or a range like '3,5,10-100' or of course '+' for all numbers.</param>
    ''' <param name="currentPLCCC"></param>
    ''' <returns></returns>
    ''' <remarks>Return False if not in the range.</remarks>
    Public Shared Function PLCCCIsIncludedInPLCCCRange(ByVal plcCCRange As String, ByVal currentPLCCC As Integer) As Boolean
        ' Only swaps the argument order for ValueIncludedInRange, which takes the value first and
        ' the range string second.
        Return ValueIncludedInRange(currentPLCCC, plcCCRange)
    End Function
    Public Shared Function ViewIDIncludedInViewIDRange(ByVal viewID As Integer, ByVal viewRange As String) As Boolean
        Return ValueIncludedInRange(viewID, viewRange)
    End Function
    ''' <summary>
    ''' Remove the red slash through the object to denote disabled
    ''' </summary>
    ''' <param name="node"></param>
    ''' <remarks></remarks>
    Public Shared Sub RemoveStatusMarker(ByVal node As BaslerGoNode)
        ' Each line is removed on its own, so a node that has only one of the two named strokes is
        ' still cleared.
        Dim disableLine1 As GoObject = node.FindChild("DisabledLine1")
        If Not disableLine1 Is Nothing Then
            node.Remove(disableLine1)
            node.RemoveChildName("DisabledLine1")
        End If

        Dim disableLine2 As GoObject = node.FindChild("DisabledLine2")
        If Not disableLine2 Is Nothing Then
            node.Remove(disableLine2)
            node.RemoveChildName("DisabledLine2")
        End If
    End Sub

    Public Shared Sub SetupCutCopyContextMenuItems(ByVal contextMenu As GoContextMenu, ByVal view As GoView)
        ' With one selected object, Cut appears when the object can be both deleted and copied.
        ' Delete appears when it can only be deleted, and Copy appears whenever it can be copied.
        If view.Selection.Count = 1 Then
            Dim goObj As GoObject = view.Selection.First
            If goObj.CanDelete AndAlso goObj.CanCopy Then
                contextMenu.MenuItems.Add(New System.Windows.Forms.MenuItem(MLString.ml_string(111, "Cut"), New EventHandler(AddressOf Cut_Command)))
            ElseIf goObj.CanDelete Then
                contextMenu.MenuItems.Add(New System.Windows.Forms.MenuItem(MLString.ml_string(170, "Delete"), New EventHandler(AddressOf Delete_Command)))
            End If
            If goObj.CanCopy Then contextMenu.MenuItems.Add(New System.Windows.Forms.MenuItem(MLString.ml_string(112, "Copy"), New EventHandler(AddressOf Copy_Command)))
            ' multiselect must handle locked objects
        ElseIf view.Selection.Count > 1 Then
            ' With several objects selected, Cut appears only if NoLockedObjects allows it, while
            ' Copy is always offered.
            If NoLockedObjects(view) Then contextMenu.MenuItems.Add(New System.Windows.Forms.MenuItem(MLString.ml_string(111, "Cut"), New EventHandler(AddressOf Cut_Command)))
            contextMenu.MenuItems.Add(New System.Windows.Forms.MenuItem(MLString.ml_string(112, "Copy"), New EventHandler(AddressOf Copy_Command)))
        End If
    End Sub

    Public Shared Sub SetupLockUnlockContextMenuItems(ByVal contextMenu As GoContextMenu, ByVal view As GoView)
        Dim graphDocument As LogicGraphDocument = view.Document

        ' A protected document gets no lock or unlock items at all.
        If graphDocument.LogicDocumentProtected Then Return

        Dim lockMenuItems As LockMenuItemStatus = GetLockMenuItemStatus(view)

        ' The "-" separator is added only when earlier items exist and at least one lock item will
        ' follow, so the menu never starts with a separator or ends with a stray one.
        If contextMenu.MenuItems.Count > 0 Then
            If lockMenuItems.ShowLock OrElse lockMenuItems.ShowUnLock Then
                contextMenu.MenuItems.Add(New MenuItem("-"))
            End If
        End If
        If lockMenuItems.ShowLock Then
            contextMenu.MenuItems.Add(New System.Windows.Forms.MenuItem(MLString.ml_string(468, "Lock Object(s)"), New EventHandler(AddressOf LockObject_Command)))
        End If
        If lockMenuItems.ShowUnLock Then
            contextMenu.MenuItems.Add(New System.Windows.Forms.MenuItem(MLString.ml_string(469, "UnLock Object(s)"), New EventHandler(AddressOf UnLockObject_Command)))
        End If
    End Sub
    Public Shared Sub UnLockObject_Command(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is MenuItem Then
            Dim view As GoView = GoContextMenu.FindView(sender)

            ' Unlike locking, unlocking calls UnLockObject on each lockable object in selection
            ' order, with no special pass for links.
            view.StartTransaction()
            Dim obj As GoObject
            Dim lockObj As ILogicLockObject
            For Each obj In view.Selection
                If TypeOf obj Is ILogicLockObject Then
                    lockObj = obj
                    lockObj.UnLockObject()
                End If
            Next
            view.FinishTransaction(MLString.ml_string(469, "UnLock Object(s)"))
        End If
    End Sub
    ''' <summary>
    ''' Maps each component mnemonic to a fixed number. Buffer, HardwareOrGate and the physical and
    ''' off-page in/out types all map to 1. Any mnemonic not listed is logged to the console and
    ''' returns 0.
    ''' </summary>
    Public Shared Function LCMtoValidatePrimeNumber(ByRef LCM As BaslerMarkers.LogicComponentMnemonics) As UInt32
        Select Case LCM
            Case BaslerMarkers.LogicComponentMnemonics.AndGate
                Return 23
            Case BaslerMarkers.LogicComponentMnemonics.Buffer
                Return 1
            Case BaslerMarkers.LogicComponentMnemonics.Counter
                Return 131
            Case BaslerMarkers.LogicComponentMnemonics.DropOutTimer
                Return 101
            Case BaslerMarkers.LogicComponentMnemonics.HardwareOrGate
                Return 1
            Case BaslerMarkers.LogicComponentMnemonics.NAndGate
                Return 53
            Case BaslerMarkers.LogicComponentMnemonics.NOrGate
                Return 61
            Case BaslerMarkers.LogicComponentMnemonics.NotGate
                Return 83
            Case BaslerMarkers.LogicComponentMnemonics.OrGate
                Return 31
            Case BaslerMarkers.LogicComponentMnemonics.PickupTimer
                Return 97
            Case BaslerMarkers.LogicComponentMnemonics.ResetPriorityLatch
                Return 127
            Case BaslerMarkers.LogicComponentMnemonics.SetPriorityLatch
                Return 113
            Case BaslerMarkers.LogicComponentMnemonics.XNOrGate
                Return 71
            Case BaslerMarkers.LogicComponentMnemonics.XOrGate
                Return 43
            Case LogicComponentMnemonics.RisingEdge
                Return 137
            Case LogicComponentMnemonics.FallingEdge
                Return 139
            Case LogicComponentMnemonics.PhysicalOutput
                Return 1
            Case LogicComponentMnemonics.PhysicalOutputConnector
                Return 1
            Case LogicComponentMnemonics.OffPageOutput
                Return 1
            Case LogicComponentMnemonics.OffPageInput
                Return 1
            Case Else
                Console.WriteLine(MLString.ml_string(618, "Missing LCM ") & LCM.ToString & MLString.ml_string(617, " for validation of diagram with code."))
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Scans the whole selection: any locked ILogicLockObject turns on ShowUnLock, and any unlocked
    ''' one turns on ShowLock. Objects that do not implement the interface are ignored.
    ''' </summary>
    Private Shared Function GetLockMenuItemStatus(ByVal view As GoView) As LockMenuItemStatus
        Dim lockMenuItems As New LockMenuItemStatus(False, False)
        Dim gObj As GoObject
        For Each gObj In view.Selection
            If TypeOf gObj Is ILogicLockObject Then
                Dim logicLockObject As ILogicLockObject = gObj
                If logicLockObject.IsLocked Then
                    lockMenuItems.ShowUnLock = True
                Else
                    lockMenuItems.ShowLock = True
                End If
            End If
        Next
        Return lockMenuItems
    End Function

    ''' <summary>
    ''' Returns False only when the document is protected and at least one selected lockable object
    ''' is locked. In an unprotected document it always returns True.
    ''' </summary>
    Private Shared Function NoLockedObjects(ByVal view As GoView) As Boolean
        Dim graphDocument As LogicGraphDocument = view.Document

        If graphDocument.LogicDocumentProtected Then
            Dim obj As GoObject
            For Each obj In view.Selection
                If TypeOf obj Is ILogicLockObject Then
                    Dim lockObj As ILogicLockObject = obj
                    If lockObj.IsLocked Then
                        Return False
                    End If
                End If
            Next
        End If
        Return True
    End Function
    ''' <summary>
    ''' The range string is split on commas, and the result is True if any piece matches. For
    ''' example, with "3,5,10-100" and a value of 50, "3" and "5" miss but "10-100" gives 10 &lt;=
    ''' 50 &lt;= 100, so the result is True.
    ''' </summary>
    Private Shared Function ValueIncludedInRange(ByVal checkValue As Integer, ByVal checkRange As String) As Boolean
        Dim multipleRanges() As String
        Dim parsedRange As String
        Dim lowerRange As Integer
        Dim upperRange As Integer
        Dim rangeValues() As String
        Dim parsedValue As Integer
        Dim isValid As Boolean = False

        ' Every piece other than a bare "+" is converted to Integer even after a match is found.
        ' A piece that does not convert throws, whatever the earlier pieces gave.
        multipleRanges = checkRange.Split(","c)

        For Each parsedRange In multipleRanges
            ' The "+" test is made before the "-" test, so any piece containing "+" is treated as
            ' a lower-bound-only piece.
            If parsedRange.IndexOf(GREATER_THAN_SYMBOL) > -1 Then
                ' TrimEnd removes the trailing plus signs. If nothing remains, the bound is
                ' Integer.MinValue, so every value passes; "7+" gives a bound of 7, so 6 fails and
                ' 7 passes.
                lowerRange = If(parsedRange.TrimEnd(GREATER_THAN_SYMBOL).Length = 0, Integer.MinValue, CInt(parsedRange.TrimEnd(GREATER_THAN_SYMBOL)))
                If checkValue >= lowerRange Then
                    isValid = True
                End If
            ElseIf parsedRange.IndexOf(RANGE_SYMBOL) > -1 Then
                ' Only the first two parts after the split are used, as the lower and upper bound.
                ' They are converted to Integer by implicit conversion.
                rangeValues = parsedRange.Split(RANGE_SYMBOL)
                lowerRange = rangeValues(0)
                upperRange = rangeValues(1)
                If checkValue >= lowerRange AndAlso checkValue <= upperRange Then
                    isValid = True
                End If
            Else
                ' A piece with neither symbol must equal the value exactly.
                parsedValue = parsedRange
                If checkValue = parsedValue Then
                    isValid = True
                End If
            End If
        Next parsedRange

        Return isValid

    End Function
End Class
