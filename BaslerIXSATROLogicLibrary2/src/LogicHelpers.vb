Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary2.LogicComponents
Imports Northwoods.Go
Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' Shared helpers for the logic diagram: context-menu commands, lock handling, disabled
''' markers, automatic logic-zero inputs and range expressions for style codes and view IDs.
''' </summary>
Public Class LogicHelpers
#Region "Private Constants"

    Private Const GREATER_THAN_SYMBOL As Char = "+"c
    Private Const RANGE_SYMBOL As Char = "-"c

    Private Const CUSTOMQUALIFIER As String = "Custom:"

#End Region

#Region "Friend Shared Methods"
    ''' <summary>
    ''' Adds observerObject to the document and makes it observe observedObject, so it is told
    ''' of changes to that object, such as moves.
    ''' </summary>
    Friend Shared Sub AddObserverObject(ByVal graphDoc As GoDocument, ByVal observedObject As GoObject, ByVal observerObject As GoObject)
        graphDoc.Add(observerObject)
        observedObject.AddObserver(observerObject)
    End Sub

    ''' <summary>
    ''' Menu handlers ignore senders that are not a MenuItem. FindView finds the view that owns
    ''' the context menu.
    ''' </summary>
    Friend Shared Sub Copy_Command(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is MenuItem Then
            Dim view As GoView = GoContextMenu.FindView(CType(sender, MenuItem))
            view.EditCopy()
        End If
    End Sub

    Friend Shared Sub Cut_Command(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is MenuItem Then
            Dim view As GoView = GoContextMenu.FindView(CType(sender, MenuItem))
            view.EditCut()
        End If
    End Sub

    Friend Shared Sub Delete_Command(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is MenuItem Then
            Dim view As GoView = GoContextMenu.FindView(CType(sender, MenuItem))
            view.EditDelete()
        End If
    End Sub

    ''' <summary>
    ''' Only inputs that have a Go port and are flagged AutoLogic0 get a constant.
    ''' </summary>
    Friend Shared Sub InsertAutoLogic0s(ByVal graphDoc As BaslerGoDocument, ByVal logicBlock As LogicBlocksBase)

        For i As Integer = 0 To logicBlock.LogicBlockData.InputList.Count - 1
            Dim pointData As DeviceData.LogicElementData.ElementPointData = logicBlock.LogicBlockData.InputList(i)
            If pointData.HasGoPort AndAlso pointData.AutoLogic0 Then
                Dim blockInputPort As InputPort = logicBlock(pointData.PointName)
                InsertAutoLogic0(graphDoc, logicBlock, blockInputPort)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Insert automatic logic 0 
    ''' </summary>
    ''' <param name="graphDoc">base graph document</param>
    ''' <param name="logicBlock">logic component </param>
    ''' <param name="port">input port on logic component</param>
    Friend Shared Sub InsertAutoLogic0(ByVal graphDoc As BaslerGoDocument, ByVal logicBlock As LogicBlocksBase, ByVal port As InputPort)

        Dim variable As DeviceData.DeviceLogicVariables.DeviceLogicVariable = graphDoc.DeviceLogicVariables("AUTOLOGIC_0")
        Dim autoLogic0 As New LogicInOuts.FixedInput(variable)

        ' Places the constant 4 units left of the block, vertically centred on the port.
        ' Example: block Left 200, constant Width 40, port Top 100 and Height 10, and
        ' BoxHeight 20 give (156, 95).
        Dim newUpperLeft As PointF = New PointF(logicBlock.Left - autoLogic0.Width - 4.0F, port.Top + port.Height / 2.0F - autoLogic0.BoxHeight / 2.0F)
        autoLogic0.Position = newUpperLeft
        graphDoc.Add(autoLogic0)

        'Hook the auto constant to the block so the connection will follow
        LogicHelpers.AddObserverObject(graphDoc, logicBlock, autoLogic0)

        'Create the link between the auto constant and the input port into the block
        Dim link As New GraphLink(GraphLink.GraphLinkType.AutoLogic, False)
        ' The link is only added when SetupLink succeeds. Otherwise the constant stays in the
        ' document unconnected.
        If link.SetupLink(graphDoc, autoLogic0.OutputPortID, port.PartID) Then
            graphDoc.Add(link)
        End If
    End Sub

    Friend Shared Sub InsertStatusMarker(ByVal node As BaslerGoNode, ByVal logicBlock As GoRectangle, ByVal color As Color)

        ' Existing markers are removed first so repeated calls never stack crosses.
        If node.FindChild("DisabledLine1") IsNot Nothing Then
            RemoveStatusMarker(node)
        End If

        Dim line As GoStroke
        line = New GoStroke
        line.Pen = New Pen(color)
        line.PenWidth() = 3.0F
        ' Not selectable, so the marker line can never be selected on its own.
        line.Selectable = False
        line.AddPoint(logicBlock.Left, logicBlock.Top)
        ' The two strokes are the diagonals of logicBlock's rectangle and form an X.
        line.AddPoint(logicBlock.Left + logicBlock.Width, logicBlock.Top + logicBlock.Height)
        node.Add(line)
        ' RemoveStatusMarker finds the lines by these child names, so the names must stay the
        ' same in both places.
        node.AddChildName("DisabledLine1", line)

        line = New GoStroke
        line.Pen = New Pen(color)
        line.PenWidth() = 3.0F
        line.Selectable = False
        line.AddPoint(logicBlock.Left + logicBlock.Width, logicBlock.Top)
        line.AddPoint(logicBlock.Left, logicBlock.Top + logicBlock.Height)
        node.Add(line)
        node.AddChildName("DisabledLine2", line)
    End Sub

    Friend Shared Sub LockObject_Command(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is MenuItem Then
            Dim view As GoView = GoContextMenu.FindView(CType(sender, MenuItem))
            view.StartTransaction()

            '-------------------------------------------------------------------------------
            'NOTE:  The order the transactions happen in appears to be important to the PLC logic.
            '       The PLC logic uses "PartID" to reference inputs, but the graph link uses
            '       "portIDs" for the input port id.  Did not want to risk messing with this
            '       because links hooking inputs into the PLC logic are created based on the
            '       links end port ID found in the output port, so changing the PartID values
            '       in the inputs could get out of sync with the links.
            '       So, we are delaying UnLocking graph links until all of the other objects have
            '       been unlocked.
            '
            'Example of issue, Diagram with a Timer fed from the phyiscal input RIN4 and feeding into 
            'another device as a protection.  
            'If RIN4 is locked and then the link between RIN4 and the timer is locked/unlocked first 
            'and the timer object after, the protection fails to trip.  However, if the timer is unlocked
            'first all works as expected.  This issues is due to the PLC logic code using the PartID
            'to confirm its inputs and Partids appear to have issues when sorts are done based on their char ASCII
            'values, example "Part1" values is less than "PartA".  When the PLC logic does the data sort it is converting
            'in integers so values of 1,2,3... and then we get the alpha values.  For example, the link between the 
            'phyiscal contact and the timer has a "PartID" of "Part1" because of its automativ creation. The I01 part ID 
            'could be "PartA", since i01 is an alpha value this part id can be used.  If PartA is unlocked
            'first, before the link, the sort works as expected since Part1 will be found correctly.
            '-------------------------------------------------------------------------------

            Dim linksLockStatusChange As New ArrayList

            ' First pass: every lockable object in the selection other than a link is locked in
            ' selection order, and the selected links are collected.
            For Each go As GoObject In view.Selection
                If TypeOf go Is ILogicLockObject Then
                    If TypeOf go Is GraphLink Then
                        linksLockStatusChange.Add(go)
                    Else
                        CType(go, ILogicLockObject).LockObject()
                    End If
                End If
            Next

            ' Second pass: the collected links are locked only after every other
            ' selected object has been handled. Keep this order (see the note above).
            For lockCount As Integer = 0 To linksLockStatusChange.Count - 1
                CType(linksLockStatusChange.Item(lockCount), ILogicLockObject).LockObject()
            Next

            ' The whole lock runs in one named transaction, so it is undone as one step.
            view.FinishTransaction(MLString.ml_string(402, "Lock Object(s)"))
        End If
    End Sub

    ''' <summary>
    ''' Plain range check only. "Custom:" expressions are handled only by the overload that
    ''' takes an application option.
    ''' </summary>
    Friend Shared Function PLCCCIsIncludedInPLCCCRange(ByVal plcCCExpression As String, ByVal currentPLCCC As Integer) As Boolean
        Return ValueIncludedInRange(currentPLCCC, plcCCExpression)
    End Function

    Friend Shared Function PLCCCIsIncludedInPLCCCRange(ByVal plcCCExpression As String, ByVal currentPLCCC As Integer, ByVal applicationOption As String) As Boolean
        Dim valueIncluded As Boolean
        ' The prefix test is case-sensitive and needs "Custom:" at the very start.
        If plcCCExpression.StartsWith(CUSTOMQUALIFIER) Then
            valueIncluded = ValueIncludedCustomCheck(currentPLCCC, plcCCExpression, applicationOption)
        Else
            valueIncluded = ValueIncludedInRange(currentPLCCC, plcCCExpression)
        End If
        Return valueIncluded
    End Function

    Friend Shared Function ViewIDIncludedInViewIDRange(ByVal viewID As Integer, ByVal viewRange As String) As Boolean
        'convert the current device ID to an integer, evaluate it against the expression
        Return ValueIncludedInRange(viewID, viewRange)
    End Function

    Friend Shared Sub RemoveStatusMarker(ByVal node As BaslerGoNode)
        Dim marker As GoObject

        marker = node.FindChild("DisabledLine1")
        If marker IsNot Nothing Then
            node.Remove(marker)
            node.RemoveChildName("DisabledLine1")
        End If

        marker = node.FindChild("DisabledLine2")
        If marker IsNot Nothing Then
            node.Remove(marker)
            node.RemoveChildName("DisabledLine2")
        End If
    End Sub

    Friend Shared Sub SetupCutCopyContextMenuItems(ByVal contextMenu As GoContextMenu, ByVal view As GoView)
        ' One object: Cut needs both delete and copy rights, and Delete replaces Cut when only
        ' deletion is allowed. An empty selection adds no items.
        If (view.Selection.Count = 1) Then
            Dim soleSelection As GoObject = view.Selection.First
            If soleSelection.CanDelete AndAlso soleSelection.CanCopy Then
                contextMenu.MenuItems.Add(New MenuItem(MLString.ml_string(84, "Cut"), AddressOf Cut_Command))
            ElseIf soleSelection.CanDelete Then
                contextMenu.MenuItems.Add(New MenuItem(MLString.ml_string(299, "Delete"), AddressOf Delete_Command))
            End If
            If soleSelection.CanCopy Then
                contextMenu.MenuItems.Add(New MenuItem(MLString.ml_string(86, "Copy"), AddressOf Copy_Command))
            End If
        ElseIf view.Selection.Count > 1 Then
            ' Several objects: Cut is offered unless a locked object is selected in a
            ' protected document. Copy is always offered.
            If NoLockedObjects(view) Then
                contextMenu.MenuItems.Add(New MenuItem(MLString.ml_string(84, "Cut"), AddressOf Cut_Command))
            End If
            contextMenu.MenuItems.Add(New MenuItem(MLString.ml_string(86, "Copy"), AddressOf Copy_Command))
        End If
    End Sub

    Friend Shared Sub SetupLockUnlockContextMenuItems(ByVal contextMenu As GoContextMenu, ByVal view As GoView)
        ' A protected document gets no lock or unlock items at all.
        If Not CType(view.Document, BaslerGoDocument).LogicDocumentProtected Then
            'Check for any lockable objects
            Dim statusInfo As LockMenuItemStatus = GetLockMenuItemStatus(view)
            ' A separator is added only between existing items and at least one lock item.
            If contextMenu.MenuItems.Count > 0 Then
                If statusInfo.ShowLock OrElse statusInfo.ShowUnLock Then
                    contextMenu.MenuItems.Add(New MenuItem("-"))
                End If
            End If
            If statusInfo.ShowLock Then
                contextMenu.MenuItems.Add(New MenuItem(MLString.ml_string(402, "Lock Object(s)"), AddressOf LockObject_Command))
            End If
            If statusInfo.ShowUnLock Then
                contextMenu.MenuItems.Add(New MenuItem(MLString.ml_string(403, "UnLock Object(s)"), AddressOf UnLockObject_Command))
            End If
        End If
    End Sub

    Friend Shared Sub UnLockObject_Command(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is MenuItem Then
            Dim view As GoView = GoContextMenu.FindView(CType(sender, MenuItem))
            view.StartTransaction()
            ' Every lockable object in the selection is unlocked in selection order inside one
            ' named transaction.
            For Each go As GoObject In view.Selection
                If TypeOf go Is ILogicLockObject Then
                    CType(go, ILogicLockObject).UnLockObject()
                End If
            Next
            view.FinishTransaction(MLString.ml_string(403, "UnLock Object(s)"))
        End If
    End Sub


    ''' <summary>
    ''' Returns a fixed value per component mnemonic. Buffer, hardware OR, physical output,
    ''' physical output connector and off-page input/output give 1. Any mnemonic not listed
    ''' gives 0 and writes a console line. LCM is ByRef but only read.
    ''' </summary>
    Friend Shared Function LCMtoValidatePrimeNumber(ByRef LCM As LogicComponentMnemonics) As UInt32
        Select Case (LCM)
            Case LogicComponentMnemonics.AndGate
                Return 23
            Case LogicComponentMnemonics.Buffer
                Return 1
            Case LogicComponentMnemonics.Counter
                Return 131
            Case LogicComponentMnemonics.DropOutTimer
                Return 101
            Case LogicComponentMnemonics.HardwareOrGate
                Return 1
            Case LogicComponentMnemonics.NAndGate
                Return 53
            Case LogicComponentMnemonics.NOrGate
                Return 61
            Case LogicComponentMnemonics.NotGate
                Return 83
            Case LogicComponentMnemonics.OrGate
                Return 31
            Case LogicComponentMnemonics.PickupTimer
                Return 97
            Case LogicComponentMnemonics.ResetPriorityLatch
                Return 127
            Case LogicComponentMnemonics.SetPriorityLatch
                Return 113
            Case LogicComponentMnemonics.XNOrGate
                Return 71
            Case LogicComponentMnemonics.XOrGate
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
                System.Console.WriteLine(String.Format("Missing LCM {0} for validation of diagram with code.", LCM))
                Return 0
        End Select
    End Function
#End Region

#Region "Private Shared Methods"
    Private Shared Function GetLockMenuItemStatus(ByVal view As GoView) As LockMenuItemStatus
        ' Both flags start False. A mixed selection sets both, so Lock and UnLock can appear
        ' together. Objects that are not ILogicLockObject are ignored.
        Dim MenuItemStatus As New LockMenuItemStatus(False, False)

        For Each go As GoObject In view.Selection
            If TypeOf go Is ILogicLockObject Then
                If CType(go, ILogicLockObject).IsLocked Then
                    MenuItemStatus.ShowUnLock = True
                Else
                    MenuItemStatus.ShowLock = True
                End If
            End If
        Next

        Return MenuItemStatus
    End Function

    Private Shared Function NoLockedObjects(ByVal view As GoView) As Boolean
        ' Locks are only checked in a protected document. Otherwise this returns True even
        ' when locked objects are selected.
        If CType(view.Document, BaslerGoDocument).LogicDocumentProtected Then
            For Each go As GoObject In view.Selection
                If TypeOf go Is ILogicLockObject Then
                    If CType(go, ILogicLockObject).IsLocked Then
                        Return False
                    End If
                End If
            Next
        End If
        Return True
    End Function

    ''' <summary>
    ''' Components are comma-separated and any match wins. "n+" means n or more, "a-b" means a
    ''' to b inclusive, and anything else is an exact value. Example: "1-3,7,10+" includes 2, 7
    ''' and 12 but not 5. Values must be non-negative integers, since "-" is read as the range
    ''' separator. A bare "+" includes every value. Other text that CInt cannot convert throws.
    ''' </summary>
    Private Shared Function ValueIncludedInRange(ByVal checkValue As Integer, ByVal checkExpression As String) As Boolean
        Dim valueIncluded As Boolean = False

        'split the string by commas to get its component parts.
        Dim components() As String = checkExpression.Split(","c)
        For Each theComponent As String In components

            If theComponent.IndexOf(GREATER_THAN_SYMBOL) > -1 Then
                'this is a range where the end of the range is the largest on the ring.
                'So, get the "from" value by removing the + and then convert to an integer
                'and then check the "to" value is within the range
                Dim fromValue As Integer = If(theComponent.TrimEnd(GREATER_THAN_SYMBOL).Length = 0, Integer.MinValue, CInt(theComponent.TrimEnd(GREATER_THAN_SYMBOL)))
                ' There is no early return, so every component is still parsed after a match.
                If checkValue >= fromValue Then valueIncluded = True

            ElseIf theComponent.IndexOf(RANGE_SYMBOL) > -1 Then
                'Not to the end of the ring.
                'Get the indexes for the from and to
                'verify that the check value is between thes two indexes
                Dim fullRangeValues() As String = theComponent.Split(RANGE_SYMBOL)
                Dim fromValue As Integer = CInt(fullRangeValues(0))
                Dim toValue As Integer = CInt(fullRangeValues(1))
                If checkValue >= fromValue AndAlso checkValue <= toValue Then valueIncluded = True
            Else

                'must be a single value.  Convert and then compare
                Dim singleValueToCompare = CInt(theComponent)
                If checkValue = singleValueToCompare Then valueIncluded = True
            End If


        Next 'end of check expression
        Return valueIncluded
    End Function

    ''' <summary>
    ''' Ideally we want to keep the code common for everyone but part of a cleanup process we are trying to simplify.
    ''' Can't change everything at once.
    ''' Going to use an 'if' here with a hard-coded string for now.  Something better will be done when all other versions
    ''' are in sync
    ''' </summary>
    Private Shared Function ValueIncludedCustomCheck(ByVal checkValue As Integer, ByVal checkExpression As String,
                                                     ByVal applicationOption As String) As Boolean
        Dim valueIncluded As Boolean

        ' A null or empty application option never matches, whatever the expression.
        If String.IsNullOrEmpty(applicationOption) Then
            valueIncluded = False
            Return False
        End If

        'remove the qualifier
        checkExpression = checkExpression.Substring(Len(CUSTOMQUALIFIER))

        'Split the expression into different groups. If there is more than one group
        'it will be application specific.
        Dim groupArray() As String = checkExpression.Split(","c)
        'determine if there is an option entry
        Dim arrayLength As Integer = groupArray.Length

        ' Expected form after the prefix: "option:range" groups separated by commas,
        ' optionally ending with a "*:range" default. Groups are split on commas first, so a
        ' range part cannot hold a comma list. Example: "Custom:A:1-5,*:9" with option "A"
        ' includes 3 through the A group and 9 through the default.
        Dim valueExpression As String = String.Empty

        For i = 0 To arrayLength - 1
            ' Contains is a substring test, so option "A" also matches a group named "AB". A
            ' matching group that fails does not stop the search.
            If groupArray(i).Contains(applicationOption) Then
                valueExpression = groupArray(i).Split(":"c)(1)
                'Use the value expression to see if our value got a match
                If ValueIncludedInRange(checkValue, valueExpression) Then
                    valueIncluded = True
                    Return valueIncluded
                End If
            End If
        Next

        'key check, did the last value contain a *, if not and we haven't returned
        'any previous value, then we have an unexpected result.
        If Not groupArray(groupArray.Length - 1).Contains("*") Then
            valueIncluded = False
        Else
            ' The last group acts as a default only when it contains "*". Without it, an
            ' unmatched value is excluded.
            valueExpression = groupArray(groupArray.Length - 1).Split(":"c)(1)
            'The default entry decides when no option-specific entry matched
            valueIncluded = ValueIncludedInRange(checkValue, valueExpression)
        End If
        Return valueIncluded
    End Function
#End Region


#Region "Private Structures"
    Private Structure LockMenuItemStatus
        Public ShowLock As Boolean
        Public ShowUnLock As Boolean

        Sub New(ByVal lockVisible As Boolean, ByVal unLockVisible As Boolean)
            Me.ShowLock = lockVisible
            Me.ShowUnLock = unLockVisible
        End Sub
    End Structure
#End Region


#Region "Public Enums"
    ''' <summary>
    ''' Member order differs from TreeMarkerIndexEnum, so do not cast between the two enums.
    ''' </summary>
    Public Enum EnabledStatusEnum
        Disabled
        DisabledByDeviceStyleNumber
        DisabledByPLCCodeCCValue
        DisabledByDeviceSettings
        Enabled
        ' Leaves the status the PLC code CC range gave the item (see SetEnabledStatus).
        CCValue_Required
        ' Names the plug-ins use for the members above.
        AllConfigurations = DisabledByDeviceSettings
        CCRev1 = Disabled
        CCRev2 = Enabled
        FaultDisabled = DisabledByDeviceStyleNumber
        NA = DisabledByDeviceSettings
        BothPickupAndDropout = DisabledByDeviceSettings
        Hidden = DisabledByDeviceStyleNumber
        Visible_Disabled = DisabledByDeviceSettings
        Enabled_NotToggleable = Enabled
        Never = DisabledByDeviceStyleNumber
    End Enum

#End Region

#Region "Friend Enums"
    Friend Enum TreeMarkerIndexEnum
        None = 0
        Enabled
        DisabledByDeviceSettings
        DisabledByDeviceStyleNumber
        DisabledByPLCCodeCCValue
    End Enum
#End Region

End Class 'end of class
