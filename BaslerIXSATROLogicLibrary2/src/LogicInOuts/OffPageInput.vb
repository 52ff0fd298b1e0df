' An off-page input node stands in on one diagram page for a signal that an off-page output on
' another page produces, and the two are matched only by point name. It is built from tree data or
' from a saved XML node, and it shows that name inside its box. Its context menu asks the
' document's OffPageTracker for the matching output so the user can jump to that output's page. As
' a LogicPassThruInput it passes on the logic state it receives, like a wire.
Imports System.Xml

Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects.GraphLinkTools

Imports Basler.Utilities
Imports Basler.IXSATRO.LogicLibrary2.LogicComponents
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary2.DiagramData
Imports Basler.IXSATRO.LogicLibrary2.DeviceData
Imports Basler.IXSATRO.LogicLibrary2.DeviceData.DeviceLogicVariables
Imports Northwoods.Go

Namespace LogicInOuts

   <Serializable()> _
   Friend Class OffPageInput
      Inherits LogicPassThruInput

#Region "Construct and Initiate"

      ''' <summary>
      ''' Only PointName is taken from the tree data. The variable is always created Enabled, and
      ''' Initialize receives no XML node.
      ''' </summary>
      Public Sub New(ByVal nodeData As LogicIOTreeNodeData)
         Dim logicVariable As New DeviceLogicVariable(nodeData.PointName, LogicHelpers.EnabledStatusEnum.Enabled)
         Initialize(logicVariable, Nothing)
      End Sub

      ''' <summary>
      ''' The name comes from the node's PointName attribute, with "*ERROR*" passed as the fallback.
      ''' The node itself then goes on to Initialize.
      ''' </summary>
      Public Sub New(ByVal node As System.Xml.XmlNode)
         Dim logicVaraiable As New DeviceLogicVariable(XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*"), LogicHelpers.EnabledStatusEnum.Enabled)
         Initialize(logicVaraiable, node)
      End Sub

      ''' <summary>
      ''' Changes only the stored name and the text drawn in the box. The OffPageTracker and the
      ''' undo manager are not touched here, so the caller has to keep those in step.
      ''' </summary>
      Public Sub ChangeOffPageName(ByVal newName As String)
         _pointName = newName
         Me.RefreshInsideText(newName)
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
         Return New String() {MLString.ml_string(439, "Off-Page Input")}
      End Function

      Protected Overrides Function GetToolTipText() As String
         Return MLString.ml_string(439, "Off-Page Input")
      End Function

      Protected Overrides ReadOnly Property LogicCompMnemonic() As BaslerMarkers.LogicComponentMnemonics
         Get
            Return BaslerMarkers.LogicComponentMnemonics.OffPageInput
         End Get
      End Property

      Public Overrides ReadOnly Property LogicCompMnemonicText() As String
         Get
            Return "Off-Page Input"
         End Get
      End Property

      ''' <summary>
      ''' Returns False with no menu in simulation mode. Otherwise the tracker item keyed by this
      ''' node's point name supplies one jump entry. Its label is the output's page display name,
      ''' and its Tag is that page's view number as text, which Change_Page parses back.
      ''' </summary>
      Public Overrides Function OnContextClick(ByVal evt As Northwoods.Go.GoInputEventArgs, ByVal view As Northwoods.Go.GoView) As Boolean
         If SimulationMode = True Then Return False

         Dim cm As New Northwoods.Go.GoContextMenu(view)
         LogicHelpers.SetupCutCopyContextMenuItems(cm, view)

         Dim opItem As OffPageTracker.OffPageItem = DirectCast(Layer.Document, BaslerGoDocument).OffPageTracker.Item(Me._pointName)

         cm.MenuItems.Add(New System.Windows.Forms.MenuItem("-"))

         cm.MenuItems.Add(New BaslerMenuItem(opItem.OutputLayerDisplayName, opItem.OutputLayerViewNumber.ToString, AddressOf Change_Page))

         LogicHelpers.SetupLockUnlockContextMenuItems(cm, view)

         cm.Show(view, evt.ViewPoint)

         Return True
      End Function

      Public Overrides ReadOnly Property OutPortQuantity() As Integer
         Get
            Return 1
         End Get
      End Property

      Public Overrides ReadOnly Property UserPointName() As String
         Get
            Return String.Format(MLString.ml_string(440, "Off-Page Input ({0})"), PointName)
         End Get
      End Property

#End Region

#Region "Private Methods"

      ''' <summary>
      ''' Raises TriggerViewChange with the view number parsed from the menu Tag, so a Tag of "3"
      ''' gives 3. Undo recording is switched off around the call so that navigating is not an
      ''' undoable step, and the earlier setting is put back afterwards.
      ''' </summary>
      Protected Sub Change_Page(ByVal sender As Object, ByVal e As System.EventArgs)
         If TypeOf sender Is BaslerMenuItem Then
            Dim thisMenu As BaslerMenuItem = DirectCast(sender, BaslerMenuItem)

            ' Turn off undo/redo
            Dim tm As Boolean = Document.SkipsUndoManager
            Document.SkipsUndoManager = True

            Me.Changed(BaslerSubHints.TriggerViewChange, 0, Nothing, Nothing, CInt(thisMenu.Tag.ToString), Nothing, Nothing)

            Document.SkipsUndoManager = tm
         End If
      End Sub

#End Region

   End Class

End Namespace
