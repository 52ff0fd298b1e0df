Imports System.Drawing
Imports System.Xml
Imports Northwoods.Go

Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Basler.Utilities

Namespace LogicComponents

    ''' <summary>
    ''' Free-text note on the diagram that can be locked against deletion while the document is
    ''' protected. It carries a hidden lock-status image under its text and saves itself as a Node
    ''' element.
    ''' </summary>
    <Serializable()> _
    Public Class CommentBlock
        Inherits GoComment
        Implements IGoObjectRefresh, ILogicComponent, ILogicLockObject
        Implements IXMLSaveState

#Region " Data Members "
        ''' <summary>
        ''' Set when a text change is seen and cleared on the next 1001 subhint, so the lock image
        ''' is rebuilt once per text edit rather than on every later bounds change.
        ''' </summary>
        Private _commentTextChanged As Boolean
        Private _layerIdentifier As String
        ''' <summary>
        ''' When True, ComputeBounds uses the base bounds, so the lock image counts toward them.
        ''' </summary>
        Private _printingObject As Boolean = False
#End Region

#Region "Properties"

        Public Property LayerIdentifier() As String
            Get
                Return _layerIdentifier
            End Get
            Set(ByVal value As String)
                _layerIdentifier = value
            End Set
        End Property

        ''' <summary>
        ''' Whether this object is printing, or being shown on screen.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PrintingObject() As Boolean
            Get
                Return _printingObject
            End Get
            Set(ByVal value As Boolean)
                _printingObject = value
            End Set
        End Property
#End Region

        Public Sub New()
            ' initially the comment text will be "Text".  we don't need to track
            ' change of _isNew since the "new" comment will be created with a
            ' description of the logic diagram
            Initialize()
        End Sub
        Public Sub New(ByVal node As XmlNode)
            Initialize(node)
        End Sub

#Region "GoComment Overrides"
        Public Overrides Function CanDelete() As Boolean
            If IsLockable Then
                Dim logicDoc As LogicGraphDocument = CType(Me.Document, LogicGraphDocument)
                ' Deletion is refused only when the document is protected and this block is
                ' locked; either one alone leaves the decision to the base class.
                If logicDoc.LogicDocumentProtected And _isLocked Then
                    Return False
                End If
                Return MyBase.CanDelete()
            End If
            Return MyBase.CanDelete()
        End Function

        Public Overrides Sub ChangeValue(ByVal e As GoChangedEventArgs, ByVal undo As Boolean)

            ' Lock and unlock are replayed by calling the opposite method on undo and the same
            ' method on redo.
            Select Case e.SubHint

                Case BaslerSubHints.LogicDiagramObjectLocked
                    If undo Then
                        UnLockObject()
                    Else
                        LockObject()
                    End If

                Case BaslerSubHints.LogicDiagramObjectUnLocked
                    If undo Then
                        LockObject()
                    Else
                        UnLockObject()
                    End If

                Case BaslerSubHints.BaslerCommentTextChanged
                    ' note - this will be our last recourse for making sure the
                    ' selection handles and lock image are updated!
                    If undo Then
                        ' The image is rebuilt with the undo manager skipped, so removing and
                        ' re-adding the child adds no records while an undo is running.
                        Dim oldSkipsUndoManager As Boolean = Document.SkipsUndoManager
                        Document.SkipsUndoManager = True

                        ' The child and its name entry must both go before InsertLockImage adds a
                        ' fresh image under the same name.
                        Dim img As GoImage = CType(FindChild("LockStatusImage"), GoImage)
                        Remove(img)
                        RemoveChildName("LockStatusImage")
                        InsertLockImage()

                        UpdateLockMarkerState()

                        Document.SkipsUndoManager = oldSkipsUndoManager
                    Else
                        ' On redo only the flag is set; the next 1001 subhint in Changed does the
                        ' rebuild.
                        _commentTextChanged = True
                    End If

                Case Else
                    MyBase.ChangeValue(e, undo)

            End Select

        End Sub

        ' changed() handles the actions that will occur when an object is resized or
        ' has any sort of modification made to it
        Public Overrides Sub Changed(ByVal subhint As Integer, ByVal oldI As Integer, ByVal oldVal As Object, ByVal oldRect As System.Drawing.RectangleF, ByVal newI As Integer, ByVal newVal As Object, ByVal newRect As System.Drawing.RectangleF)
            MyBase.Changed(subhint, oldI, oldVal, oldRect, newI, newVal, newRect)

            ' Text edits made during an undo are left to ChangeValue, which rebuilds the image
            ' directly.
            If subhint = BaslerSubHints.BaslerCommentTextChanged AndAlso _
                 Not Document.UndoManager.IsUndoing Then
                _commentTextChanged = True
            End If

            If (_commentTextChanged AndAlso subhint = 1001) Then
                ' DEF00829:
                ' when we receive the NewBounds event, we know that the objects bounds have been recomputed
                ' and we can assume that the text has been changed because it was triggered by
                ' ComponentTextChanged.  We don't want to react to subsequent bounds changes (selecting the
                ' object, scaling, moving, rubberband selecting it) because the text hasn't been changed.
                _commentTextChanged = False
                ' DEF00829 END

                Dim oldSkipUndoManager As Boolean = Document.SkipsUndoManager
                ' The flag is already cleared, so any Changed raised by the child removal and
                ' insertion below cannot take this branch again.
                Document.SkipsUndoManager = True

                ' Rebuilding, rather than moving, places the image at Top + Height + 4 using the
                ' height after the text change.
                Dim img As GoImage = CType(FindChild("LockStatusImage"), GoImage)
                Remove(img)
                RemoveChildName("LockStatusImage")
                InsertLockImage()

                ' InsertLockImage always creates the image hidden and unprintable; this restores
                ' whatever visibility the document asks for.
                UpdateLockMarkerState()

                Document.SkipsUndoManager = oldSkipUndoManager
            End If
        End Sub

        ''' <summary>
        ''' On screen the bounds are the union of every child except the lock image, so the image
        ''' hanging below the text does not enlarge the block. Example: text at (0,0,100,40) and the
        ''' image at (0,44,16,16) give (0,0,100,40).
        ''' </summary>
        Protected Overrides Function ComputeBounds() As System.Drawing.RectangleF

            If _printingObject Then Return MyBase.ComputeBounds()

            Dim bounds As RectangleF = New RectangleF
            Dim gotSomethingYet As Boolean = False

            For Each mchild As GoObject In Me.GetEnumerator()
                If Me.FindName(mchild) <> "LockStatusImage" Then
                    Dim cb As RectangleF = mchild.Bounds
                    If Not gotSomethingYet Then
                        bounds = cb
                        gotSomethingYet = True
                    Else
                        bounds = RectangleF.Union(bounds, cb)
                    End If
                End If
            Next

            ' With no child other than the lock image, the current Bounds are kept.
            If Not gotSomethingYet Then
                bounds = Me.Bounds
            End If

            Return bounds

        End Function

        Public Overrides Function CopyObject(ByVal env As GoCopyDictionary) As GoObject
            Dim newObj As CommentBlock = CType(MyBase.CopyObject(env), CommentBlock)
            ' A copy always starts unlocked, whatever the source's state, so its image is reset to
            ' match. The copy must carry a LockStatusImage child or the next line throws.
            newObj._isLocked = False

            ''''''''''''''''''''''''''''''''''''''''''
            ' Update the lock image name on the container
            Dim lockImage As GoImage = CType(newObj.FindChild("LockStatusImage"), GoImage)
            lockImage.Image = ResourceUtilities.GetEmbeddedImage("UnLocked.gif")
            ''''''''''''''''''''''''''''''''''''''''''

            Return newObj

        End Function

        Protected Overrides Function CreateLabel() As GoText
            ' Initialize sets this label to multiline and editable.
            Dim txt As New CommentBlockGoText()
            Return txt
        End Function

        Public Overrides Function OnContextClick(ByVal evt As Northwoods.Go.GoInputEventArgs, ByVal view As Northwoods.Go.GoView) As Boolean

            ' In a palette the click counts as handled but no menu is shown.
            If TypeOf view Is GoPalette Then Return True

            Dim cm As New GoContextMenu(view)
            Call LogicHelpers.SetupCutCopyContextMenuItems(cm, view)
            Call LogicHelpers.SetupLockUnlockContextMenuItems(cm, view)
            cm.Show(view, evt.ViewPoint)

            Return True
        End Function

#End Region

#Region "IGoObjectRefresh and ILogicComponent Interface Implementation"
        Public Sub GetUserChangeableSettings(ByVal list As System.Collections.Generic.List(Of LogicLibraryUserSetting), ByVal logicDescriptions As LogicDescriptionList) Implements IGoObjectRefresh.GetUserChangeableSettings
            ' Doesn't have any changeable settings
        End Sub

        ''' <summary>
        ''' Shows PartID in a label under the comment, or, when removeTestInfo is True, only removes
        ''' that label.
        ''' </summary>
        Public Sub RefreshTestInfo(Optional ByVal removeTestInfo As Boolean = False) Implements IGoObjectRefresh.RefreshTestInfo
            ' DEF01226:
            ' When setting the Text property of the Test Info GoText object do not allow the UndoManger to handle
            ' the change.
            ' Store the SkipsUndoManager
            Dim tmpUndoManagerState As Boolean = Me.Document.SkipsUndoManager

            ' Set SkipUndoManager to True
            Me.Document.SkipsUndoManager = True

            ' The outer Finally restores SkipsUndoManager whether or not the inner block fails.
            Try
                ' Do all changes for the RefreshTestInfo method
                Dim lblTestInfo As GoText

                Try
                    ' Set the SuspendUpdates to TRUE, for safety, when GoObjects are manipulated
                    Me.SuspendsUpdates = True

                    If removeTestInfo Then
                        ' Remove Test Info labels
                        Me.RemoveTestInfoLabel()
                    Else
                        ' Remove Test Info labels
                        Me.RemoveTestInfoLabel()

                        ' Check for Test Info label
                        lblTestInfo = CType(Me.FindChild("TestInfo"), GoText)

                        ' If the Test Info label does not exist, then add it to the GoComment
                        If lblTestInfo Is Nothing Then
                            ' The label was just removed, so this normally creates a fresh one
                            ' sized to the current Width and Height.
                            Me.AddTestInfoLabel()
                            lblTestInfo = CType(Me.FindChild("TestInfo"), GoText)
                        End If

                        ' Set the Part ID of the Component in the test info label
                        lblTestInfo.Text = PartID.ToString()

                        ' Set the visible value for the test info label
                        lblTestInfo.Visible = True
                    End If

                    ' Set the SuspendsUpdates to 'False' now that we are finished with manipulating
                    ' the GoObjects.
                    Me.SuspendsUpdates = False
                Catch ex As Exception
                End Try
            Finally
                ' Return the former state of the UndoManager
                Me.Document.SkipsUndoManager = tmpUndoManagerState
                ' DEF01226 END
            End Try
        End Sub

        Public Sub RefreshUserStrings(ByVal logicDescriptions As LogicDescriptionList) Implements IGoObjectRefresh.RefreshUserStrings
            ' Doesn't have user strings
        End Sub

        Public ReadOnly Property ComponentName() As String Implements ILogicComponent.ComponentName
            Get
                Return "Comment Block"
            End Get
        End Property

        ''' <summary>
        ''' Function to save the state of the ComponentBlock with the Logic Diagrams.
        ''' </summary>
        ''' <param name="xmlWriter">The current XMLTextWriter object.</param>
        ''' <remarks>This method will be called to allow each node associated with the ComponentBlock to
        ''' be able to save state.</remarks>
        Public Sub SaveObjectState(ByVal xmlWriter As System.Xml.XmlWriter, Optional ByVal testMode As Boolean = False) Implements IXMLSaveState.SaveObjectState

            'Start the "Node" element
            xmlWriter.WriteStartElement("Node")
            ' Write the "Type" attribute of the "Node" element
            xmlWriter.WriteAttributeString("Type", (50).ToString())

            ' TypeName is written only in test mode. Initialize reads back PartID, Locked,
            ' Comment, X and Y; a change to those names must be made in both places.
            If testMode Then
                ' Write the "TypeName" attribute of the "Node" element if we are in test mode
                xmlWriter.WriteAttributeString("TypeName", "Comment Block")
            End If


            'Write the "PartID" attribute of the "Node" element
            xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(Me.PartID))
            ' Write the "Locked" attributes of the "Node" element
            xmlWriter.WriteAttributeString("Locked", XmlConvert.ToString(_isLocked))
            ' Write the "X" attribute of the "Node" element
            xmlWriter.WriteAttributeString("X", XmlConvert.ToString(MyBase.Left))
            ' Write the "Y" attribute of the "Node" element
            xmlWriter.WriteAttributeString("Y", XmlConvert.ToString(MyBase.Top))
            ' Write the "Comment" attribute of the "Node" element
            xmlWriter.WriteAttributeString("Comment", MyBase.Text)


            'End the "Node" element
            xmlWriter.WriteEndElement()

        End Sub

#End Region

#Region "ILogicLockObject Interface Implementation"

        ''' <summary>
        ''' Determines if the implementing object is lockable.
        ''' </summary>
        ''' <remarks>Property Values:
        ''' True = The implementing object is lockable
        ''' False = The implementing object is not lockable.</remarks>
        Public ReadOnly Property IsLockable() As Boolean Implements ILogicLockObject.IsLockable
            Get
                ' Always True, so the IsLockable checks in CanDelete, LockObject and
                ' UpdateLockMarkerState always pass.
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Read from the Locked attribute on load and forced to False on copy.
        ''' </summary>
        Private _isLocked As Boolean
        ''' <summary>
        ''' Determins if the implementing object has been locked.
        ''' </summary>
        ''' <remarks>Property Values:
        ''' True = The implementing object has been locked
        ''' False = The implementing object has not been locked</remarks>
        Public ReadOnly Property IsLocked() As Boolean Implements ILogicLockObject.IsLocked
            Get
                Return _isLocked
            End Get
        End Property


        ''' <summary>
        ''' Method used to lock the object.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub LockObject() Implements ILogicLockObject.LockObject
            If (Not IsLockable) Then Exit Sub

            ' Only a real change swaps the image and raises the Locked hint; locking a block that
            ' is already locked does nothing.
            If Me._isLocked = False Then
                Me._isLocked = True

                ' The image swap skips the undo manager. The Changed call below carries the lock
                ' hint that ChangeValue replays on undo and redo.
                Dim sus As Boolean = Me.Document.SkipsUndoManager
                Me.Document.SkipsUndoManager = True

                Dim img As GoImage = CType(Me.FindChild("LockStatusImage"), GoImage)
                img.Image = ResourceUtilities.GetEmbeddedImage("Locked.gif")

                Me.Document.SkipsUndoManager = sus

                ' r stays an empty RectangleF; this hint carries no rectangles.
                Dim r As RectangleF
                Me.Changed(BaslerSubHints.LogicDiagramObjectLocked, 0, Nothing, r, 0, Nothing, r)
            End If
        End Sub

        ''' <summary>
        ''' Method used to UnLock the object.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub UnLockObject() Implements ILogicLockObject.UnLockObject
            ' Unlocking a block that is not locked does nothing and raises no hint.
            If Me._isLocked = True Then
                Me._isLocked = False

                Dim sus As Boolean = Me.Document.SkipsUndoManager
                Me.Document.SkipsUndoManager = True

                Dim img As GoImage = CType(Me.FindChild("LockStatusImage"), GoImage)
                img.Image = ResourceUtilities.GetEmbeddedImage("UnLocked.gif")

                Me.Document.SkipsUndoManager = sus

                Dim r As RectangleF
                Me.Changed(BaslerSubHints.LogicDiagramObjectUnLocked, 0, Nothing, r, 0, Nothing, r)
            End If
        End Sub

        ''' <summary>
        ''' Shows or hides the lock status image according to the document's setting.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub UpdateLockMarkerState() Implements ILogicLockObject.UpdateLockMarkerState

            ' A block that is not yet in a document has no setting to follow.
            If Me.Document Is Nothing Then Exit Sub
            If Not Me.IsLockable Then Exit Sub

            ' The document must be a LogicGraphDocument or the cast throws.
            Dim logicDoc As LogicGraphDocument = CType(Me.Document, LogicGraphDocument)
            Dim sus As Boolean = logicDoc.SkipsUndoManager
            logicDoc.SkipsUndoManager = True

            If logicDoc.LogicDocumentShowLockStatus Then
                Me.ShowLockStatus()
            Else
                Me.HideLockStatus()
            End If

            logicDoc.SkipsUndoManager = sus

        End Sub

        ''' <summary>
        ''' Method used to make the lock image invisible and not printable.
        ''' </summary>
        ''' <remarks></remarks>
        Protected Overridable Sub HideLockStatus()
            Dim img As GoImage = CType(Me.FindChild("LockStatusImage"), GoImage)
            img.Visible = False
            img.Printable = False

            ' Marks the bounds invalid so they are recomputed now that the image has changed.
            Me.InvalidBounds = True
        End Sub

        ''' <summary>
        ''' Method used to make the lock image visible and printable.
        ''' </summary>
        ''' <remarks></remarks>
        Protected Overridable Sub ShowLockStatus()
            Dim img As GoImage = CType(Me.FindChild("LockStatusImage"), GoImage)
            img.Visible = True
            img.Printable = True

            Me.InvalidBounds = True
        End Sub

#End Region

#Region "Private Methods"

        Private Sub AddTestInfoLabel()
            Dim testInfoLabel As New GoText
            ' A 15-unit strip directly under the text, as wide as the block. Example: a block at
            ' (10,20) sized 100x40 gets a label at (10,60,100,15).
            testInfoLabel.Bounds = New RectangleF(Left, Top + Height, Width, 15)
            testInfoLabel.Alignment = 16
            testInfoLabel.FontSize = 8
            ' Created hidden and unselectable; RefreshTestInfo sets its text and makes it visible.
            testInfoLabel.Visible = False
            testInfoLabel.Selectable = False
            Me.Add(testInfoLabel)
            Me.AddChildName("TestInfo", testInfoLabel)
        End Sub

        Private Sub Initialize(Optional ByVal node As XmlNode = Nothing)

            _isLocked = False

            Label.Multiline = True
            Label.Editable = True

            If node Is Nothing Then
                ' Remove the possibility of \n being interpreted as a return
                Text = String.Format(MLString.ml_string(128, "Logic{0}Comment Block"), Environment.NewLine)
            Else
                ' Missing attributes fall back to PartID -1, unlocked, "*ERROR*" text and position
                ' (0,0).
                PartID = XMLLogicFileRoutines.GetAttribute_Integer(node, "PartID", -1)
                _isLocked = XMLLogicFileRoutines.GetAttribute_Boolean(node, "Locked", False)
                Text = XMLLogicFileRoutines.GetAttribute_String(node, "Comment", "*ERROR*")
                Left = XMLLogicFileRoutines.GetAttribute_Single(node, "X", 0)
                Top = XMLLogicFileRoutines.GetAttribute_Single(node, "Y", 0)
            End If

            ' Added after Text and position are set, so the image is placed below the loaded text.
            InsertLockImage()

        End Sub

        Protected Sub InsertLockImage()
            Dim imageObj As New GoImage()
            With imageObj
                If Me._isLocked Then
                    .Image = ResourceUtilities.GetEmbeddedImage("Locked.gif")
                Else
                    .Image = ResourceUtilities.GetEmbeddedImage("UnLocked.gif")
                End If
                ' Placed 4 units below the bottom of the text. Example: Top 20 and Height 40 put
                ' it at Y 64.
                .Position = New PointF(Left, Top + Height + 4)
                .Selectable = False
                ' Starts hidden and unprintable; UpdateLockMarkerState decides whether it is
                ' shown.
                .Visible = False
                .Printable = False
            End With

            Me.Add(imageObj)
            Me.AddChildName("LockStatusImage", imageObj)
        End Sub

        Private Sub RemoveTestInfoLabel()
            Const COMPONENT_NUMBER_LABEL_NAME As String = "TestInfo"
            ' DEF00827:
            'Retrieve a COMPONENT NUMBER goobject if it exists
            Dim componentNumberEntry As GoObject
            ' Does nothing when no TestInfo child exists.
            componentNumberEntry = Me.FindChild(COMPONENT_NUMBER_LABEL_NAME)

            'Remove the COMPONENT NUMBER goobject if it exists
            If Not componentNumberEntry Is Nothing Then
                Me.Remove(componentNumberEntry)
                Me.RemoveChildName(COMPONENT_NUMBER_LABEL_NAME)
            End If
            ' DEF00827 END
        End Sub


#End Region

    End Class
End Namespace
