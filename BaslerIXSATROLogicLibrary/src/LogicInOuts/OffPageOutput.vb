' Represents the sending end of an off-page link: a pass-thru output whose point name is shared
' with OffPageInput elements and tracked in the document's OffPageTracker. A new or copied output
' stays hidden until SetOffPageName gives it a name no other output holds, then shows it.
' Rename_Command records an OffPageNameChange inside an undo transaction, and ChangeValue replays
' that record on undo and redo, updating both trackers and the matching inputs. UpdateBorderColor
' and the context menu read the tracker to flag outputs with no inputs and to list the pages using
' the name.
Imports System.Xml
Imports System.Drawing
Imports Northwoods.Go
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects

Namespace LogicInOuts

  <Serializable()> _
Public Class OffPageOutput
    Inherits LogicPassThruOutput

#Region " Constructors "

    ''' <summary>
    ''' Constructor that builds a brand new deal.
    ''' </summary>
    ''' <param name="nodeData"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal nodeData As LogicIOTreeNodeData)
      Dim logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem

      ' Stays hidden with an empty name until SetOffPageName runs; the empty name is what makes
      ' SetOffPageName request a fresh one.
      Visible = False
      logicVariableItem = New DeviceLogicVariableList.DeviceLogicVariableItem(String.Empty, LogicHelpers.LogicElementEnabledStatusEnum.Enabled)
      Initialize(logicVariableItem)
    End Sub

    ''' <summary>
    ''' Constructor that builds a deal from XML file info.
    ''' </summary>
    ''' <param name="node"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal node As XmlNode)
      Dim logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem

      ' Unlike the tree-node constructor, this one keeps the saved name and does not hide the
      ' element.
      logicVariableItem = New DeviceLogicVariableList.DeviceLogicVariableItem(XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*"), LogicHelpers.LogicElementEnabledStatusEnum.Enabled)
      Initialize(logicVariableItem, node)
    End Sub

#End Region

#Region " Public Methods "

    Public Sub SetOffPageName(ByVal offPageTracker As OffPageCollection)

      ' A fresh name is requested when none is set or when an output already holds this one, as
      ' with a pasted copy that kept its source's name; a name held only by inputs is kept.
      If (_pointName = String.Empty OrElse offPageTracker.ContainsOutput(_pointName)) Then
        _pointName = offPageTracker.GetOffPageName()
      End If
      RefreshInsideText(_pointName)

      Visible = True

    End Sub

    Public Sub UpdateBorderColor()
      Dim doc As LogicGraphDocument = CType(Document, LogicGraphDocument)
      Dim logicBlock As GoRectangle = CType(FindChild("LogicBlock"), GoRectangle)
      If Not (doc Is Nothing) Then
        ' Red marks an output whose tracker entry counts zero inputs; any other count, or no
        ' owning document, leaves the border black.
        If (doc.OffPageTracker.Item(_pointName).InputCount = 0) Then
          logicBlock.PenColor = Color.Red
          Return
        End If
      End If
      logicBlock.PenColor = Color.Black
    End Sub

#End Region

#Region " Readonly Properties "

    Protected Overrides ReadOnly Property BoxColor() As System.Drawing.Color
      Get
        Return Color.GreenYellow
      End Get
    End Property

    Protected Overrides Function GetInsideText() As String
      Return PointName
    End Function

    Protected Overrides Function GetTitleLines() As String()
      Dim strArr As String()

      ReDim strArr(0)
      strArr(0) = MLString.ml_string(353, "Off-Page Output")

      Return strArr
    End Function

    Protected Overrides Function GetToolTipText() As String
      Return MLString.ml_string(353, "Off-Page Output")
    End Function

    Protected Overrides ReadOnly Property LogicCompMnemonic() As LogicComponentMnemonics
      Get
        Return LogicComponentMnemonics.OffPageOutput
      End Get
    End Property

    Public Overrides ReadOnly Property LogicCompMnemonicText() As String
      Get
        Return "Off-Page Output"
      End Get
    End Property

    Public Overloads Overrides Sub ChangeValue(ByVal e As GoChangedEventArgs, ByVal undo As Boolean)
      Select Case e.SubHint
        Case BaslerSubHints.OffPageNameChange
          Dim doc As LogicGraphDocument = CType(Document, LogicGraphDocument)
          Dim oldName As String
          Dim newName As String
          ' Rename_Command stores the name being left as OldValue and the chosen name as NewValue,
          ' so oldName here ends up as the name to apply and newName as the name being dropped.
          ' Example: renaming A to B and then undoing gives oldName A and newName B, so _pointName
          ' returns to A.
          If (undo = True) Then
            oldName = e.OldValue.ToString
            newName = e.NewValue.ToString
          Else
            oldName = e.NewValue.ToString
            newName = e.OldValue.ToString
          End If
          _pointName = oldName

          ' The node tracker drops the name being left and gains the applied one, with the
          ' off-page tracker entry renamed between the two calls.
          doc.BeanCounter.NodeTracker.RemoveOffPageNode(newName, NodeTrackerCollection.OffPageType.OffPageOutput)
          doc.OffPageTracker.RenameOffPageItem(oldName, newName)
          doc.BeanCounter.NodeTracker.AddOffPageNode(oldName, NodeTrackerCollection.OffPageType.OffPageOutput)

          ' Matching inputs are relabelled from the dropped name to the applied one.
          doc.RenameOffPageInputs(newName, oldName)
          Dim saveSkipsUndoManager As Boolean = doc.SkipsUndoManager
          ' The refresh notifications are sent with undo recording suspended so they do not become
          ' undo steps of their own; the previous setting is restored afterwards.
          doc.SkipsUndoManager = True
          Changed(BaslerSubHints.UpdateOffPageTreeArea, 0, Nothing, Nothing, 0, Nothing, Nothing)
          Changed(BaslerSubHints.UpdateLogicStatus, 0, Nothing, Nothing, 0, Nothing, Nothing)
          doc.SkipsUndoManager = saveSkipsUndoManager
        Case Else
          MyBase.ChangeValue(e, undo)
      End Select
    End Sub

    ''' <summary>
    ''' Copies this object into a new object.
    ''' </summary>
    ''' <param name="env"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function CopyObject(ByVal env As Northwoods.Go.GoCopyDictionary) As Northwoods.Go.GoObject
      Dim newObj As OffPageOutput

      'We do not want these OffPageOutput items to be visible if we are pasting or dragging or duplicating them.
      newObj = CType(MyBase.CopyObject(env), OffPageOutput)
      If (Not (newObj Is Nothing)) Then
        ' SetOffPageName later shows the copy after replacing its name, because the tracker
        ' already holds the source's name as an output.
        newObj.Visible = False
      End If

      Return newObj
    End Function

    ''' <summary>
    ''' Does the necessary things when someone right clicks on this item.
    ''' </summary>
    ''' <param name="evt"></param>
    ''' <param name="view"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function OnContextClick(ByVal evt As Northwoods.Go.GoInputEventArgs, ByVal view As Northwoods.Go.GoView) As Boolean
      Dim contextMenu As New GoContextMenu(view)

      LogicHelpers.SetupCutCopyContextMenuItems(contextMenu, view)

      'If we have exactly 1 selected item we will add rename item to context menu
      If (view.Selection.Count = 1) Then

        'Can we rename item?
        Dim allowRenaming As Boolean = True

        ' Renaming is refused only when the element is locked and the document is protected;
        ' either condition alone still allows it.
        If (Me.IsLocked AndAlso CType(view.Document, LogicGraphDocument).LogicDocumentProtected) Then
          allowRenaming = False
        End If

        If (allowRenaming = True) Then
          ' A separator is added only after existing entries, so the menu never starts with one.
          If (contextMenu.MenuItems.Count > 0) Then
            contextMenu.MenuItems.Add(New System.Windows.Forms.MenuItem("-"))
          End If
          contextMenu.MenuItems.Add(New System.Windows.Forms.MenuItem(MLString.ml_string(351, "Rename Output"), New EventHandler(AddressOf Rename_Command)))
        End If

        Dim offPageTracker As OffPageCollection = CType(Layer.Document, LogicGraphDocument).OffPageTracker
        Dim whereUsed As OPWhereUsedCollection = offPageTracker.Item(_pointName).WhereUsed
        Dim sortedWhereUsed As System.Collections.ArrayList = whereUsed.WhereUsedItemsSorted
        Dim layerID As Integer
        Dim item As OPWhereUsedCollection.OPWhereUsedItem

        If sortedWhereUsed.Count > 0 Then
          If (contextMenu.MenuItems.Count > 0) Then
            contextMenu.MenuItems.Add(New System.Windows.Forms.MenuItem("-"))
          End If
        End If

        ' layerID is only a list index. Each entry is labelled with the layer's display name, plus
        ' its use count in parentheses when that count is not 1 (a count of 3 on layer Main gives
        ' Main (3)), and carries the view number as its tag for Change_Page.
        For layerID = 0 To sortedWhereUsed.Count - 1
          item = CType(sortedWhereUsed.Item(layerID), OPWhereUsedCollection.OPWhereUsedItem)
          If (item.Count = 1) Then
            contextMenu.MenuItems.Add(New Utilities.BaslerMenuItem(item.layerDisplayName, item.LogicViewNumber.ToString, New System.EventHandler(AddressOf Change_Page)))
          Else
            contextMenu.MenuItems.Add(New Utilities.BaslerMenuItem(String.Format("{0} ({1})", item.layerDisplayName, item.Count.ToString), item.LogicViewNumber.ToString, New System.EventHandler(AddressOf Change_Page)))
          End If
        Next

      End If

      LogicHelpers.SetupLockUnlockContextMenuItems(contextMenu, view)

      contextMenu.Show(view, evt.ViewPoint)
      Return True
    End Function

    Public Overrides ReadOnly Property UserPointName() As String
      Get
        Dim reString As String = "Off-Page Output (" & PointName & ")"
        Return reString
      End Get
    End Property
    Protected Sub Change_Page(ByVal sender As Object, ByVal e As EventArgs)

      ' CInt parses the view number stored in the tag by OnContextClick and passes it as the new
      ' index of a TriggerViewChange, sent with undo recording off so switching pages is not
      ' undoable.
      If TypeOf sender Is Utilities.BaslerMenuItem Then
        Dim item As Utilities.BaslerMenuItem = CType(sender, Utilities.BaslerMenuItem)
        Dim saveSkipsUndoManager As Boolean = Document.SkipsUndoManager
        Document.SkipsUndoManager = True
        Changed(BaslerSubHints.TriggerViewChange, 0, Nothing, Nothing, CInt(item.Tag.ToString), Nothing, Nothing)
        Document.SkipsUndoManager = saveSkipsUndoManager
      End If

    End Sub

    Protected Sub Rename_Command(ByVal sender As Object, ByVal e As EventArgs)
      Dim OffPageForm As OffPageConnectorInfo
      Dim oldName As String
      Dim newName As String

      Dim offPageTracker As OffPageCollection = CType(Layer.Document, LogicGraphDocument).OffPageTracker

      ' The dialog opens in rename mode with the tracker and current name; the Using block
      ' disposes it once it closes.
      OffPageForm = New OffPageConnectorInfo(OffPageConnectorInfo.OPCFormMode.Rename, offPageTracker)
      OffPageForm.CurrentOffPageName = _pointName
      Using OffPageForm

        OffPageForm.ShowDialog()
        If OffPageForm.DialogResult = System.Windows.Forms.DialogResult.OK Then
          ' The name update, text refresh and OffPageNameChange record form one undo transaction
          ' labelled with the new name; ChangeValue performs its undo and redo.
          Document.UndoManager.StartTransaction()

          oldName = _pointName
          newName = OffPageForm.OffPageName
          _pointName = newName
          RefreshInsideText(newName)

          ' Old name goes in as OldValue and new name as NewValue, the layout ChangeValue relies
          ' on.
          Changed(BaslerSubHints.OffPageNameChange, 0, oldName, Nothing, 0, newName, Nothing)

          Document.UndoManager.FinishTransaction(String.Format(MLString.ml_string(352, "Rename Off-Page Output to {0}"), newName))
        End If
      End Using

    End Sub

#End Region

  End Class

End Namespace
