' Renders one logic element from its LogicElementData as a diagram node: a gray box, bold title
' lines stacked above it, input ports and labels along the left edge, and output ports and labels
' along the right edge. Initialize needs LogicBlockData and _logicCompMnemonic already assigned,
' because it sizes the box, draws it, and then draws the inputs and outputs from the _boxRect and
' _textHeight that the earlier steps set. Child objects are registered and found again by name
' ("LogicBlock", "Title{n}", "I-{name}", "O-{name}", "TestInfo"). Enabled-status coloring, the
' test-mode PartID label and XML saving all rely on those names. UpdateInputPointData and
' UpdateOutputPointData read back the per-port attributes that SaveObjectState writes.
Imports System.Drawing
Imports System.Text
Imports System.Xml

Imports Basler.IXSATRO.LogicLibrary.MLString
Imports Northwoods.Go
Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects

Namespace LogicComponents

''' <summary>
''' Abstract base node for logic elements, refreshed through IGoObjectRefresh and persisted through
''' IXMLSaveState. Subclasses supply the element data and the mnemonic, then call Initialize to
''' build the visual children.
''' </summary>
<Serializable()> _
Public MustInherit Class LogicBlocksBase
    Inherits BaslerGoNode
    Implements IGoObjectRefresh
    Implements IXMLSaveState

    ''' <summary>
    ''' Minimum box size. CalculateBoxDimensions only ever grows the box beyond these values.
    ''' </summary>
    Private Const BOXMINWIDTH As Single = 100
    Private Const BOXMINHEIGHT As Single = 30
    ''' <summary>
    ''' Ports are 9 by 9 squares, centered vertically on the text row of their point.
    ''' </summary>
    Private Const PORTWIDTH As Single = 9
    Private Const PORTHEIGHT As Single = 9
    ''' <summary>
    ''' Gap between text rows, and between a port and its label. It is also added to the row pitch
    ''' when converting PointPosition to a y coordinate.
    ''' </summary>
    Private Const TEXTSPACERSIZE As Single = 3

    ''' <summary>
    ''' Cached result of CalculateBoxDimensions, which DrawLogicBlock copies into _boxRect.
    ''' </summary>
    Private _boxWidth As Single
    Private _boxHeight As Single
    ''' <summary>
    ''' Height of one 8-point text line. Together with TEXTSPACERSIZE it forms the row pitch used
    ''' for every input and output row.
    ''' </summary>
    Private _textHeight As Single
    ''' <summary>
    ''' Current bounds of the "LogicBlock" rectangle. Every port, label and title position is
    ''' computed from it, so it must be set before anything else is drawn.
    ''' </summary>
    Private _boxRect As New RectangleF
    ''' <summary>
    ''' Set only through SetDisabledByUsage. On a palette it grays the block, makes it unselectable
    ''' and changes its tooltip.
    ''' </summary>
    Private _disabledByUsage As Boolean
    Private _logicBlockData As LogicElementData
    ''' <summary>
    ''' Defaults to FunctionBlock. The mnemonic decides the tooltip format, the port marker flags
    ''' and which name attribute SaveObjectState writes.
    ''' </summary>
    Protected _logicCompMnemonic As BaslerMarkers.LogicComponentMnemonics = BaslerMarkers.LogicComponentMnemonics.FunctionBlock
    ''' <summary>
    ''' Switched between NormalMode and TestMode by RefreshTestInfo, so ports can show either their
    ''' description or their point name as a tooltip.
    ''' </summary>
    Protected _portToolTipMode As PortToolTipMode

#Region "Constructors"

    Protected Sub New()
    End Sub

#End Region

#Region "Enumerations"

    Public Enum PortToolTipMode
        NormalMode
        TestMode
    End Enum

#End Region

#Region "Properties"

    Public ReadOnly Property DisabledByUsage() As Boolean
        Get
            Return _disabledByUsage
        End Get
    End Property

    Public ReadOnly Property ElementName() As String
        Get
            Return _logicBlockData.ElementName
        End Get
    End Property

    ''' <summary>
    ''' Indexer that returns the input port for a point name by looking up the child "I-{name}".
    ''' Asking for "A" searches for "I-A". The result is Nothing when no such child exists, and
    ''' TryCast also yields Nothing if the child is not an InputPort.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal inputPointName As String) As InputPort
        Get
            Dim childName As String
            Dim nodeInputPort As InputPort

            childName = String.Format("I-{0}", inputPointName)

            nodeInputPort = TryCast(FindChild(childName), InputPort)

            Return nodeInputPort
        End Get
    End Property

    Public Property LogicBlockData() As LogicElementData
        Get
            Return _logicBlockData
        End Get
        Protected Set(ByVal value As LogicElementData)
            _logicBlockData = value
        End Set
    End Property

    Public ReadOnly Property LogicCompMnemonic() As BaslerMarkers.LogicComponentMnemonics
        Get
            Return _logicCompMnemonic
        End Get
    End Property

    Public ReadOnly Property GetPortToolTipMode() As PortToolTipMode
        Get
            Return _portToolTipMode
        End Get
    End Property

    Public ReadOnly Property Version() As Integer
        Get
            Return _logicBlockData.Version
        End Get
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' In palette mode this only adds the first title line as "PaletteTitle" above the box.
    ''' Otherwise it removes the palette title and padding and draws every title line. A line's
    ''' number is the line count minus its PointPosition: with three lines at positions 0, 1 and 2
    ''' the numbers are 3, 2 and 1, so position 0 ends up highest above the box.
    ''' </summary>
    Public Sub DrawTitleLines(Optional ByVal mainTitleOnly As Boolean = False)
        Dim lineCount, i As Integer
        Dim myRect As GoRectangle
        Dim pointData As LogicElementData.ElementPointData
        Dim textObj As GoObject
        Dim saveLoc As PointF

        ' Batches all child additions and removals into a single update. It is cleared again at
        ' the end of the method.
        SuspendsUpdates = True

        If mainTitleOnly = True Then
            DrawPaletteTitle(_logicBlockData.TitleLines(0).PointDisplayName)
        Else
            textObj = FindChild("PaletteTitle")
            If textObj IsNot Nothing Then
                Remove(textObj)
                RemoveChildName("PaletteTitle")
            End If

            textObj = FindChild("Padding")
            If textObj IsNot Nothing Then
                Remove(textObj)
                RemoveChildName("Padding")
            End If

            ' Position is the top-left corner of the node's whole bounds, and those bounds change
            ' as title text above the box is removed and added. Restoring Position afterwards puts
            ' that corner back where it was.
            saveLoc = Position

            ' Re-reads the box bounds because the node may have moved since Initialize, and
            ' DrawTitleLine positions each line from _boxRect.
            myRect = CType(FindChild("LogicBlock"), GoRectangle)
            If myRect IsNot Nothing Then
                _boxRect = myRect.Bounds
            End If

            lineCount = _logicBlockData.TitleLines.Count

            For i = 0 To lineCount - 1
                pointData = _logicBlockData.TitleLines(i)
                DrawTitleLine(lineCount - pointData.PointPosition, pointData.PointDisplayName, pointData.Description)
            Next

            Position = saveLoc
        End If

        SuspendsUpdates = False
    End Sub

    ''' <summary>
    ''' Stores the flag and then recolors the block at once. onGoPalette is passed through so that
    ''' only palette items change their selectability.
    ''' </summary>
    Public Sub SetDisabledByUsage(ByVal state As Boolean, Optional ByVal onGoPalette As Boolean = False)
        _disabledByUsage = state

        UpdateNodeEnabledStatus(onGoPalette)
    End Sub

    ''' <summary>
    ''' Key made of name and version. A block named X at version 3 gives "X,3".
    ''' </summary>
    Public Overrides Function GetKeyData() As String
        Return String.Format("{0},{1}", ElementName, Version)
    End Function

    ''' <summary>
    ''' Counts only inputs that have a Go port. Inputs without one are drawn as text labels only and
    ''' are not counted.
    ''' </summary>
    Public Overrides ReadOnly Property InPortQuantity() As Integer
        Get
            Dim input As LogicElementData.ElementPointData
            Dim inPorts As Integer = 0

            For i As Integer = 0 To _logicBlockData.InputList.Count - 1
                input = _logicBlockData.InputList(i)
                If input.HasGoPort Then
                    inPorts += 1
                End If
            Next

            Return inPorts
        End Get
    End Property

    Public Overrides ReadOnly Property IsLockable() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' On a palette, only usage-disabled blocks get a special message. In the diagram, each of the
    ''' three device-related statuses has its own message. Every other case falls back to the base
    ''' ToolTipText that Initialize set.
    ''' </summary>
    Public Overrides Function GetToolTip(ByVal view As GoView) As String
        If TypeOf view Is GoPalette Then
            If _disabledByUsage Then
                Return String.Format(ml_string(183, "The {0} logic function is already used in the logic diagram."), ElementName)
            End If
        Else
            If EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceSettings Then
                Return String.Format(ml_string(475, "The {0} logic function is disabled by the current device settings."), ElementName)
            ElseIf EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber Then
                Return String.Format(ml_string(476, "The {0} logic function is disabled by the current device style number."), ElementName)
            ElseIf EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue Then
                Return String.Format(ml_string(454, "The {0} logic function is disabled by the current embedded firmware selection."), ElementName)
            End If
        End If

        Return MyBase.ToolTipText
    End Function

    ''' <summary>
    ''' Returns zero, so DrawOutput creates each OutputPort with its draw flag False unless a
    ''' subclass overrides this property.
    ''' </summary>
    Public Overrides ReadOnly Property OutPortQuantity() As Integer
        Get
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Expects the "LogicBlock" child from DrawLogicBlock to exist already. Usage, PLCCC and
    ''' style-number states gray the block and make palette items unselectable. Device-settings
    ''' state also grays the block but keeps it selectable. Every other state restores light gray.
    ''' </summary>
    Protected Overrides Sub UpdateNodeEnabledStatus(ByVal onGoPalette As Boolean)
        Dim logicBlockBox As GoRectangle

        logicBlockBox = CType(FindChild("LogicBlock"), GoRectangle)

        If _disabledByUsage Or EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue Or EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber Then
            logicBlockBox.Brush = New SolidBrush(Color.DimGray)
            If onGoPalette = True Then
                Selectable = False
            End If
        ElseIf EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceSettings Then
            logicBlockBox.Brush = New SolidBrush(Color.DimGray)
            If onGoPalette = True Then
                Selectable = True
            End If
        Else
            logicBlockBox.Brush = New SolidBrush(Color.LightGray)
            If onGoPalette = True Then
                Selectable = True
            End If
        End If

        ' The status marker is chosen separately from the color. It is red for PLCCC or
        ' style-number states and yellow for device settings. Any other state removes the marker,
        ' so a block disabled only by usage is gray but has no marker.
        If EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue Or EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber Then
            LogicHelpers.InsertStatusMarker(Me, logicBlockBox, Color.Red)
        ElseIf EnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceSettings Then
            LogicHelpers.InsertStatusMarker(Me, logicBlockBox, Color.Yellow)
        Else
            LogicHelpers.RemoveStatusMarker(Me)
        End If
    End Sub

    ''' <summary>
    ''' Appends one setting to the caller's list for each title line marked
    ''' UserChangeableDescription. The lookup key is the element name plus "_T" plus the line's
    ''' PointPosition; for element X at position 1 this is "X_T1". RefreshUserStrings builds the
    ''' same key.
    ''' </summary>
    Public Overridable Sub GetUserChangeableSettings(ByVal list As List(Of LogicLibraryUserSetting), ByVal logicDescriptions As LogicDescriptionList) _
                      Implements IGoObjectRefresh.GetUserChangeableSettings
        Dim descriptionKey As String
        Dim userSetting As LogicLibraryUserSetting

        For i As Integer = 0 To LogicBlockData.TitleLines.Count - 1
            Dim element As LogicElementData.ElementPointData = LogicBlockData.TitleLines(i)
            If element.UserChangeableDescription Then
                descriptionKey = LogicBlockData.ElementName & _
                        (String.Format("_T{0}", element.PointPosition.ToString))

                userSetting = New LogicLibraryUserSetting With {.SettingName = logicDescriptions.Item(descriptionKey).SettingName, _
                                                                .IsComboBoxString = logicDescriptions.Item(descriptionKey).IsComboBoxString}

                list.Add(userSetting)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shows or hides the test label under the node. Filled, it reads "own PartID, input port
    ''' PartIDs, output port PartIDs". With node 5, inputs 6 and 7 and output 8, the text is "5, 6,
    ''' 7, 8", and BPIs 10, 11 and 12 give the tooltip "BPI:10, 11, 12".
    ''' </summary>
    Public Sub RefreshTestInfo(Optional ByVal removeTestInfo As Boolean = False) _
                      Implements IGoObjectRefresh.RefreshTestInfo
        Dim textInfo As BaslerGoText
        Dim inPort As InputPort
        Dim outPort As OutputPort
        Dim compileOrderList As StringBuilder
        Dim bpiList As StringBuilder
        Dim input As LogicElementData.ElementPointData
        Dim output As LogicElementData.ElementPointData
        Dim childName As String
        Dim saveSkipsUndoManagerState As Boolean

        ' These label edits are kept out of undo history. The caller's setting is saved here so
        ' the Finally block can restore it even when an exception occurs.
        saveSkipsUndoManagerState = Document.SkipsUndoManager
        Document.SkipsUndoManager = True

        Try
            SuspendsUpdates = True

            If removeTestInfo Then
                RemoveTestInfoLabel()
                Me._portToolTipMode = PortToolTipMode.NormalMode
            Else
                _portToolTipMode = PortToolTipMode.TestMode
                ' The label is created on first use and stays hidden until it is filled in below.
                textInfo = CType(FindChild("TestInfo"), BaslerGoText)
                If textInfo Is Nothing Then
                    AddTestInfoLabel()
                    textInfo = CType(FindChild("TestInfo"), BaslerGoText)
                End If

                compileOrderList = New StringBuilder
                bpiList = New StringBuilder

                compileOrderList.Append(PartID.ToString)

                bpiList.Append("BPI:")

                'Add input PartIDs
                For i As Integer = 0 To _logicBlockData.InputList.Count - 1
                    input = LogicBlockData.InputList(i)
                    If input.HasGoPort Then
                        childName = String.Format("I-{0}", input.PointName)
                        inPort = CType(FindChild(childName), InputPort)
                        compileOrderList.Append(", ")
                        compileOrderList.Append(inPort.PartID.ToString)

                        ' A separator is added only when the text does not end in ':'. This puts
                        ' the first index directly after "BPI:" and places ", " between later
                        ' ones.
                        If bpiList.Chars(bpiList.Length - 1) <> ":" Then
                            bpiList.Append(", ")
                        End If

                        bpiList.Append(inPort.BinaryPointIndex.ToString)
                    End If
                Next

                'Add Output PartIDs
                For i As Integer = 0 To _logicBlockData.OutputList.Count - 1
                    output = LogicBlockData.OutputList(i)
                    If output.HasGoPort Then
                        childName = String.Format("O-{0}", output.PointName)
                        outPort = CType(FindChild(childName), OutputPort)
                        compileOrderList.Append(", ")
                        compileOrderList.Append(outPort.PartID.ToString)

                        If bpiList.Chars(bpiList.Length - 1) <> ":" Then
                            bpiList.Append(", ")
                        End If

                        bpiList.Append(outPort.BinaryPointIndex.ToString)
                    End If
                Next

                textInfo.Text = compileOrderList.ToString

                ' The BPI tooltip is set only when HasBPIFromDevice is true. Otherwise the label
                ' keeps whatever tooltip it already had.
                If HasBPIFromDevice Then
                    textInfo.ToolTipText = bpiList.ToString
                End If

                textInfo.Visible = True
            End If

            SuspendsUpdates = False
        Catch ex As Exception
        Finally
            Document.SkipsUndoManager = saveSkipsUndoManagerState
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same title-line numbering as DrawTitleLines (line count minus PointPosition), so
    ''' each new description reaches the Title child that was drawn for that line. Lines that were
    ''' never drawn are skipped silently by RefreshTitleLine.
    ''' </summary>
    Public Overridable Sub RefreshUserStrings(ByVal logicDescriptions As LogicDescriptionList) Implements IGoObjectRefresh.RefreshUserStrings
        Dim descriptionKey As String
        Dim revTitleLineNum As Integer

        For i As Integer = 0 To LogicBlockData.TitleLines.Count - 1
            Dim element As LogicElementData.ElementPointData = LogicBlockData.TitleLines(i)
            If element.UserChangeableDescription Then
                descriptionKey = LogicBlockData.ElementName & _
                        (String.Format("_T{0}", element.PointPosition.ToString))

                revTitleLineNum = LogicBlockData.TitleLines.Count - element.PointPosition
                RefreshTitleLine(revTitleLineNum, logicDescriptions.Item(descriptionKey).Description)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Requires at least one title line, since the tooltip comes from item 0. FunctionBlocks show
    ''' "Description (PointName)", while other kinds show only the description. The order matters:
    ''' the size is computed before the box is drawn, and the box is drawn before the ports, which
    ''' read _boxRect. Title lines are not drawn here; DrawTitleLines adds them.
    ''' </summary>
    Protected Sub Initialize()
        Dim myNode As BaslerMarkers.NodeMarker

        If _logicCompMnemonic = BaslerMarkers.LogicComponentMnemonics.FunctionBlock Then
            ToolTipText = String.Format("{0} ({1})", _logicBlockData.TitleLines.Item(0).Description, _logicBlockData.TitleLines.Item(0).PointName)
        Else
            ToolTipText = _logicBlockData.TitleLines.Item(0).Description
        End If

        ' The NodeMarker stored in UserObject carries the name and mnemonic. SaveObjectState reads
        ' it back with DirectCast, so UserObject must keep holding a NodeMarker.
        myNode = New BaslerMarkers.NodeMarker
        myNode.Name = ElementName
        myNode.LogicCompMnemonic = _logicCompMnemonic

        PartID = _logicBlockData.PartID
        Me.SetIsLocked(_logicBlockData.IsLocked)
        UserObject = CType(myNode, Object)

        ' The changed-size result is not needed here, because the box is drawn fresh right
        ' afterwards.
        CalculateBoxDimensions()

        DrawLogicBlock(Color.LightGray)
        DrawInputs()
        DrawOutputs()

        InsertLockImage()
    End Sub

    ''' <summary>
    ''' Writes one Node element. It holds the mnemonic as an integer, ElementName for
    ''' FunctionBlocks, TypeName for other kinds only in test mode, then version, PartID, lock state
    ''' and the top-left position. After that come per-port attributes such as "I-A-PartID" and,
    ''' when HasBPIFromDevice is true, "I-A-BPI".
    ''' </summary>
    Public Overridable Sub SaveObjectState(ByVal xmlWriter As XmlWriter, Optional ByVal testMode As Boolean = False) Implements IXMLSaveState.SaveObjectState
        Dim myNode As BaslerMarkers.NodeMarker

        xmlWriter.WriteStartElement("Node")

        myNode = DirectCast(UserObject, BaslerMarkers.NodeMarker)
        xmlWriter.WriteAttributeString("Type", CInt(myNode.LogicCompMnemonic).ToString)

        If ((testMode) AndAlso (_logicCompMnemonic <> BaslerMarkers.LogicComponentMnemonics.FunctionBlock)) Then
            xmlWriter.WriteAttributeString("TypeName", myNode.Name)
        End If

        If _logicCompMnemonic = BaslerMarkers.LogicComponentMnemonics.FunctionBlock Then
            xmlWriter.WriteAttributeString("ElementName", myNode.Name)
        End If

        ' XmlConvert writes culture-invariant text, so numbers and booleans read back the same way
        ' on any locale.
        xmlWriter.WriteAttributeString("Ver", XmlConvert.ToString(_logicBlockData.Version))
        xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(PartID))
        xmlWriter.WriteAttributeString("Locked", XmlConvert.ToString(IsLocked))
        xmlWriter.WriteAttributeString("X", XmlConvert.ToString(Left))
        xmlWriter.WriteAttributeString("Y", XmlConvert.ToString(Top))

        For i As Integer = 0 To LogicBlockData.InputList.Count - 1
            Dim input As LogicElementData.ElementPointData = LogicBlockData.InputList.Item(i)
            If input.HasGoPort = True Then
                Dim childName As String = String.Format("I-{0}", input.PointName)
                ' Only inputs with a Go port have an "I-" child, which is why the HasGoPort check
                ' comes before this lookup.
                Dim inPort As InputPort = CType(FindChild(childName), InputPort)

                xmlWriter.WriteAttributeString(String.Format("{0}-PartID", childName), XmlConvert.ToString(inPort.PartID))
                If HasBPIFromDevice Then
                    xmlWriter.WriteAttributeString(String.Format("{0}-BPI", childName), XmlConvert.ToString(inPort.BinaryPointIndex))
                End If
            End If
        Next

        For i As Integer = 0 To LogicBlockData.OutputList.Count - 1
            Dim output As LogicElementData.ElementPointData = LogicBlockData.OutputList.Item(i)
            If output.HasGoPort = True Then
                Dim childName As String = String.Format("O-{0}", output.PointName)
                Dim outPort As OutputPort = CType(FindChild(childName), OutputPort)

                xmlWriter.WriteAttributeString(String.Format("{0}-PartID", childName), XmlConvert.ToString(outPort.PartID))
                If HasBPIFromDevice Then
                    xmlWriter.WriteAttributeString(String.Format("{0}-BPI", childName), XmlConvert.ToString(outPort.BinaryPointIndex))
                End If
            End If
        Next

        xmlWriter.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Does nothing when no "Title{n}" child exists. This lets callers refresh lines that were
    ''' never drawn without any harm.
    ''' </summary>
    Protected Sub RefreshTitleLine(ByVal whichLine As Integer, ByVal newText As String)
        Dim textObj As BaslerGoText
        Dim childName As String

        childName = String.Format("Title{0}", whichLine)

        textObj = CType(FindChild(childName), BaslerGoText)
        If textObj Is Nothing Then
            Exit Sub
        End If

        textObj.Text = newText
    End Sub

    ''' <summary>
    ''' Works on the block passed in, not necessarily on Me. It removes Title1 through TitleN from
    ''' both the children and the name map, so a later FindChild cannot return a stale label.
    ''' </summary>
    Protected Sub RemoveTitleLines(ByVal logicBlock As LogicBlocksBase)
        Dim titleCount As Integer

        titleCount = logicBlock.LogicBlockData.TitleLines.Count

        For i As Integer = 1 To titleCount
            Dim label As GoObject = logicBlock.FindChild(String.Format("Title{0}", i))
            If label IsNot Nothing Then
                logicBlock.Remove(label)
                logicBlock.RemoveChildName(String.Format("Title{0}", i))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reads the attribute names that SaveObjectState writes for an input, such as "I-A-PartID",
    ''' with -1 as the fallback value. The point data is updated in place before the ports are drawn
    ''' from it.
    ''' </summary>
    Protected Sub UpdateInputPointData(ByVal node As XmlNode, ByVal pointData As LogicElementData.ElementPointData)
        pointData.PartID = XMLLogicFileRoutines.GetAttribute_Integer(node, String.Format("I-{0}-PartID", pointData.PointName), -1)
        pointData.BinaryPointIndex = XMLLogicFileRoutines.GetAttribute_Integer(node, String.Format("I-{0}-BPI", pointData.PointName), -1)
    End Sub

    ''' <summary>
    ''' Output counterpart of UpdateInputPointData, reading the "O-{name}" attributes with the same
    ''' -1 fallback.
    ''' </summary>
    Protected Sub UpdateOutputPointData(ByVal node As XmlNode, ByVal pointData As LogicElementData.ElementPointData)
        pointData.PartID = XMLLogicFileRoutines.GetAttribute_Integer(node, String.Format("O-{0}-PartID", pointData.PointName), -1)
        pointData.BinaryPointIndex = XMLLogicFileRoutines.GetAttribute_Integer(node, String.Format("O-{0}-BPI", pointData.PointName), -1)
    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Creates a 15-unit strip just below the node's current bounds, as wide as the node. It is
    ''' hidden and unselectable until RefreshTestInfo fills it and shows it.
    ''' </summary>
    Private Sub AddTestInfoLabel()
        Dim textInfo As New BaslerGoText()

        textInfo.Bounds = New RectangleF(Left, Top + Height, Width, 15.0F)
        textInfo.Alignment = GoObject.BottomLeft
        textInfo.FontSize = 8
        textInfo.Visible = False
        textInfo.Selectable = False

        Add(textInfo)
        AddChildName("TestInfo", textInfo)
    End Sub

    ''' <summary>
    ''' Measures text with a throwaway 8-point GoText, bold for titles and regular for point labels.
    ''' The width is the largest of 100, the widest title, and the widest input plus the widest
    ''' output plus 25. For example, MaxInOutPositions 3 with a text height of 12 gives 5 rows and a
    ''' height of 5*12 + 4*3 = 72. Returns True only when the size changed.
    ''' </summary>
    Private Function CalculateBoxDimensions() As Boolean
        Dim maxTextWidth As Single = BOXMINWIDTH
        Dim maxTextHeight As Single = BOXMINHEIGHT
        Dim textLines As Integer
        Dim spacers As Single
        Dim inputMaxSize As Single
        Dim outputMaxSize As Single
        Dim testText As New GoText

        testText.FontSize = 8
        testText.Bold = True

        For i As Integer = 0 To _logicBlockData.TitleLines.Count - 1
            testText.Text = (_logicBlockData.TitleLines(i).PointDisplayName)
            maxTextWidth = Math.Max(maxTextWidth, testText.Width)
        Next

        testText.Bold = False

        For i As Integer = 0 To _logicBlockData.InputList.Count - 1
            testText.Text = (_logicBlockData.InputList(i).PointDisplayName)
            inputMaxSize = Math.Max(inputMaxSize, testText.Width)
        Next

        For i As Integer = 0 To _logicBlockData.OutputList.Count - 1
            testText.Text = (_logicBlockData.OutputList(i).PointDisplayName)
            outputMaxSize = Math.Max(outputMaxSize, testText.Width)
        Next

        ' A sample string used only to measure the height of one line of regular text.
        testText.Text = ("Test")
        _textHeight = testText.Height

        'make sure that there is at least a 25 px gap between the widest input
        'and output text.
        maxTextWidth = Math.Max(maxTextWidth, inputMaxSize + outputMaxSize + 25)

        ' Rows run from 0 to MaxInOutPositions, plus extra rows, so the bottom point row still
        ' fits inside the box.
        textLines = _logicBlockData.MaxInOutPositions + 2 'reserve one for the block and one for the name

        spacers = (textLines * _textHeight) + ((textLines - 1) * TEXTSPACERSIZE)

        maxTextHeight = Math.Max(maxTextHeight, spacers)

        If (_boxWidth <> maxTextWidth) Or (_boxHeight <> maxTextHeight) Then
            _boxWidth = maxTextWidth
            _boxHeight = maxTextHeight
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' The row's y is the box top plus PointPosition times (text height plus 3). With a top of 100,
    ''' position 2 and a height of 12, the row starts at 130. The port sits on the box's left edge,
    ''' centered on the row (130 + 6 - 4.5). The label always follows 3 units to the right of the
    ''' port's width, even when no port is drawn.
    ''' </summary>
    Private Sub DrawInput(ByVal pointData As LogicElementData.ElementPointData)
        Dim stringPos As New PointF
        Dim rectPos As New RectangleF
        Dim textObj As BaslerGoText
        Dim ypos As Single

        ypos = _boxRect.Top + (pointData.PointPosition * (_textHeight + TEXTSPACERSIZE))

        If pointData.HasGoPort Then
            Dim portInfo As New BaslerMarkers.InputPortMarker
            Dim inputPort As InputPort

            portInfo.Name = pointData.PointName
            portInfo.Position = pointData.CompileOrder
            portInfo.BinaryPointIndex = pointData.BinaryPointIndex

            ' On FunctionBlocks the input marker is flagged as an exit port. This is the reverse
            ' of DrawOutput, which flags outputs as entry ports.
            If _logicCompMnemonic = BaslerMarkers.LogicComponentMnemonics.FunctionBlock Then
                portInfo.ExitPort = True
            End If

            rectPos.X = _boxRect.X
            rectPos.Y = ypos + (_textHeight / 2) - (PORTHEIGHT / 2)
            rectPos.Height = PORTHEIGHT
            rectPos.Width = PORTWIDTH

            inputPort = New InputPort(True, pointData.AutoLogic0)
            inputPort.Bounds = rectPos
            inputPort.PartID = pointData.PartID
            inputPort.BinaryPointIndex = pointData.BinaryPointIndex
            inputPort.NormalModeToolTip = pointData.Description
            inputPort.TestModeToolTip = pointData.PointName
            inputPort.UserObject = CType(portInfo, Object)

            Add(inputPort)
            ' The "I-{name}" key is what the indexer, RefreshTestInfo and SaveObjectState look up
            ' later.
            AddChildName(String.Format("I-{0}", pointData.PointName), inputPort)
        End If

        stringPos.X = _boxRect.X + PORTWIDTH + TEXTSPACERSIZE
        stringPos.Y = ypos

        textObj = New BaslerGoText
        textObj.Text = pointData.PointDisplayName
        textObj.ToolTipText = pointData.Description
        textObj.FontSize = 8
        textObj.Alignment = GoObject.MiddleLeft
        textObj.Position = stringPos
        textObj.Selectable = False

        Add(textObj)
        AddChildName(String.Format("I-{0}Label", pointData.PointName), textObj)
    End Sub

    Private Sub DrawInputs()
        Dim inputCount As Integer

        inputCount = _logicBlockData.InputList.Count

        For i As Integer = 0 To inputCount - 1
            Dim curInput As LogicElementData.ElementPointData = _logicBlockData.InputList(i)
            DrawInput(curInput)
        Next
    End Sub

    Private Sub DrawLogicBlock(ByVal BoxColor As Color)
        Dim logicBlock As GoRectangle

        logicBlock = New GoRectangle
        _boxRect.X = Left
        _boxRect.Y = Top
        _boxRect.Width = _boxWidth
        _boxRect.Height = _boxHeight

        With logicBlock
            .Bounds = _boxRect
            .Brush = New SolidBrush(BoxColor)
            .Selectable = False
        End With

        Add(logicBlock)
        AddChildName("LogicBlock", logicBlock)
    End Sub

    ''' <summary>
    ''' Uses the same row y as DrawInput. The port is placed just outside the right edge of the box.
    ''' The label is right-aligned so it ends 3 units inside that edge, which is why its width is
    ''' read after its text is set.
    ''' </summary>
    Private Sub DrawOutput(ByVal pointData As LogicElementData.ElementPointData)
        Dim stringPos As New PointF
        Dim rectPos As New RectangleF
        Dim textObj As BaslerGoText
        Dim ypos As Single
        Dim drawOutputPort As Boolean

        ypos = _boxRect.Top + (pointData.PointPosition * (_textHeight + TEXTSPACERSIZE))

        If pointData.HasGoPort Then
            Dim portInfo As New BaslerMarkers.OutputPortMarker
            Dim outputPort As OutputPort

            portInfo.Name = pointData.PointName
            portInfo.Position = pointData.CompileOrder
            portInfo.BinaryPointIndex = pointData.BinaryPointIndex

            If _logicCompMnemonic = BaslerMarkers.LogicComponentMnemonics.FunctionBlock Then
                portInfo.EntryPort = True
            End If

            rectPos.X = _boxRect.Left + _boxRect.Width
            rectPos.Y = ypos + (_textHeight / 2) - (PORTHEIGHT / 2)
            rectPos.Height = PORTHEIGHT
            rectPos.Width = PORTWIDTH

            ' The output port's draw flag follows OutPortQuantity, which is zero in this class.
            drawOutputPort = False
            If OutPortQuantity > 0 Then
                drawOutputPort = True
            End If

            outputPort = New OutputPort(drawOutputPort)
            outputPort.Bounds = rectPos
            outputPort.PartID = pointData.PartID
            outputPort.BinaryPointIndex = pointData.BinaryPointIndex
            outputPort.NormalModeToolTip = pointData.Description
            outputPort.TestModeToolTip = pointData.PointName
            outputPort.UserObject = CType(portInfo, Object)

            Add(outputPort)
            ' RefreshTestInfo and SaveObjectState find this port again through its "O-{name}" key.
            AddChildName(String.Format("O-{0}", pointData.PointName), outputPort)
        End If

        textObj = New BaslerGoText
        With textObj
            .Text = pointData.PointDisplayName
            .ToolTipText = pointData.Description
            .FontSize = 8
            .Alignment = GoObject.MiddleRight
            stringPos.X = _boxRect.X + _boxRect.Width - textObj.Width - TEXTSPACERSIZE
            stringPos.Y = ypos
            .Position = stringPos
            .Selectable = False
        End With

        Add(textObj)
        AddChildName(String.Format("O-{0}Label", pointData.PointName), textObj)
    End Sub

    Private Sub DrawOutputs()
        Dim outputCount As Integer

        outputCount = _logicBlockData.OutputList.Count

        For i As Integer = 0 To outputCount - 1
            Dim curOut As LogicElementData.ElementPointData = _logicBlockData.OutputList(i)
            DrawOutput(curOut)
        Next
    End Sub

    ''' <summary>
    ''' Places the bold title 2 units above the box, then an empty "Padding" text one more line
    ''' higher, which adds blank space to the node's bounds above the title. DrawTitleLines removes
    ''' both by name when it draws the full titles.
    ''' </summary>
    Private Sub DrawPaletteTitle(ByVal titleText As String)
        Dim textObj As GoText
        Dim stringPos As New PointF

        textObj = New GoText
        With textObj
            .Text = titleText
            .FontSize = 8
            .Bold = True
            .Selectable = False
            stringPos.X = _boxRect.X
            stringPos.Y = _boxRect.Y - 2 - textObj.Height
            .Position = stringPos
        End With

        Add(textObj)
        AddChildName("PaletteTitle", textObj)

        textObj = New GoText
        With textObj
            .Text = ""
            .FontSize = 8
            .Bold = True
            .Selectable = False
            stringPos.X = _boxRect.X
            stringPos.Y = _boxRect.Y - 2 - (textObj.Height * 2)
            .Position = stringPos
        End With

        Add(textObj)
        AddChildName("Padding", textObj)
    End Sub

    Private Sub DrawTitleLine(ByVal whichLine As Integer, ByVal titleText As String, ByVal toolTipText As String)
        Dim existingObj As GoObject
        Dim textObj As BaslerGoText
        Dim stringPos As New PointF

        existingObj = FindChild(String.Format("Title{0}", whichLine))
        ' If the text has already been added, simply update the label text.
        If existingObj IsNot Nothing Then
            RefreshTitleLine(whichLine, titleText)
            Return
        End If

        textObj = New BaslerGoText
        With textObj
            .Text = titleText
            .ToolTipText = toolTipText
            .FontSize = 8
            .Bold = True
            .Selectable = False
            stringPos.X = _boxRect.X
            stringPos.Y = _boxRect.Y - 2 - (textObj.Height * whichLine) - (1 * (whichLine - 1))
            .Position = stringPos
        End With

        Add(textObj)
        AddChildName(String.Format("Title{0}", whichLine), textObj)
    End Sub

    ''' <summary>
    ''' Removes the test label from both the children and the name map. It does nothing when no
    ''' label exists.
    ''' </summary>
    Private Sub RemoveTestInfoLabel()
        Dim textInfo As GoObject

        textInfo = FindChild("TestInfo")
        If textInfo IsNot Nothing Then
            Remove(textInfo)
            RemoveChildName("TestInfo")
        End If
    End Sub

#End Region

End Class

End Namespace
