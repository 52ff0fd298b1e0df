' Lays out a logic diagram with the Go layered-digraph layout, then shifts link route points so
' links in the same layer that run over the same coordinates are pulled apart. DecorateLogicView
' must run first: it stores the view and document that the private helpers read, builds the layout
' network, drops the objects that should not be positioned, and performs the layout.
' DivideLinkBundles compares links pairwise and moves shared points by offsets that swing back and
' forth through xPlaneIncrement and yPlaneIncrement. LogicBPITracker is a separate serializable
' counter for consecutive BPI numbers.
Imports Northwoods.Go
Imports Northwoods.Go.Layout
Imports System.IO
Imports System.Math
Imports System.Drawing
Imports System.Windows.Forms
Imports BaslerCustomControls = Basler.IXSATRO.CustomControls
Imports System.Collections.Generic
Imports Basler.IXSATRO.LogicLibrary.LogicInOuts
Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers
Imports Basler.IXSATRO.DataLibrary
Imports Basler.Utilities
Imports System.Collections

Public Class InteriorDecorator

    ''' <summary>
    ''' View and document captured by DecorateLogicView; the private helpers that walk
    ''' _view.Document expect it to have run first.
    ''' </summary>
    Private _view As GoView
    Private _doc As GoDocument

    Private _decoratorLogFileName As String
    Private _decoratorLogFile As FileStream
    Private _decoratorLogWrite As StreamWriter
    ''' <summary>
    ''' Set only after the temporary log file opens, and guards CloseTextFiles so a failed open is
    ''' never flushed or closed.
    ''' </summary>
    Private _filesAreOpen As Boolean = False

    ''' <summary>
    ''' Objects deleted from _network stay in the document but are left where they are by
    ''' PerformLayout.
    ''' </summary>
    Private _layout As New GoLayoutLayeredDigraph
    Private _network As New GoLayoutLayeredDigraphNetwork
    ''' <summary>
    ''' Passed to the layout as column spacing and also used as the bound at which the oscillating
    ''' offsets below reverse direction.
    ''' </summary>
    Private _layoutColumnSpacing As Integer = 20
    ''' <summary>
    ''' Oscillation state for xPlaneIncrement: the step (its sign gives the direction), steps taken
    ''' since the last reversal, and a flip count.
    ''' </summary>
    Private _xPlaneFlips, _xPlaneMoves, _xPlaneIncrement As Integer

    ''' <summary>
    ''' Each read returns the next offset in a sweep that grows by one step, then restarts at zero
    ''' with the opposite sign once half its size would pass the column spacing. With a step of 8
    ''' and spacing 20, reads give 8, 16, 24, 32, 40, then 0 (48 / 2 = 24 exceeds 20), then -8, -16
    ''' down to -40, 0 and back to 8.
    ''' </summary>
    Private Property xPlaneIncrement() As Integer
        Get
            _xPlaneMoves += 1
            xPlaneIncrement = _xPlaneMoves * _xPlaneIncrement
            If Abs(xPlaneIncrement) / 2 > _layoutColumnSpacing Then
                _xPlaneIncrement *= -1
                _xPlaneMoves = 0
                xPlaneIncrement = _xPlaneMoves * _xPlaneIncrement
            End If
        End Get
        Set(ByVal Value As Integer)
            ' Writing sets a new step and restarts the sweep, so the next read returns exactly the
            ' step value.
            _xPlaneIncrement = Value
            _xPlaneMoves = 0
            _xPlaneFlips = 0
        End Set
    End Property

    Private _layoutRowSpacing As Integer = 30
    Private _yPlaneFlips, _yPlaneMoves, _yPlaneIncrement As Integer

    ''' <summary>
    ''' Works like xPlaneIncrement for the vertical offset, with its own step and move count, and
    ''' reverses at the same bound.
    ''' </summary>
    Private Property yPlaneIncrement() As Integer
        Get
            _yPlaneMoves += 1
            yPlaneIncrement = _yPlaneMoves * _yPlaneIncrement
            If Abs(yPlaneIncrement) / 2 > _layoutColumnSpacing Then
                _yPlaneIncrement *= -1
                _yPlaneMoves = 0
                yPlaneIncrement = _yPlaneMoves * _yPlaneIncrement
            End If
        End Get
        Set(ByVal Value As Integer)
            _yPlaneIncrement = Value
            _yPlaneMoves = 0
            _yPlaneFlips = 0
        End Set
    End Property

    Public Enum Files
        DebugList
        DecoratorLog
    End Enum

    ''' <summary>
    ''' Creates a new empty file in the temp folder for the decorator log; any failure is reported
    ''' in a message box and leaves _filesAreOpen False.
    ''' </summary>
    Private Sub OpenTextFiles()
        Try
            _decoratorLogFileName = Path.GetTempFileName()
            _decoratorLogFile = New FileStream(_decoratorLogFileName, FileMode.Create, FileAccess.Write)
            _decoratorLogWrite = New StreamWriter(_decoratorLogFile)
            _filesAreOpen = True
        Catch ex As Exception
            MsgBox("Could not open decorator (auto-layout) temporary file.")
        End Try
    End Sub

    ''' <summary>
    ''' Flush and close failures are reported separately; the flag is cleared only after a
    ''' successful close.
    ''' </summary>
    Private Sub CloseTextFiles()
        If _filesAreOpen = True Then
            Try
                _decoratorLogWrite.Flush()
                Try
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
    ''' OpenTextFiles must have succeeded first; a DebugList request writes nothing.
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
        End Select
    End Function

    ''' <summary>
    ''' Puts every link back on the End adjusting style, undoing the Scale style applied by
    ''' FindUpperLeftMostObjectsForEachLayer and RestructureObjectsInLayer.
    ''' </summary>
    Private Sub ResetAllLinksAdjustingStyle()
        Dim go As GoObject
        Dim link As GraphLink

        For Each go In _view.Document
            If TypeOf go Is IGoLink Then
                link = go
                link.AdjustingStyle = GoLinkAdjustingStyle.[End]
            End If
        Next
    End Sub

    ''' <summary>
    ''' One instance is reused for all objects, so each layer's running minimum survives between the
    ''' objects of that layer.
    ''' </summary>
    Private _layerStuff As New LayerInfo
    ''' <summary>
    ''' Keeps, per layer name, the smallest X and smallest Y seen so far; set Name to select a
    ''' layer, then read UpperLeft and write back lower values.
    ''' </summary>
    Private Class LayerInfo
        Private _names As New SortedList
        Private _wayFarLowerRight As Single
        ''' <summary>
        ''' Starting corner for a newly seen layer: any real coordinate is smaller, so the first Min
        ''' replaces it.
        ''' </summary>
        Private _wayFarLowerRightPoint As New PointF(Single.MaxValue, Single.MaxValue)
        Private _name As String
        Private _upperLeft As PointF
        ''' <summary>
        ''' Reading gives the name followed by the current corner, so a layer named A at (10, 25)
        ''' reads "A 10,25".
        ''' </summary>
        Public Property Name() As String
            Get
                Return _name & " " & _upperLeft.X & "," & _upperLeft.Y
            End Get
            Set(ByVal Value As String)
                ' A new name is added with the starting corner; SortedList.Add throws on a
                ' duplicate key, and the catch then loads the corner already stored for that
                ' layer.
                Try
                    _name = Value
                    _upperLeft = _wayFarLowerRightPoint
                    _names.Add(Value, _upperLeft)
                Catch ex As Exception
                    _upperLeft = _names(Value)
                End Try
            End Set
        End Property
        Public Property UpperLeft() As PointF
            Get
                Return _upperLeft
            End Get
            Set(ByVal Value As PointF)
                ' The corner only moves up and left: each coordinate keeps the smaller of the
                ' stored and new value, and the result is written back under the current name.
                Value.X = Min(_upperLeft.X, Value.X)
                Value.Y = Min(_upperLeft.Y, Value.Y)
                _upperLeft = Value
                Try
                    _names(_name) = Value
                Catch ex As Exception
                    Beep()
                End Try
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Finds, for each layer, the smallest X and Y over every link route point and every node's
    ''' top-left corner, leaving the results in _layerStuff; links are switched to the Scale style
    ''' on the way.
    ''' </summary>
    Private Sub FindUpperLeftMostObjectsForEachLayer()
        Dim go As GoObject
        Dim link As GraphLink
        Dim realLink As GoStroke
        Dim i As Integer
        Dim wayFarUpperLeft, point As PointF
        Dim node As BaslerGoNode

        For Each go In _view.Document
            If TypeOf go Is IGoLink Then

                link = go
                link.AdjustingStyle = GoLinkAdjustingStyle.Scale

                _layerStuff.Name = link.Layer.Identifier
                wayFarUpperLeft = _layerStuff.UpperLeft
                realLink = link.RealLink
                For i = 0 To realLink.PointsCount - 1
                    point = realLink.GetPoint(i)

                    point = realLink.GetPoint(i)

                    ' Minimum is taken and stored point by point, so a route through (50,80) and
                    ' (30,90) leaves the layer corner at no more than (30,80).
                    wayFarUpperLeft.X = Min(wayFarUpperLeft.X, point.X)
                    wayFarUpperLeft.Y = Min(wayFarUpperLeft.Y, point.Y)
                    _layerStuff.UpperLeft = wayFarUpperLeft
                Next

            ElseIf TypeOf go Is IGoNode Then

                node = go
                _layerStuff.Name = node.Layer.Identifier
                wayFarUpperLeft = _layerStuff.UpperLeft

                wayFarUpperLeft.X = Min(wayFarUpperLeft.X, node.Left)
                wayFarUpperLeft.Y = Min(wayFarUpperLeft.Y, node.Top)
                _layerStuff.UpperLeft = wayFarUpperLeft

            End If
        Next
    End Sub

    ''' <summary>
    ''' Each link is compared with every other link of its layer, and only the first link of a pair
    ''' is changed. Points at the same index in both routes are rounded to whole units; when two
    ''' consecutive indexes have equal X (or equal Y), both points are moved by the next oscillating
    ''' offset. Each pair is visited in both orders, so each link of a bundle can get a different
    ''' offset.
    ''' </summary>
    Public Sub DivideLinkBundles(ByVal view As LogicGraphView)
        'I'm going to try to change the x-coordinate of certain points in link routes.
        'test a link in the middle. If it is a 90-degree means it is point of bundling.
        Dim eachMiddlePoint As Integer
        Dim go1, go2 As GoObject
        Dim layerID As String
        Dim link1, link2 As GraphLink
        Dim route1, route2 As GoStroke
        Dim test1, test2 As Boolean
        Dim point, previousPoint As PointF

        Dim normalNextPoint As PointF

        Dim increment As Integer

        ' Restarts both sweeps at a step of 8, so each call starts from the same offsets.
        xPlaneIncrement = 8
        yPlaneIncrement = 8

        For Each go1 In view.Document
            If TypeOf go1 Is IGoLink Then
                link1 = go1
                route1 = link1.RealLink
                layerID = link1.Layer.Identifier

                For Each go2 In view.Document
                    If TypeOf go2 Is IGoLink Then
                        link2 = go2

                        ' PartID keeps a link from being compared with itself; links on other
                        ' layers are never compared.
                        If link2.Layer.Identifier = layerID And link1.PartID <> link2.PartID Then
                            route2 = link2.RealLink

                            test1 = False
                            test2 = False
                            ' Starts at index 2 so there is an earlier index to pair with, and
                            ' stops at PointsCount - 2 so the look-ahead at index + 1 stays inside
                            ' the route.
                            For eachMiddlePoint = 2 To route1.PointsCount - 2

                                ' Routes of different length are compared only over the indexes
                                ' both have.
                                If eachMiddlePoint > route2.PointsCount - 1 Then
                                    Exit For
                                End If

                                point = route1.GetPoint(eachMiddlePoint)
                                point.X = System.Math.Round(CDbl(point.X))
                                point.Y = Round(CDbl(point.Y))

                                previousPoint = route2.GetPoint(eachMiddlePoint)
                                previousPoint.X = Round(CDbl(previousPoint.X))
                                previousPoint.Y = Round(CDbl(previousPoint.Y))

                                ' test1 means the previous index had equal X. Example: both routes
                                ' have X = 100 at indexes 2 and 3; index 2 sets test1, and index 3
                                ' moves route1's points 2 and 3 by the same offset, say 8, to X =
                                ' 108, keeping that vertical segment upright while moving it off
                                ' the other link.
                                If test1 And point.X - previousPoint.X = 0 Then
                                    'If the previous gave an accusation of bundlesville earlier, then
                                    'allow for it to dump on the delta of this point and the previous.
                                    'for now, the increment mechanism is active.
                                    increment = xPlaneIncrement
                                    point.X = point.X + increment
                                    route1.SetPoint(eachMiddlePoint, point)
                                    ' Until it is read back below, point holds the shifted
                                    ' previous point, not the current one.
                                    point = route1.GetPoint(eachMiddlePoint - 1)
                                    point.X = point.X + increment
                                    route1.SetPoint(eachMiddlePoint - 1, point)

                                    'to test for the subsequent point coming down the pipe...
                                    normalNextPoint = route1.GetPoint(eachMiddlePoint + 1)
                                    normalNextPoint.X = Round(CDbl(normalNextPoint.X))
                                    normalNextPoint.Y = Round(CDbl(normalNextPoint.Y))

                                    ' The flag now says whether the shifted previous point lines
                                    ' up with the next point, which decides whether the next index
                                    ' continues the shift.
                                    test1 = point.X - normalNextPoint.X = 0
                                    ' Reloads the current, shifted point so the Y test below works
                                    ' on the moved coordinates.
                                    point = route1.GetPoint(eachMiddlePoint)
                                Else
                                    test1 = point.X - previousPoint.X = 0
                                End If

                                ' Same scheme for horizontal segments: test2 means equal Y at the
                                ' previous index, and a repeat moves points index and index - 1 of
                                ' route1 by the vertical offset.
                                If test2 And point.Y - previousPoint.Y = 0 Then
                                    'If the previous gave an assertion of bundlesville earlier, then
                                    'allow for it to dump on the delta of this point and the previous.
                                    'for now, the increment mechanism is active.
                                    increment = yPlaneIncrement
                                    point.Y = point.Y + increment
                                    route1.SetPoint(eachMiddlePoint, point)
                                    point = route1.GetPoint(eachMiddlePoint - 1)
                                    point.Y = point.Y + increment
                                    route1.SetPoint(eachMiddlePoint - 1, point)

                                    'to test for the subsequent point coming down the pipe...
                                    normalNextPoint = route1.GetPoint(eachMiddlePoint + 1)
                                    normalNextPoint.X = Round(CDbl(normalNextPoint.X))
                                    normalNextPoint.Y = Round(CDbl(normalNextPoint.Y))

                                    test2 = point.Y - normalNextPoint.Y = 0

                                Else
                                    test2 = point.Y - previousPoint.Y = 0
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
    ''' Moves every object of both layers by minus thisMuch after a 10-unit margin is taken off.
    ''' Given a layer corner of (110, 60), the offset becomes (100, 50) and the objects move by
    ''' (-100, -50), putting that corner at (10, 10).
    ''' </summary>
    Private Sub MoveAllFurnitureInRoomThisMuch(ByRef nodeLayer As GoLayer, ByRef linkLayer As GoLayer, ByVal thisMuch As PointF)
        'clean out the selection variable
        'insert the components of the two layers into the selection variable
        Dim selectMarquee As GoSelection
        Dim points, bounds As RectangleF
        Dim sizeBuns, thisMuchAsSize As SizeF
        Dim fakeZero As PointF

        thisMuch.X -= 10.0
        thisMuch.Y -= 10.0

        ' Nodes and links go into one selection so MoveSelection moves them by the same offset.
        selectMarquee = New GoSelection(_view)
        selectMarquee.AddRange(nodeLayer)
        selectMarquee.AddRange(linkLayer)

        bounds = GoDocument.ComputeBounds(selectMarquee, _view)

        fakeZero = New PointF(0.0, 0.0)

        ' Zero minus thisMuch gives the negated offset as a size.
        sizeBuns = GoTool.SubtractPoints(fakeZero, thisMuch)
        _view.MoveSelection(selectMarquee, sizeBuns, True)
        selectMarquee = Nothing
    End Sub

    Public Sub New()
        'The constructor..
    End Sub

    ''' <summary>
    ''' Positions only objects on the given node and link layers. Automatic fixed inputs, invisible
    ''' or auto-logic links, and everything on any other layer are removed from the network, so
    ''' PerformLayout leaves them where they are while they stay in the document.
    ''' </summary>
    Public Sub DecorateLogicView(ByVal view As LogicGraphView, ByVal NodeLayer As String, ByVal LinkLayer As String)

        Dim go As GoObject
        Dim layerIdentifier As String
        Dim myLayer As GoLayer
        Dim fixer As FixedInput
        Dim link As GraphLink

        _view = view
        _doc = view.Document

        ' The network starts with every node and link in the document; the loop below only removes
        ' from it.
        _network.AddNodesAndLinksFromCollection(_doc, False)

        For Each go In _doc
            myLayer = go.Layer
            layerIdentifier = myLayer.Identifier

            If layerIdentifier = NodeLayer Then

                If TypeOf go Is FixedInput Then
                    fixer = go
                    Select Case fixer.FixedType
                        Case FixedInput.FixedInputType.AUTOLOGIC_0, FixedInput.FixedInputType.AUTOLOGIC_1
                            _network.DeleteNode(go)
                    End Select
                End If

            ElseIf layerIdentifier = LinkLayer Then

                ' Every object on the link layer is taken to be a GraphLink.
                link = go
                Select Case link.LinkType
                    Case GraphLink.GraphLinkType.Invisible, GraphLink.GraphLinkType.AutoLogic
                        _network.DeleteLink(go)
                End Select

            Else
                'This should get rid of the items on the template layer that
                'don't belong in this view.
                _network.DeleteNode(go)

            End If
        Next

        ' Spacing within a layer and between layers comes from the fields above, 20 and 30 units
        ' unless changed.
        With _layout
            .Document = view.Document
            .Network = _network
            .ColumnSpacing = _layoutColumnSpacing
            .LayerSpacing = _layoutRowSpacing
            .PerformLayout()
        End With
    End Sub

    ''' <summary>
    ''' Places nodes in three fixed columns by component kind: hardware outputs at X 10, OR gates at
    ''' X 200, output connectors at X 400, each starting at Y 10 and stacking 50 units apart in
    ''' document order. Other nodes keep their place, and every node's UserObject must be a
    ''' NodeMarker.
    ''' </summary>
    Private Sub RestructureObjectsInLayer(ByVal nodeLayer As GoLayer)
        Dim location1 As PointF = New PointF(10.0, 10.0)
        Dim location2 As PointF = New PointF(200.0, 10.0)
        Dim location3 As PointF = New PointF(400.0, 10.0)
        Dim go As GoObject
        Dim link As GraphLink
        Dim nodeTemp As BaslerGoNode
        Dim marker As NodeMarker

        For Each go In _view.Document
            If TypeOf go Is IGoLink Then
                link = go
                link.AdjustingStyle = GoLinkAdjustingStyle.Scale
            ElseIf TypeOf go Is IGoNode Then
                nodeTemp = go
                marker = nodeTemp.UserObject

                Select Case marker.LogicCompMnemonic
                    Case LogicComponentMnemonics.PhysicalHardwareOutput
                        nodeTemp.Location = location1
                        location1.Y += 50
                    Case LogicComponentMnemonics.PhysicalOutputConnector
                        nodeTemp.Location = location3
                        location3.Y += 50
                    Case LogicComponentMnemonics.HardwareOrGate
                        nodeTemp.Location = location2
                        location2.Y += 50
                End Select
            End If
        Next

    End Sub

End Class

''' <summary>
''' Hands out consecutive BPI numbers from a settable starting number; both integers are fields, so
''' the position is kept when the tracker is serialized.
''' </summary>
<Serializable()> Public Class LogicBPITracker

    Private _bpiStartingNumber As Int32

    'This is the last BPI number that was used as we created logic items
    Private _lastBPIUsed As Int32

    Public ReadOnly Property BPIStartingNumber() As Int32
        Get
            Return _bpiStartingNumber
        End Get
    End Property

    Public Property LastBPIUsed() As Int32
        Get
            Return _lastBPIUsed
        End Get
        Set(ByVal Value As Int32)
            _lastBPIUsed = Value
        End Set
    End Property

    Public Sub New(ByVal bpiStartingNumber As Int32)

        _bpiStartingNumber = bpiStartingNumber

        'The first time we use this, we will increment to the value in _bpiStartingNumber
        _lastBPIUsed = _bpiStartingNumber - 1

    End Sub

    ''' <summary>
    ''' Pre-increments, so with a starting number of 100 successive calls return 100, 101, 102.
    ''' </summary>
    Public Function GetBPINumber() As Int32

        _lastBPIUsed += 1

        Return _lastBPIUsed

    End Function

    ''' <summary>
    ''' -1 means no argument, so the next GetBPINumber returns BPIStartingNumber; any other value
    ''' makes the next number equal to it without changing BPIStartingNumber, so a restart at -1
    ''' cannot be requested.
    ''' </summary>
    Public Sub ResetBPINumber(Optional ByVal tempStartingNumber As Int32 = -1)

        If tempStartingNumber = -1 Then

            _lastBPIUsed = BPIStartingNumber - 1

        Else
            _lastBPIUsed = tempStartingNumber - 1
        End If

    End Sub

    ' This will change the starting point for BPI number
    ' generation
    Public Sub ResetStartingBPINumber(ByVal newStartingValue As Int32)
        ' LastBPIUsed is left as it is, so the new start takes effect only at the next
        ' ResetBPINumber.
        _bpiStartingNumber = newStartingValue
    End Sub
End Class
