Imports System.Drawing, System.IO, Northwoods.Go, Northwoods.Go.Layout

Class InteriorDecorator
    Private _view As GoView
    Private _doc As GoDocument
    Private _decoratorLogFileName As String
    Private _decoratorLogFile As FileStream
    Private _decoratorLogWrite As StreamWriter
    Private _filesAreOpen As Boolean = False
    ''' <summary>
    ''' The layout and its network live as long as this decorator; DecorateLogicView fills the
    ''' network and hands both to the layout.
    ''' </summary>
    Private _layout As GoLayoutLayeredDigraph = New GoLayoutLayeredDigraph
    Private _network As GoLayoutLayeredDigraphNetwork = New GoLayoutLayeredDigraphNetwork
    ''' <summary>
    ''' Column gap for the layout, and also the bound for bundle offsets: once an offset's half
    ''' exceeds it, that is beyond 40, the getters below turn around.
    ''' </summary>
    Private _layoutColumnSpacing As Integer = 20
    Private _xPlaneFlips As Integer
    Private _xPlaneMoves As Integer
    Private _xPlaneIncrement As Integer
    ''' <summary>
    ''' Each read advances the counter and returns moves times step. With step 8, reads give 8, 16,
    ''' 24, 32 and 40; the next would be 48, whose half is over 20, so the step flips to -8 and that
    ''' read returns 0, then -8 down to -40, then 0 again. Setting the property sets the step and
    ''' restarts the count.
    ''' </summary>
    Private Property xPlaneIncrement As Integer
        Get
            _xPlaneMoves += 1
            Dim result As Integer = _xPlaneMoves * _xPlaneIncrement
            If Math.Abs(result) / 2 > _layoutColumnSpacing Then
                _xPlaneIncrement = -_xPlaneIncrement
                _xPlaneMoves = 0
                result = _xPlaneMoves * _xPlaneIncrement
            End If
            Return result
        End Get
        Set(ByVal value As Integer)
            _xPlaneIncrement = value
            _xPlaneMoves = 0
            _xPlaneFlips = 0
        End Set
    End Property
    Private _layoutRowSpacing As Integer = 30
    Private _yPlaneFlips As Integer
    Private _yPlaneMoves As Integer
    Private _yPlaneIncrement As Integer
    ''' <summary>
    ''' Same cycle as xPlaneIncrement, for Y offsets; its bound also comes from
    ''' _layoutColumnSpacing.
    ''' </summary>
    Private Property yPlaneIncrement As Integer
        Get
            _yPlaneMoves += 1
            Dim result As Integer = _yPlaneMoves * _yPlaneIncrement
            If Math.Abs(result) / 2 > _layoutColumnSpacing Then
                _yPlaneIncrement = -_yPlaneIncrement
                _yPlaneMoves = 0
                result = _yPlaneMoves * _yPlaneIncrement
            End If
            Return result
        End Get
        Set(ByVal value As Integer)
            _yPlaneIncrement = value
            _yPlaneMoves = 0
            _yPlaneFlips = 0
        End Set
    End Property
    ''' <summary>
    ''' Keeps an upper-left corner per layer name in a sorted list. Set Name to pick a layer, then
    ''' read and write UpperLeft for that layer.
    ''' </summary>
    Private Class LayerInfo
        Private _names As New SortedList
        ''' <summary>
        ''' Start corner for a newly seen layer, large enough that the first Min in UpperLeft takes
        ''' the real coordinate.
        ''' </summary>
        Private _wayFarLowerRight As Single = 999999.9
        Private _wayFarLowerRightPoint As New PointF(_wayFarLowerRight, _wayFarLowerRight)
        Public Property Name As String
            Get
                ' Name reads back with the corner appended, e.g. "Links 30,80", so it is not the
                ' key that was set.
                Return _name & " " & _upperLeft.X & "," & _upperLeft.Y
            End Get
            Set(ByVal value As String)
                ' A new name is added with the far lower-right start; for a known name Add throws
                ' on the duplicate key and the catch loads the stored corner instead.
                Try
                    _name = value
                    _upperLeft = _wayFarLowerRightPoint
                    _names.Add(value, _upperLeft)
                Catch ex As Exception
                    _upperLeft = _names.Item(value)
                End Try
            End Set
        End Property
        Private _name As String
        Private _upperLeft As PointF
        Public Property UpperLeft As PointF
            Get
                Return _upperLeft
            End Get
            Set(ByVal value As PointF)
                ' The corner only moves up and left: writing (50, 20) over (30, 80) stores (30,
                ' 20).
                value.X = Math.Min(_upperLeft.X, value.X)
                value.Y = Math.Min(_upperLeft.Y, value.Y)
                _upperLeft = value
                Try
                    _names.Item(_name) = value
                Catch ex As Exception
                    Beep()
                End Try
            End Set
        End Property
    End Class
    Private _layerStuff As New LayerInfo
    ''' <summary>
    ''' Only DecoratorLog has a writer; WriteStuff ignores DebugList and GetFileWriter returns
    ''' Nothing for it.
    ''' </summary>
    Enum Files
        DebugList
        DecoratorLog
    End Enum
    Private Sub OpenTextFiles()
        Try
            _decoratorLogFileName = Path.GetTempFileName()
            _decoratorLogFile = New FileStream(_decoratorLogFileName, FileMode.Create, FileAccess.Write)
            _decoratorLogWrite = New StreamWriter(_decoratorLogFile)
            ' Set only when all three steps succeed; on failure a message box is shown and
            ' CloseTextFiles skips the file.
            _filesAreOpen = True
        Catch ex As Exception
            MsgBox("Could not open decorator (auto-layout) temporary file.")
        End Try
    End Sub
    Private Sub CloseTextFiles()
        If _filesAreOpen Then
            Try
                _decoratorLogWrite.Flush()
                Try
                    ' Closing the writer also closes _decoratorLogFile; the flag stays set if
                    ' Close throws.
                    _decoratorLogWrite.Close()
                    _filesAreOpen = False
                Catch ex As Exception
                    MsgBox("Could not close decorator (auto-layout) temporary file.")
                End Try
            Catch ex As Exception
                MsgBox("Could not flush decorator (auto-layout) temporary file.")
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Needs OpenTextFiles to have succeeded, since _decoratorLogWrite is Nothing before that.
    ''' </summary>
    Private Sub WriteStuff(ByVal SourceSwitch As Files, ByVal Stuff As String)
        Select Case SourceSwitch
            Case Files.DecoratorLog
                _decoratorLogWrite.WriteLine(Stuff)
        End Select
    End Sub
    Private Function GetFileWriter(ByVal SourceSwitch As Files) As StreamWriter
        Select Case SourceSwitch
            Case Files.DecoratorLog
                Return _decoratorLogWrite
            Case Else
                Return Nothing
        End Select
    End Function
    Private Sub ResetAllLinksAdjustingStyle()
        For Each goObj As GoObject In _view.Document
            If TypeOf goObj Is IGoLink Then
                ' Every link in the document must be a GraphLink, or DirectCast throws.
                DirectCast(goObj, BaslerGoObjects.GraphLink).AdjustingStyle = GoLinkAdjustingStyle.End
            End If
        Next
    End Sub
    ''' <summary>
    ''' X and Y are lowered separately, so with a node at left 50, top 80 and a link point at (30,
    ''' 100) the layer corner becomes (30, 80), which neither object occupies. Links are set to the
    ''' Scale style on the way.
    ''' </summary>
    Private Sub FindUpperLeftMostObjectsForEachLayer()
        Dim location As PointF
        For Each goobj As GoObject In _view.Document
            If TypeOf goobj Is IGoLink Then
                Dim link As BaslerGoObjects.GraphLink = DirectCast(goobj, BaslerGoObjects.GraphLink)
                link.AdjustingStyle = GoLinkAdjustingStyle.Scale
                _layerStuff.Name = link.Layer.Identifier
                location = _layerStuff.UpperLeft
                Dim stroke As GoStroke = link.RealLink
                For ndx As Integer = 0 To stroke.PointsCount - 1
                    Dim point As PointF = stroke.GetPoint(ndx)
                    point = stroke.GetPoint(ndx)
                    location.X = Math.Min(location.X, point.X)
                    location.Y = Math.Min(location.Y, point.Y)
                    _layerStuff.UpperLeft = location
                Next
            ElseIf TypeOf goobj Is IGoNode Then
                Dim node As BaslerGoObjects.BaslerGoNode = DirectCast(goobj, BaslerGoObjects.BaslerGoNode)
                _layerStuff.Name = node.Layer.Identifier
                location = _layerStuff.UpperLeft
                location.X = Math.Min(location.X, node.Left)
                location.Y = Math.Min(location.Y, node.Top)
                _layerStuff.UpperLeft = location
            End If
        Next
    End Sub
    ''' <summary>
    ''' Each link v is compared with every other link w on its layer; where two consecutive points
    ''' of v match w in X or in Y, v's segment between them is shifted by the next offset. v is
    ''' changed in place, so later comparisons see the moved points.
    ''' </summary>
    Public Sub DivideLinkBundles(ByVal view As BaslerGoObjects.BaslerGoView)
        ' Restarts both offset cycles, so this pass's first shift is 8 and the shifts keep growing
        ' across all links.
        xPlaneIncrement = 8
        yPlaneIncrement = 8
        For Each goobj As GoObject In view.Document
            If TypeOf goobj Is IGoLink Then
                Dim link As BaslerGoObjects.GraphLink = DirectCast(goobj, BaslerGoObjects.GraphLink)
                Dim v As GoStroke = link.RealLink
                Dim linkLayer As String = link.Layer.Identifier
                For Each goObj2 As GoObject In view.Document
                    If TypeOf goObj2 Is IGoLink Then
                        Dim link2 As BaslerGoObjects.GraphLink = DirectCast(goObj2, BaslerGoObjects.GraphLink)
                        ' PartID tells a link apart from itself, since the inner loop also visits
                        ' v.
                        If CStr(link2.Layer.Identifier) = linkLayer And link.PartID <> link2.PartID Then
                            Dim w As GoStroke = link2.RealLink
                            Dim xFirstLoopFlip As Boolean = False
                            Dim yFirstLoopFlip As Boolean = False
                            ' Starting at 2 and stopping at PointsCount - 2 keeps ndx - 1 at least
                            ' 1 and ndx + 1 a valid index, so the first and last points are never
                            ' moved.
                            For ndx As Integer = 2 To v.PointsCount - 2
                                ' w may have fewer points than v; the walk stops at w's last
                                ' point.
                                If ndx > w.PointsCount - 1 Then Exit For
                                Dim p As PointF = v.GetPoint(ndx)
                                ' Rounding lets coordinates that differ only by a fraction count
                                ' as equal.
                                p.X = Math.Round(p.X)
                                p.Y = Math.Round(p.Y)
                                Dim p2 As PointF = w.GetPoint(ndx)
                                p2.X = Math.Round(p2.X)
                                p2.Y = Math.Round(p2.Y)
                                ' True flag plus a match here means points ndx - 1 and ndx both
                                ' share w's X. Both ends get the same shift, keeping the segment's
                                ' direction: offset 8 turns (100, 40) and (100, 90) into (108, 40)
                                ' and (108, 90).
                                If xFirstLoopFlip = True And p.X - p2.X = 0.0 Then
                                    Dim increment As Integer = xPlaneIncrement
                                    p.X += increment
                                    v.SetPoint(ndx, p)
                                    p = v.GetPoint(ndx - 1)
                                    p.X += increment
                                    v.SetPoint(ndx - 1, p)
                                    Dim nextPoint As PointF = v.GetPoint(ndx + 1)
                                    nextPoint.X = Math.Round(nextPoint.X)
                                    nextPoint.Y = Math.Round(nextPoint.Y)
                                    ' Carries into the next step whether the moved point ndx - 1
                                    ' lines up with point ndx + 1, not the comparison with w.
                                    xFirstLoopFlip = (p.X - nextPoint.X = 0.0)
                                    ' Reloads the shifted point ndx, so the Y test below sees v as
                                    ' it now stands.
                                    p = v.GetPoint(ndx)
                                Else
                                    xFirstLoopFlip = (p.X - p2.X = 0.0)
                                End If
                                If yFirstLoopFlip = True And p.Y - p2.Y = 0.0 Then
                                    Dim increment As Integer = yPlaneIncrement
                                    p.Y += increment
                                    v.SetPoint(ndx, p)
                                    p = v.GetPoint(ndx - 1)
                                    p.Y += increment
                                    v.SetPoint(ndx - 1, p)
                                    Dim nextPoint As PointF = v.GetPoint(ndx + 1)
                                    nextPoint.X = Math.Round(nextPoint.X)
                                    nextPoint.Y = Math.Round(nextPoint.Y)
                                    yFirstLoopFlip = (p.Y - nextPoint.Y = 0.0)
                                Else
                                    yFirstLoopFlip = (p.Y - p2.Y = 0.0)
                                End If
                            Next
                        End If
                    End If
                Next
                If _xPlaneFlips > 1 Or _yPlaneFlips > 1 Then
                    Beep()
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Moves both layers together so their combined corner lands at (10, 10). A corner thisMuch at
    ''' (130, 60) becomes (120, 50) and the move is (-120, -50).
    ''' </summary>
    Private Sub MoveAllFurnitureInRoomThisMuch(ByRef nodeLayer As GoLayer, ByRef linkLayer As GoLayer, ByVal thisMuch As PointF)
        thisMuch.X -= 10
        thisMuch.Y -= 10
        Dim selection As GoSelection = New GoSelection(_view)
        selection.AddRange(nodeLayer)
        selection.AddRange(linkLayer)
        GoDocument.ComputeBounds(selection, _view)
        Dim distance As SizeF = GoTool.SubtractPoints(New PointF(0, 0), thisMuch)
        _view.MoveSelection(selection, distance, True)
        selection = Nothing
    End Sub
    Public Sub DecorateLogicView(ByVal view As BaslerGoObjects.BaslerGoView, ByVal NodeLayer As String, ByVal LinkLayer As String)
        _view = view
        _doc = view.Document
        ' The network starts with every node and link of the document, and the loop below prunes
        ' it. Pruned objects stay in the document but are not arranged by the layout.
        _network.AddNodesAndLinksFromCollection(_doc, False)
        For Each goObj As GoObject In _doc
            ' Layer identifiers are compared as strings.
            Select Case CStr(goObj.Layer.Identifier)
                Case NodeLayer
                    If TypeOf goObj Is LogicInOuts.FixedInput Then
                        Dim fixed As LogicInOuts.FixedInput = DirectCast(goObj, LogicInOuts.FixedInput)
                        If fixed.FixedType = LogicInOuts.FixedInput.FixedInputType.AUTOLOGIC_0 OrElse fixed.FixedType = LogicInOuts.FixedInput.FixedInputType.AUTOLOGIC_1 Then
                            _network.DeleteNode(goObj)
                        End If
                    End If
                Case LinkLayer
                    ' Every object on LinkLayer must be a GraphLink, or the cast throws.
                    Dim link As BaslerGoObjects.GraphLink = DirectCast(goObj, BaslerGoObjects.GraphLink)
                    If link.LinkType = BaslerGoObjects.GraphLink.GraphLinkType.Invisible OrElse link.LinkType = BaslerGoObjects.GraphLink.GraphLinkType.AutoLogic Then
                        _network.DeleteLink(goObj)
                    End If
                Case Else
                    ' Any object on another layer is passed to DeleteNode, whatever its kind.
                    _network.DeleteNode(goObj)
            End Select

        Next

        ' Links get the End style before the layout runs; overlapping links are divided after it.
        ResetAllLinksAdjustingStyle()

        With _layout
            .Document = view.Document
            .Network = _network
            .ColumnSpacing = _layoutColumnSpacing
            .LayerSpacing = _layoutRowSpacing
            .PerformLayout()
        End With
        ' Runs after the layout, because it moves the bend points the layout produced.
        DivideLinkBundles(view)
    End Sub
    ''' <summary>
    ''' Stacks nodes in three columns by component: hardware outputs at X 10, OR gates at X 200 and
    ''' output connectors at X 400. Each column starts at Y 10 and steps by 50, so the third
    ''' hardware output lands at (10, 110). Other nodes stay put.
    ''' </summary>
    Private Sub RestructureObjectsInLayer(ByVal nodeLayer As GoLayer)
        Dim _nonMathLogic As New PointF(10, 10)
        Dim _orLogic As New PointF(200, 10)
        Dim _solverOutput As New PointF(400, 10)
        For Each obj As GoObject In _view.Document
            If TypeOf (obj) Is IGoLink Then
                DirectCast(obj, BaslerGoObjects.GraphLink).AdjustingStyle = GoLinkAdjustingStyle.Scale
            ElseIf TypeOf (obj) Is IGoNode Then
                Dim bgn As BaslerGoObjects.BaslerGoNode = DirectCast(obj, BaslerGoObjects.BaslerGoNode)
                ' Every node's UserObject must be a NodeMarker, or DirectCast throws.
                Dim nm As BaslerMarkers.NodeMarker = DirectCast(bgn.UserObject, BaslerMarkers.NodeMarker)
                If nm.LogicCompMnemonic = BaslerMarkers.LogicComponentMnemonics.PhysicalHardwareOutput Then
                    bgn.Location = _nonMathLogic
                    _nonMathLogic.Y += 50
                ElseIf nm.LogicCompMnemonic = BaslerMarkers.LogicComponentMnemonics.PhysicalOutputConnector Then
                    bgn.Location = _solverOutput
                    _solverOutput.Y += 50
                ElseIf nm.LogicCompMnemonic = BaslerMarkers.LogicComponentMnemonics.HardwareOrGate Then
                    bgn.Location = _orLogic
                    _orLogic.Y += 50
                End If
            End If
        Next
    End Sub
End Class
