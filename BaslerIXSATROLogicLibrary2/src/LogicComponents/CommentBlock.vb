Imports System.Drawing
Imports System.Xml
Imports Northwoods.Go
Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary2.DeviceData
Imports Basler.Utilities

Namespace LogicComponents
    ''' <summary>
    ''' A comment block with a lock marker stored as a named child. Its lock state controls deletion
    ''' in a protected document and is saved with its text and position.
    ''' </summary>
    <Serializable()>
    Friend Class CommentBlock
        Inherits GoComment
        Implements IGoObjectRefresh
        Implements ISimulationObject
        Implements ILogicComponent
        Implements IXMLSaveState
        Implements ILogicLockObject
        ''' <summary>
        ''' Set by a user text change and cleared once subhint 1001 triggers the marker rebuild in
        ''' Changed.
        ''' </summary>
        Private _commentTextChanged As Boolean
        Public Property LayerIdentifier As String
        ''' <summary>
        ''' When True, ComputeBounds includes the lock marker.
        ''' </summary>
        Public Property PrintingObject As Boolean = False
        Public Sub New()
            Initialize()
        End Sub
        Public Sub New(ByVal node As XmlNode)
            Initialize(node)
        End Sub
        Public Overrides Function CanDelete() As Boolean
            If Me.IsLockable Then
                ' Deletion is refused only when the document is protected and this block is
                ' locked; in every other case the base class decides.
                If CType(Document, BaslerGoDocument).LogicDocumentProtected And _isLocked Then
                    Return False
                End If
            End If
            Return MyBase.CanDelete()
        End Function
        Public Overrides Sub ChangeValue(ByVal e As GoChangedEventArgs, ByVal undo As Boolean)
            Select Case e.SubHint
                Case BaslerSubHints.LogicDiagramObjectLocked
                    If undo Then
                        Me.UnLockObject()
                    Else
                        Me.LockObject()
                    End If
                    ' Return keeps the custom subhints away from the base ChangeValue.
                    Return
                Case BaslerSubHints.LogicDiagramObjectUnLocked
                    If undo Then
                        Me.LockObject()
                    Else
                        Me.UnLockObject()
                    End If
                    Return
                Case BaslerSubHints.BaslerCommentTextChanged
                    If undo Then
                        ' Setting SkipsUndoManager so the Changed will not be added to the UndoStack when undoing.'
                        '       The UndoStack just had this Changed removed. Do not add anything to the redo stack'
                        '       until a user initiated change happens'
                        Dim saveSkipsUndoManager = Document.SkipsUndoManager
                        Document.SkipsUndoManager = True
                        '   if a comment block was cut from the clipboard, then pasted back in, 
                        ' the undoing the paste will cause a sub hint of LogicDiagramObjectUnlocked.  The paste
                        ' has code that for comment blocks to just put the lock status pointer at the top left
                        ' of the comment block instead of waiting for the BaslerCommentTextChanged subhint and then
                        ' reinstate the lock status pointer as undone.  Therefore, changed text needs to be set as 
                        ' undone before the lock status pointer is removed
                        Dim lockMarker As GoImage = CType(FindChild("LockStatusImage"), GoImage)
                        ' The marker is rebuilt rather than moved: InsertLockImage places it under
                        ' the block's current Left, Top and Height, so an edited text size gets a
                        ' matching marker position.
                        Me.Remove(lockMarker)
                        Me.RemoveChildName("LockStatusImage")
                        Me.InsertLockImage()
                        ' InsertLockImage always creates the marker hidden, so this call must
                        ' follow it to restore visibility from the document's show-lock-status
                        ' setting.
                        UpdateLockMarkerState()
                        ' Restore the caller's setting instead of forcing False, so an outer
                        ' caller that is already skipping undo keeps doing so.
                        Document.SkipsUndoManager = saveSkipsUndoManager
                    Else
                        ' Wait for sub hint 1001 for changed to repaint comment block
                        _commentTextChanged = True
                    End If
                    Return
            End Select
            MyBase.ChangeValue(e, undo)
        End Sub
        Public Overrides Sub Changed(ByVal subhint As Integer, ByVal oldI As Integer, ByVal oldVal As Object, ByVal oldRect As System.Drawing.RectangleF,
                                     ByVal newI As Integer, ByVal newVal As Object, ByVal newRect As System.Drawing.RectangleF)
            MyBase.Changed(subhint, oldI, oldVal, oldRect, newI, newVal, newRect)
            If subhint = BaslerSubHints.BaslerCommentTextChanged Then
                ' During undo, ChangeValue rebuilds the marker itself, so the deferred rebuild is
                ' only armed for user edits and redo.
                If Document.UndoManager.IsUndoing = False Then
                    _commentTextChanged = True
                End If
            End If
            If _commentTextChanged Then
                ' The flag stays set across other subhints and is consumed only when subhint 1001
                ' arrives.
                If subhint = 1001 Then
                    ' if comment was cut from the clipboard and then pasted back in, the undoing the paste will cause 
                    ' a sub hint of LogicDiagramObjectUnlocked.  The paste has code that for comment blocks to just put the lock 
                    ' status pointer at the top left of the comment block instead of waiting for the BaslerCommentTextChanged 
                    ' subhint and then reinstate the lock status 
                    _commentTextChanged = False
                    Dim saveSkipsUndoManager = Document.SkipsUndoManager
                    Document.SkipsUndoManager = True
                    Dim lockMarker As GoImage = CType(FindChild("LockStatusImage"), GoImage)
                    Me.Remove(lockMarker)
                    Me.RemoveChildName("LockStatusImage")
                    Me.InsertLockImage()
                    ' make sure currently loaded lock markers have the current lock or unlock image
                    UpdateLockMarkerState()
                    Document.SkipsUndoManager = saveSkipsUndoManager
                End If
            End If
        End Sub
        ''' <summary>
        ''' Outside printing, the lock marker is left out of the bounds. Example: Top 100 and Height
        ''' 40 put the marker at Y 144, yet the bounds still end at 140, so the marker does not
        ''' enlarge the selection or move area.
        ''' </summary>
        Protected Overrides Function ComputeBounds() As System.Drawing.RectangleF
            If PrintingObject Then
                Return MyBase.ComputeBounds()
            Else
                Dim r As RectangleF = New RectangleF()
                Dim any As Boolean = False
                For Each o As GoObject In Me
                    If Me.FindName(o) <> "LockStatusImage" Then
                        Dim b As RectangleF = o.Bounds
                        If any Then
                            r = RectangleF.Union(r, b)
                        Else
                            r = b
                            any = True
                        End If
                    End If
                Next
                ' This also covers an empty group, where the union loop never runs.
                If Not any Then
                    ' if no objects other than the lock status image, use the bounds of the block
                    r = Me.Bounds
                End If
                Return r
            End If    ' not printing
        End Function
        Public Overrides Function CopyObject(ByVal env As GoCopyDictionary) As GoObject
            Dim newCommentBlock = CType(MyBase.CopyObject(env), CommentBlock)
            ' Every copy starts unlocked with the unlocked image, whatever the source's state, so
            ' pasting a locked block gives an unlocked one.
            newCommentBlock._isLocked = False
            Dim lockMarker = CType(newCommentBlock.FindChild("LockStatusImage"), GoImage)
            lockMarker.Image = ResourceUtilities.GetEmbeddedImage("UnLocked.gif")
            Return newCommentBlock
        End Function
        Protected Overrides Function CreateLabel() As GoText
            Return New CommentBlockGoText()
        End Function
        Public Overrides Function OnContextClick(ByVal evt As GoInputEventArgs, ByVal view As GoView) As Boolean
            ' Right clicking in simulation mode should not be able to pick up a logic diagram object, 
            'so don't show the context menu
            If SimulationMode Then
                ' Returning False means no menu is shown while simulating.
                Return False
            End If
            ' if this (block) is in a palette use default method of doing nothing.
            ' Otherwise, can cut / copy or lock / unlock the selected block(s)
            If TryCast(view, GoPalette) IsNot Nothing Then
                ' Returning True marks the click handled inside a palette without showing a menu.
                Return True
            End If
            Dim contextMenu As New GoContextMenu(view)

            ' Setup cut and copy options
            LogicHelpers.SetupCutCopyContextMenuItems(contextMenu, view)
            'Setup lock\unlock options
            LogicHelpers.SetupLockUnlockContextMenuItems(contextMenu, view)
            contextMenu.Show(view, evt.ViewPoint)
            Return True
        End Function
        Public Sub GetUserChangeableSettings(ByVal list As System.Collections.Generic.List(Of LogicLibraryUserSetting), ByVal logicUserSettings As LogicUserSettings) Implements IGoObjectRefresh.GetUserChangeableSettings
            ' Comment block has no user properties
        End Sub
        Public Sub RefreshTestInfo(Optional ByVal removeTestInfo As Boolean = False) Implements IGoObjectRefresh.RefreshTestInfo
            ' Comment block does not display in the logic object library so nothing to do here
        End Sub
        Public Sub RefreshUserStrings(ByVal logicUserSettings As LogicUserSettings) Implements IGoObjectRefresh.RefreshUserStrings
            ' not used for Comment block
        End Sub
        Public ReadOnly Property ComponentName As String Implements ILogicComponent.ComponentName
            Get
                Return "Comment Block"
            End Get
        End Property
        Public Property SimulationMode As Boolean Implements ISimulationObject.SimulationMode
        Public Sub InitializeOutputPorts(ByVal inputStates As System.Collections.Generic.Dictionary(Of String, Boolean)) Implements ISimulationObject.InitializeOutputPorts
            ' No connections, nothing to do for RunOnce
        End Sub
        Public Sub InputPortLogicStateChanged(ByVal inputName As String, ByVal newLogicState As Boolean) Implements ISimulationObject.InputPortLogicStateChanged

            ' No ports on a Comment Block
        End Sub
        Public Sub ProcessNode() Implements ISimulationObject.ProcessNode
            ' no logic used on a Comment Block
        End Sub
        Public Sub SaveObjectState(ByVal xmlWriter As System.Xml.XmlWriter, Optional ByVal testMode As Boolean = False) Implements IXMLSaveState.SaveObjectState
            xmlWriter.WriteStartElement("Node")
            xmlWriter.WriteAttributeString("Type", (50).ToString())
            If testMode Then
                ' TypeName is written only in test mode.
                xmlWriter.WriteAttributeString("TypeName", ComponentName)
            End If
            xmlWriter.WriteAttributeString("PartID", System.Xml.XmlConvert.ToString(PartID))
            xmlWriter.WriteAttributeString("Locked", System.Xml.XmlConvert.ToString(_isLocked))
            ' during saves, get document value of X and Y
            xmlWriter.WriteAttributeString("X", System.Xml.XmlConvert.ToString(DiagramScaler.GetSaveValue(Left)))
            xmlWriter.WriteAttributeString("Y", System.Xml.XmlConvert.ToString(DiagramScaler.GetSaveValue(Top)))
            xmlWriter.WriteAttributeString("Comment", Text)
            xmlWriter.WriteEndElement()
        End Sub
        Dim _isLocked As Boolean = False
        Public ReadOnly Property IsLockable As Boolean Implements ILogicLockObject.IsLockable
            Get
                Return True
            End Get
        End Property
        Public ReadOnly Property IsLocked As Boolean Implements ILogicLockObject.IsLocked
            Get
                Return _isLocked
            End Get
        End Property
        Public Sub LockObject() Implements ILogicLockObject.LockObject
            ' A repeated lock is a no-op and raises no Changed, so no duplicate undo record is
            ' made.
            If Me.IsLockable AndAlso Not _isLocked Then
                _isLocked = True
                Dim saveSkipsUndoManager = Document.SkipsUndoManager
                ' The image swap is kept out of undo; only the Locked subhint below is recorded,
                ' and ChangeValue replays the whole lock from it.
                Document.SkipsUndoManager = True
                Dim lockMarker = CType(FindChild("LockStatusImage"), GoImage)
                lockMarker.Image = ResourceUtilities.GetEmbeddedImage("Locked.gif")
                Document.SkipsUndoManager = saveSkipsUndoManager
                ' Records the lock subhint, which ChangeValue maps back to UnLockObject on undo
                ' and LockObject on redo.
                Changed(BaslerSubHints.LogicDiagramObjectLocked, 0, Nothing, New RectangleF, 0, Nothing, New RectangleF)
            End If
        End Sub
        Public Sub UnLockObject() Implements ILogicLockObject.UnLockObject
            ' Unlock checks only the current state, not IsLockable.
            If _isLocked Then
                _isLocked = False
                Dim saveSkipsUndoManager = Document.SkipsUndoManager
                Document.SkipsUndoManager = True
                Dim lockMarker = CType(FindChild("LockStatusImage"), GoImage)
                lockMarker.Image = ResourceUtilities.GetEmbeddedImage("UnLocked.gif")
                Document.SkipsUndoManager = saveSkipsUndoManager
                Changed(BaslerSubHints.LogicDiagramObjectUnLocked, 0, Nothing, New RectangleF, 0, Nothing, New RectangleF)
            End If
        End Sub
        Public Sub UpdateLockMarkerState() Implements ILogicLockObject.UpdateLockMarkerState
            ' With no document yet there is no show-lock-status setting to read, so the marker
            ' keeps whatever visibility it has.
            If Not (Me.Document Is Nothing) AndAlso Me.IsLockable Then
                Dim baslerLogicDiagram = CType(Me.Document, BaslerGoDocument)
                Dim saveSkipsUndoManager As Boolean = baslerLogicDiagram.SkipsUndoManager
                baslerLogicDiagram.SkipsUndoManager = True
                If baslerLogicDiagram.LogicDocumentShowLockStatus Then
                    Me.ShowLockStatus()
                Else
                    Me.HideLockStatus()
                End If
                baslerLogicDiagram.SkipsUndoManager = saveSkipsUndoManager
            End If
        End Sub
        Protected Overridable Sub HideLockStatus()
            Dim t As GoObject = CType(Me.FindChild("LockStatusImage"), GoImage)
            t.Visible = False
            t.Printable = False
            ' Bounds are recomputed after the visibility change; when not printing, ComputeBounds
            ' ignores the marker anyway.
            Me.InvalidBounds = True
        End Sub
        Protected Overridable Sub ShowLockStatus()
            Dim t As GoObject = CType(Me.FindChild("LockStatusImage"), GoImage)
            t.Visible = True
            t.Printable = True
            Me.InvalidBounds = True
        End Sub

#Region "My Functions"
        Private Sub AddTestInfoLabel()
            Dim testInfoBlock As New GoText()
            testInfoBlock.Bounds = New RectangleF(Left, Top + Height, Width, 15)
            testInfoBlock.Alignment = 16
            testInfoBlock.FontSize = 8
            testInfoBlock.Visible = False
            testInfoBlock.Selectable = False
            Me.Add(testInfoBlock)
            Me.AddChildName("TestInfo", testInfoBlock)
        End Sub

        Private Sub Initialize(Optional ByVal node As XmlNode = Nothing)
            ' Reset before loading so an absent Locked attribute leaves the block unlocked.
            _isLocked = False
            Label.Multiline = True
            Label.Editable = True

            If node Is Nothing Then
                ' Not being loaded from a file
                Me.Text = String.Format(MLString.ml_string(263, "Logic{0}Comment Block"), Environment.NewLine)
            Else
                ' Missing attributes fall back to PartID -1, unlocked, text "*ERROR*", and
                ' position 0,0.
                PartID = XMLLogicFileRoutines.GetAttribute_Integer(node, "PartID", -1)
                _isLocked = XMLLogicFileRoutines.GetAttribute_Boolean(node, "Locked", False)
                Me.Text = XMLLogicFileRoutines.GetAttribute_String(node, "Comment", "*ERROR*")
                Me.Left = DiagramScaler.GetScaledValue(XMLLogicFileRoutines.GetAttribute_Single(node, "X", 0.0F))
                Me.Top = DiagramScaler.GetScaledValue(XMLLogicFileRoutines.GetAttribute_Single(node, "Y", 0.0F))
            End If
            ' Called last so the marker is placed under the loaded position and size and uses the
            ' loaded lock state.
            InsertLockImage()
        End Sub

        Protected Sub InsertLockImage()
            Dim goIconImage = New GoImage()
            With goIconImage
                If _isLocked Then
                    .Image = ResourceUtilities.GetEmbeddedImage("Locked.gif")
                Else
                    .Image = ResourceUtilities.GetEmbeddedImage("UnLocked.gif")
                End If
                ' Four units below the bottom-left corner. Example: Left 10, Top 20, Height 30
                ' gives (10, 54).
                .Position = New PointF(Left, Top + Height + 4)
                .Selectable = False
                ' Any caller of InsertLockImage must follow it with UpdateLockMarkerState if the
                ' marker is to be shown.
                .Visible = False ' not visible till the lock status display is checked
                .Printable = False
            End With
            Me.Add(goIconImage)
            ' Every lookup uses this child name, so a rebuild must remove the old name before
            ' inserting a new marker.
            AddChildName("LockStatusImage", goIconImage)
        End Sub

        Private Sub RemoveTestInfoLabel()
            ' remove the previously added Test Info block
            Dim testInfoObj As GoObject = Me.FindChild("TestInfo")
            If testInfoObj IsNot Nothing Then
                Remove(testInfoObj)
                Me.RemoveChildName("TestInfo")
            End If
        End Sub
#End Region

    End Class
End Namespace
