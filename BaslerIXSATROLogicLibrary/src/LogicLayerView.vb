''' <summary>
''' A docked document view that shows one node layer and one links layer of the shared logic
''' document and hides every other layer.
''' </summary>
Public Class LogicLayerView

#Region " variables "
  Private _logicSetup As LogicSetup
  Private _hasUserChangeableName As Boolean
	Private _linksLayerIdentifier As String
  Private _nodeLayerIdentifier As String

  Private _viewDisplayOrderID As Integer                'Defines where the view resides in the ViewCollection
  Private _viewIDNumber As Integer                      'Defines the ViewID of this View
#End Region

#Region " properties "

  Public Property HasUserChangeableName() As Boolean
    Get
      Return _hasUserChangeableName
    End Get
    Set(ByVal Value As Boolean)
      _hasUserChangeableName = Value
    End Set
  End Property

  Public Property LinksLayerIdentifier() As String
    Get
      Return _linksLayerIdentifier
    End Get
    Set(ByVal Value As String)
	  _linksLayerIdentifier = Value
	End Set
  End Property

  Public Property NodeLayerIdentifier() As String
    Get
      Return _nodeLayerIdentifier
    End Get
    Set(ByVal Value As String)
      _nodeLayerIdentifier = Value
    End Set
  End Property

  Public Property ViewDisplayOrderID() As Integer
    Get
      Return _viewDisplayOrderID
    End Get
    Set(ByVal Value As Integer)
      _viewDisplayOrderID = Value
    End Set
  End Property

  Public Property ViewIDNumber() As Integer
    Get
      Return _viewIDNumber
    End Get
    Set(ByVal Value As Integer)
      _viewIDNumber = Value
    End Set
  End Property

#End Region  'properties

#Region "constructors"

  Public Sub New(ByVal logicSetup As LogicSetup)
    InitializeComponent()

    _logicSetup = logicSetup

  End Sub

#End Region  ' constructors

#Region "public methods"

  Public Sub Initialize()

    'Disable the Close Button
    Me.CloseButton = False
    uiLogicGraphView.LogicSetup = _logicSetup
    uiLogicGraphView.DragsRealtime = True


    ' If reading the page settings fails, the remaining grid settings are skipped and no error is
    ' raised.
    Try
      '*** Set the GridCellSize
      'Set the Grid Cell Size
      Dim ps As New System.Drawing.Printing.PageSettings

      ' The grid cell is one printable page area, 5 units short, from the default printer's page
      ' settings. For an 850 by 1100 page with 100 margins, that gives 645 by 895.
      uiLogicGraphView.GridCellSize = New SizeF(ps.PaperSize.Width - (ps.Margins.Left + ps.Margins.Right) - 5, _
                                      ps.PaperSize.Height - (ps.Margins.Top + ps.Margins.Bottom) - 5)
      _logicSetup.GridCellSize = uiLogicGraphView.GridCellSize
      uiLogicGraphView.Grid.Pen.DashStyle = Drawing2D.DashStyle.Dash
      ' Starting the grid at the document's top-left keeps grid cells aligned with printed pages.
      uiLogicGraphView.GridOrigin = uiLogicGraphView.DocumentTopLeft
      uiLogicGraphView.GridStyle = Northwoods.Go.GoViewGridStyle.Line
      uiLogicGraphView.GridLineColor = Color.FromArgb(75, Color.Black)

      uiLogicGraphView.PrintScale = 1

    Catch
    End Try

  End Sub

  ''' <summary>
  ''' The view settings below change the shared document. Undo recording is suspended and IsModified
  ''' is restored so that switching views is not undoable and does not mark the document as changed.
  ''' </summary>
  Public Sub ViewActivated()

    'Don't do any updating if the Designer is not Initialized
    If (CType(Me.DockPanel.Parent, LogicDesigner)).IsInitialized = False Then
      Exit Sub
    End If

    Dim origIsModified As Boolean = _logicSetup.GraphDoc.IsModified
    Dim origSkipsUndoManager As Boolean = _logicSetup.GraphDoc.SkipsUndoManager

    _logicSetup.GraphDoc.SkipsUndoManager = True

    uiLogicGraphView.BeginUpdate()

    Try
      'Set the default document to the currently-active document
      uiLogicGraphView.Document = _logicSetup.GraphDoc

      Dim counter As Integer
      Dim layerName As String
      Dim graphLayer As Northwoods.Go.GoLayer

      'Iterate through the layers, setting the AllowView state and the 
      '  DefaultLayer to be the layer associated with the layer marker.
      For counter = 0 To uiLogicGraphView.Layers.Count - 1
        ' Layers are looked up by the identifier generated for each index, not by position; an
        ' index with no matching layer is skipped.
        layerName = BaslerMarkers.LayerMarker.GenerateLayerIdentifier(counter)
        graphLayer = uiLogicGraphView.Layers.Find(layerName)

        If Not graphLayer Is Nothing Then
          If layerName = _nodeLayerIdentifier Then
            graphLayer.AllowView = True
            uiLogicGraphView.Document.DefaultLayer = graphLayer

            'Set the active layer for the new view
            _logicSetup.LogicLayerMarkers.ActiveLayer = layerName

          ElseIf layerName = _linksLayerIdentifier Then
            graphLayer.AllowView = True
            uiLogicGraphView.Document.LinksLayer = graphLayer

          Else
            graphLayer.AllowView = False
          End If
        End If
      Next
    Finally
      'Reset document properties
      uiLogicGraphView.EndUpdate()
      uiLogicGraphView.Refresh()

      ' These are restored in Finally, so a failure above still leaves undo recording and the
      ' modified flag as they were.
      _logicSetup.GraphDoc.SkipsUndoManager = origSkipsUndoManager
      _logicSetup.GraphDoc.IsModified = origIsModified

    End Try

  End Sub

  Public Sub ViewDeActivated()
    'Don't do any updating if the form is not Initialized
    If (CType(Me.DockPanel.Parent, LogicDesigner)).IsInitialized = False Then
      Exit Sub
    End If

    ' AllowView is set on the shared document's layers, so an inactive view that kept that
    ' document would draw the active view's layers.
    uiLogicGraphView.Document = _logicSetup.BlankLogicDocument
  End Sub

#End Region ' public methods

End Class
