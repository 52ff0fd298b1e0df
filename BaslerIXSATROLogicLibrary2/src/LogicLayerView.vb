' Hosts a docked diagram view that shows one node layer and one link layer of the shared logic
' document. When the view is activated, it attaches the controller's document and hides every
' layer except the two named by its identifiers. It makes those two the document's default and
' links layers and records the node layer as active. Views that are not General are then auto-laid
' out. While this happens, undo recording is suppressed and the document's modified flag is put
' back, so switching views does not count as an edit. Deactivating swaps in a blank document, and
' the simulation mode setter toggles the view's editing permissions.
Imports DevExpress.XtraBars.Docking2010.Customization
Imports System.Windows.Forms
Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary2.DeviceData
Imports Basler.TracerX
Imports Northwoods.Go

Friend Class LogicLayerView

    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.LogicLibrary2.LogicLayerView")
    
    ' Inits
    Private _designerController As LogicDesignerController
    Private _diagramController As LogicDiagramController


    ' Fields hold info used to construct form for each layer

    Public Property HasUserChangeableName As Boolean

    Public Property LinksLayerIdentifier As String

    Public Property NodeLayerIdentifier As String

    ' Used to know where to place the window, 0 = first.
    Public Property ViewDisplayOrderID As Integer

    Public Property ViewIDNumber As Integer

    ' What kind of layer is this.
    Public Property ViewType As LogicViews.LogicViewType

#Region "Designer Controller method for handling enableing and disableing gui"

    Private _simulationMode As Boolean

    ''' <summary>
    ''' Handles when we enter or leave simulation mode.
    ''' </summary>
    ''' <value></value>
    Public Property SimulationMode() As Boolean
        Get
            Return _simulationMode
        End Get
        Set(ByVal value As Boolean)
            _simulationMode = value

            ' Setting the property reapplies permissions at once, using the ViewType current at
            ' that moment.
            UpdateSimulationMode()
        End Set
    End Property

#End Region

    Public Sub New(ByVal designerController As LogicDesignerController)
        InitializeComponent()
        _designerController = designerController
        _diagramController = designerController.DiagramController
    End Sub

    ''' <summary>
    ''' Sets references to the new Document and DesignerController of GoView
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Initialize()

        Me.CloseButton = False

        uiBaslerGoView.DesignerController = _designerController
        uiBaslerGoView.DragsRealtime = True

    End Sub

    Public Sub ViewActivated()

        ' The dock panel's parent must be a LogicDesigner. Until it reports initialized,
        ' activation does nothing.
        If (CType(Me.DockPanel.Parent, LogicDesigner)).IsInitialized = False Then Exit Sub

        ' Both values are saved before the layer and document changes, so the Finally block can
        ' restore them.
        Dim previousModified As Boolean = _diagramController.GraphDoc.IsModified
        Dim previousSkipsUndo = _diagramController.GraphDoc.SkipsUndoManager

        _designerController.DiagramController.GraphDoc.SkipsUndoManager = True

        uiBaslerGoView.BeginUpdate()

        Try
            uiBaslerGoView.Document = _diagramController.GraphDoc
            ' Layer identifiers are generated from each index from 0 to Count - 1. An index whose
            ' identifier is not found in the view is skipped, and every found layer that matches
            ' neither identifier is hidden.
            For index As Integer = 0 To uiBaslerGoView.Layers.Count - 1
                Dim layerID As String = BaslerMarkers.LayerMarker.GenerateLayerIdentifier(index)
                Dim viewLayer As GoLayer = uiBaslerGoView.Layers.Find(layerID)
                If viewLayer IsNot Nothing Then
                    If layerID = NodeLayerIdentifier Then
                        viewLayer.AllowView = True
                        uiBaslerGoView.Document.DefaultLayer = viewLayer
                        _designerController.DiagramController.LogicLayers.ActiveLayer = layerID
                    ElseIf layerID = LinksLayerIdentifier Then
                        viewLayer.AllowView = True
                        uiBaslerGoView.Document.LinksLayer = viewLayer
                    Else
                        viewLayer.AllowView = False
                    End If
                End If
            Next

            If Me.ViewType <> LogicViews.LogicViewType.General Then
                uiBaslerGoView.AutoLayoutLogicLayerView(Me)
            End If

        Finally
            uiBaslerGoView.EndUpdate()
            uiBaslerGoView.Refresh()

            _diagramController.GraphDoc.SkipsUndoManager = previousSkipsUndo
            _diagramController.GraphDoc.IsModified = previousModified
        End Try
    End Sub

    Public Sub ViewDeActivated()

        If (CType(Me.DockPanel.Parent, LogicDesigner)).IsInitialized = False Then Exit Sub
        ' The shared document is detached from this view by showing the controller's blank
        ' document in its place.
        uiBaslerGoView.Document = _designerController.BlankLogicDocument

    End Sub


    ''' <summary>
    ''' Handles when we enter or leave simulation mode.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateSimulationMode()
        With (uiBaslerGoView)
            .AllowMove = Not SimulationMode
            ' Views that are not General only lock moving. Copy, delete, drag, drop, insert and
            ' link are toggled only for General views.
            If ViewType = LogicViews.LogicViewType.General Then
                .AllowCopy = Not SimulationMode
                .AllowDelete = Not SimulationMode
                .AllowDragOut = Not SimulationMode
                .AllowDrop = Not SimulationMode
                .AllowInsert = Not SimulationMode
                .AllowLink = Not SimulationMode
            End If
        End With
    End Sub



End Class
