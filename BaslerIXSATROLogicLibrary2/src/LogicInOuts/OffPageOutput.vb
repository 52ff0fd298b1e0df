' An off-page output node gives a signal a named exit on one page, so that off-page inputs on
' other pages can pick it up by the same name. A node created from tree data starts hidden and
' unnamed until SetOffPageName draws a name from the OffPageTracker, while a node read from XML
' keeps its saved name. Rename_Command records an OffPageNameChange inside an undo transaction.
' ChangeValue replays that hint on undo and redo, updating the tracker, the bean counter and the
' document's matching inputs. The context menu also lists the pages where the name is used and
' jumps to them.
Imports System.Drawing
Imports System.Xml

Imports Basler.Utilities
Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects.GraphLinkTools
Imports Basler.IXSATRO.LogicLibrary2.LogicComponents
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary2.DiagramData
Imports Basler.IXSATRO.LogicLibrary2.DeviceData
Imports Basler.IXSATRO.LogicLibrary2.DeviceData.DeviceLogicVariables
Imports Northwoods.Go

Namespace LogicInOuts

   <Serializable()> _
   Friend Class OffPageOutput
      Inherits LogicPassThruOutput

#Region "Construct and Initiate"

      ''' <summary>
      ''' The node is made hidden and given an empty point name here, and SetOffPageName must be
      ''' called afterwards to name it and make it visible. The tree data argument is not read.
      ''' </summary>
      Public Sub New(ByVal nodeData As LogicIOTreeNodeData)
         Me.Visible = False
         Dim logicVariable As New DeviceLogicVariable(String.Empty, LogicHelpers.EnabledStatusEnum.Enabled)
         Initialize(logicVariable, Nothing)
      End Sub

      Public Sub New(ByVal node As XmlNode)
         Dim logicVariable As New DeviceLogicVariable(XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*"), LogicHelpers.EnabledStatusEnum.Enabled)
         Initialize(logicVariable, node)
      End Sub

      ''' <summary>
      ''' Keeps the current name unless it is empty or the tracker already lists it as an output. In
      ''' either of those cases a fresh name from GetOffPageName replaces it. The box text is
      ''' refreshed and the node is shown in every case.
      ''' </summary>
      Public Sub SetOffPageName(ByVal offPageTracker As OffPageTracker)
         If _pointName = String.Empty OrElse offPageTracker.ContainsOutput(_pointName) Then
            _pointName = offPageTracker.GetOffPageName
         End If

         Me.RefreshInsideText(_pointName)
         Me.Visible = True
      End Sub

      ''' <summary>
      ''' The border turns red when the tracker reports zero inputs for this output's name; any
      ''' other count gives black. Undo recording is off meanwhile, so a colour change never becomes
      ''' an undo step.
      ''' </summary>
      Public Sub UpdateBorderColor()
         ' Turn off undo/redo
         Dim tm As Boolean = Document.SkipsUndoManager
         Document.SkipsUndoManager = True

         ' Get the doc
         Dim currentDoc As BaslerGoDocument = CType(Document, BaslerGoDocument)

         ' Get the Rectangle 
         Dim logicBlock As GoRectangle = CType(Me.FindChild("LogicBlock"), GoRectangle)

         'If there are no inputs for this output, make the border red. Otherwise, make it black
         If currentDoc IsNot Nothing AndAlso currentDoc.OffPageTracker.Item(_pointName).InputCount = 0 Then
            logicBlock.PenColor = Color.Red
         Else
            logicBlock.PenColor = Color.Black
         End If

         ' Turn back on undo/redo
         Document.SkipsUndoManager = tm
      End Sub

#End Region

#Region "Protected Overrides"

      Protected Overrides ReadOnly Property BoxColor() As System.Drawing.Color
         Get
            Return System.Drawing.Color.GreenYellow
         End Get
      End Property

      Protected Overrides Function GetInsideText() As String
         Return PointName
      End Function

      Protected Overrides Function GetTitleLines() As String()
         Return New String() {MLString.ml_string(441, "Off-Page Output")}
      End Function

      Protected Overrides Function GetToolTipText() As String
         Return MLString.ml_string(441, "Off-Page Output")
      End Function

      Protected Overrides ReadOnly Property LogicCompMnemonic() As BaslerMarkers.LogicComponentMnemonics
         Get
            Return BaslerMarkers.LogicComponentMnemonics.OffPageOutput
         End Get
      End Property

      Public Overrides ReadOnly Property LogicCompMnemonicText() As String
         Get
            Return "Off-Page Output"
         End Get
      End Property

      ''' <summary>
      ''' Handles undo and redo of the OffPageNameChange hint that Rename_Command records; every
      ''' other hint goes to the base class. For a rename from A to B, undo sets oldVal to A and
      ''' newVal to B, and redo swaps them.
      ''' </summary>
      Public Overrides Sub ChangeValue(ByVal e As Northwoods.Go.GoChangedEventArgs, ByVal undo As Boolean)
         If e.SubHint = BaslerSubHints.OffPageNameChange Then

            Dim currentDoc As BaslerGoDocument = CType(Document, BaslerGoDocument)
            Dim oldVal As String
            Dim newVal As String

            If undo = True Then
               oldVal = e.OldValue.ToString
               newVal = e.NewValue.ToString
            Else
               oldVal = e.NewValue.ToString
               newVal = e.OldValue.ToString
            End If

            ' The point name therefore ends as A after undo and as B after redo. The bean counter
            ' drops the name being left (B on undo) and adds the restored one (A on undo).
            Me._pointName = oldVal

            'Remove all the nodes from the bean counter so we can rebuild it, remove the old OffPageTracker Output
            'and then address the new output
            currentDoc.BeanCounter.LogicNodes.RemoveOffPageNode(newVal, DiagramData.LogicNodes.OffPageType.OffPageOutput)
            ' The tracker and the document's inputs receive the two names in the order shown, so
            ' undo and redo make the same calls with the names exchanged.
            currentDoc.OffPageTracker.RenameOffPageItem(oldVal, newVal)
            currentDoc.BeanCounter.LogicNodes.AddOffPageNode(oldVal, DiagramData.LogicNodes.OffPageType.OffPageOutput)

            'Rename all inputs of the this output
            currentDoc.RenameOffPageInputs(newVal, oldVal)

            ' Turn off undo/redo
            Dim tm As Boolean = currentDoc.SkipsUndoManager
            currentDoc.SkipsUndoManager = True

            ' These two hints are raised with undo recording off. They only refresh the off-page
            ' tree and the logic status, and they are not recorded inside the undo or redo being
            ' replayed.
            Me.Changed(BaslerSubHints.UpdateOffPageTreeArea, 0, Nothing, Nothing, 0, Nothing, Nothing)
            Me.Changed(BaslerSubHints.UpdateLogicStatus, 0, Nothing, Nothing, 0, Nothing, Nothing)

            ' Turn back on undo/redo
            currentDoc.SkipsUndoManager = tm

         Else
            MyBase.ChangeValue(e, undo)
         End If
      End Sub

      ''' <summary>
      ''' Returns False in simulation mode. The rename and where-used entries appear only when
      ''' exactly one object is selected.
      ''' </summary>
      Public Overrides Function OnContextClick(ByVal evt As Northwoods.Go.GoInputEventArgs, ByVal view As Northwoods.Go.GoView) As Boolean
         If SimulationMode = True Then Return False

         Dim cm As New Northwoods.Go.GoContextMenu(view)
         LogicHelpers.SetupCutCopyContextMenuItems(cm, view)

         If view.Selection.Count = 1 Then

            ' See if we can change the name of this part
            Dim isChangeable As Boolean = True

            ' Rename is withheld only when the node is locked and the document's logic is also
            ' protected; a lock alone still allows it.
            If IsLocked Then
               If DirectCast(view.Document, BaslerGoDocument).LogicDocumentProtected Then
                  isChangeable = False
               End If
            End If


            If isChangeable Then
               If cm.MenuItems.Count > 0 Then
                  cm.MenuItems.Add(New System.Windows.Forms.MenuItem("-"))
               End If

               cm.MenuItems.Add(New System.Windows.Forms.MenuItem(MLString.ml_string(442, "Rename Output"), AddressOf Rename_Command))

            End If

            ' Add the Where Used 
            Dim wuItems As List(Of OPWhereUsedTracker.OPWhereUsedItem) = DirectCast(Layer.Document, BaslerGoDocument).OffPageTracker.Item(Me._pointName).WhereUsed.WhereUsedItemsSorted

            ' Only add a seperator if the list has something in it
            If wuItems.Count > 0 AndAlso cm.MenuItems.Count > 0 Then
               cm.MenuItems.Add(New System.Windows.Forms.MenuItem("-"))
            End If

            ' cycle througn the list and add a menu item for each one
            For x As Integer = 0 To wuItems.Count - 1
               Dim thisItem As OPWhereUsedTracker.OPWhereUsedItem = wuItems.Item(x)

               ' A page that uses the name once is listed by its display name alone. More uses
               ' append the count, so three uses on a page shown as "Main" read "Main (3)". The
               ' Tag holds the view number for Change_Page.
               If thisItem.Count = 1 Then
                  cm.MenuItems.Add(New BaslerMenuItem(thisItem.LayerDisplayName, thisItem.LogicViewNumber.ToString, AddressOf Change_Page))
               Else
                  cm.MenuItems.Add(New BaslerMenuItem(String.Format("{0} ({1})", thisItem.LayerDisplayName, thisItem.Count.ToString), thisItem.LogicViewNumber.ToString, AddressOf Change_Page))
               End If
            Next

         End If

         LogicHelpers.SetupLockUnlockContextMenuItems(cm, view)

         cm.Show(view, evt.ViewPoint)

         Return True
      End Function

      Public Overrides ReadOnly Property UserPointName() As String
         Get
            Return String.Format(MLString.ml_string(443, "Off-Page Output ({0})"), PointName)
         End Get
      End Property

#End Region

#Region "Private Routines"

      ''' <summary>
      ''' Same page jump as on the input node: the view number in the Tag is raised as
      ''' TriggerViewChange with undo recording off, and the earlier setting is restored afterwards.
      ''' </summary>
      Protected Sub Change_Page(ByVal sender As Object, ByVal e As System.EventArgs)
         If TypeOf sender Is BaslerMenuItem Then
            Dim thisMenu As BaslerMenuItem = DirectCast(sender, BaslerMenuItem)

            ' Turn off undo/redo
            Dim tm As Boolean = Me.Document.SkipsUndoManager
            Document.SkipsUndoManager = True

            Me.Changed(BaslerSubHints.TriggerViewChange, 0, Nothing, Nothing, CInt(thisMenu.Tag.ToString), Nothing, Nothing)

            ' Turn back on undo/redo
            Document.SkipsUndoManager = tm
         End If
      End Sub

      ''' <summary>
      ''' The dialog opens in Rename mode with the tracker and the current name. Only an OK result
      ''' changes anything, and the Using block disposes the dialog either way.
      ''' </summary>
      Protected Sub Rename_Command(ByVal sender As Object, ByVal e As System.EventArgs)
         Dim opTracker As OffPageTracker = DirectCast(Layer.Document, BaslerGoDocument).OffPageTracker

         Dim opcInfo As OffPageConnectorInfo = _
            New OffPageConnectorInfo(OffPageConnectorInfo.OPCFormMode.Rename, opTracker)
         opcInfo.CurrentOffPageName = _pointName

         Using opci As OffPageConnectorInfo = opcInfo
            opci.ShowDialog()

            If opci.DialogResult = System.Windows.Forms.DialogResult.OK Then
               Document.UndoManager.StartTransaction()

               ' Update the logic component
               Dim oldName As String = _pointName
               Dim newName As String = opci.OffPageName

               ' The name and the box text change first. Then the OffPageNameChange hint carries
               ' the old and new names into the open transaction. That recorded hint is what
               ' ChangeValue later replays on undo and redo.
               _pointName = newName
               Me.RefreshInsideText(newName)

               Me.Changed(BaslerSubHints.OffPageNameChange, 0, oldName, Nothing, 0, newName, Nothing)

               Document.UndoManager.FinishTransaction(String.Format(MLString.ml_string(444, "Rename Off-Page Output to {0}"), newName))
            End If
         End Using

      End Sub
#End Region

   End Class

End Namespace
