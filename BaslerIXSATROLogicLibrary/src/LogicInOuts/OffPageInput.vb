' Represents the receiving end of an off-page link: a pass-thru input labelled with an off-page
' point name that feeds one output port. Its name comes from the dropped tree node or from the
' saved PointName attribute, and ChangeOffPageName lets other code relabel it directly. When the
' inherited GetActualLogicNodeInputPort walks back through pass-thru connectors, it adds the
' PointName of each OffPageInput it meets to the caller's list, so this name is what ties an input
' to its matching output.
Imports System.Xml
Imports System.Drawing
Imports Northwoods.Go
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects

Namespace LogicInOuts

  <Serializable()> _
Public Class OffPageInput
    Inherits LogicPassThruInput

#Region " Constructors "

    ''' <summary>
    ''' Constructor that builds a brand new deal.
    ''' </summary>
    ''' <param name="nodeData"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal nodeData As LogicIOTreeNodeData)
      Dim logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem

      ' A new input starts enabled and takes its name straight from the tree node, with no lookup
      ' in a device variable list.
      logicVariableItem = New DeviceLogicVariableList.DeviceLogicVariableItem(nodeData.PointName, LogicHelpers.LogicElementEnabledStatusEnum.Enabled)
      Initialize(logicVariableItem)
    End Sub

    ''' <summary>
    ''' Constructor that builds a deal from XML file info.
    ''' </summary>
    ''' <param name="node"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal node As XmlNode)
      Dim logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem

      ' A missing PointName attribute gives the marker name *ERROR* instead of failing.
      logicVariableItem = New DeviceLogicVariableList.DeviceLogicVariableItem(XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*"), LogicHelpers.LogicElementEnabledStatusEnum.Enabled)
      Initialize(logicVariableItem, node)
    End Sub

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Stores the name and redraws the box text together; no Changed notification is raised, so
    ''' this relabel is not recorded for undo here.
    ''' </summary>
    Public Sub ChangeOffPageName(ByVal newName As String)
      _pointName = newName
      RefreshInsideText(newName)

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
      strArr(0) = MLString.ml_string(232, "Off-Page Input")

      Return strArr
    End Function

    Protected Overrides Function GetToolTipText() As String
      Return MLString.ml_string(232, "Off-Page Input")
    End Function

    Protected Overrides ReadOnly Property LogicCompMnemonic() As LogicComponentMnemonics
      Get
        Return LogicComponentMnemonics.OffPageInput
      End Get
    End Property


    Public Overrides ReadOnly Property LogicCompMnemonicText() As String
      Get
        Return "Off-Page Input"
      End Get
    End Property

    ''' <summary>
    ''' Does the necessary things when someone right clicks on this item.
    ''' </summary>
    ''' <param name="evt"></param>
    ''' <param name="view"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function OnContextClick(ByVal evt As Northwoods.Go.GoInputEventArgs, ByVal view As Northwoods.Go.GoView) As Boolean
      Dim contextMenu As New GoContextMenu(view)

      ' Only cut/copy and lock/unlock entries are offered; unlike OffPageOutput there is no rename
      ' entry or where-used list.
      LogicHelpers.SetupCutCopyContextMenuItems(contextMenu, view)

      LogicHelpers.SetupLockUnlockContextMenuItems(contextMenu, view)

      contextMenu.Show(view, evt.ViewPoint)
      Return True
    End Function

    ''' <summary>
    ''' Exposes a single output port.
    ''' </summary>
    Public Overrides ReadOnly Property OutPortQuantity() As Integer
      Get
        Return 1
      End Get
    End Property

    Public Overrides ReadOnly Property UserPointName() As String
      Get
        Return "Off-Page Input (" & PointName & ")"
      End Get
    End Property

#End Region

  End Class

End Namespace
