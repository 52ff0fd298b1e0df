Imports System.IO
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary.LogicComponents
Imports Basler.IXSATRO.LogicLibrary.LogicInOuts
Imports Northwoods.Go

''' <summary>
''' A small diagram on the first generation's document, compiled by both of its compilers.
''' </summary>
Public Class CompilerTests
    Implements IDatabaseStrings, IDisposable

    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "LogicTests002_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _setup As LogicSetup

    Public Sub New()
        Directory.CreateDirectory(_folder)
        Dim dbFile As String = Path.Combine(_folder, "LogicTestDevice.dat")
        Using source As Stream = GetType(CompilerTests).Assembly.GetManifestResourceStream("LogicTestDevice.dat"),
              target As New FileStream(dbFile, FileMode.Create)
            source.CopyTo(target)
        End Using
        _setup = New LogicSetup(Me, dbFile) With {.DeviceName = "LOGICTEST", .LogicPLCCodeVersion = "1.0", .LogicPLCCodeCCValue = 1}
        _setup.Initialize(New List(Of String) From {Path.Combine(_folder, "LogicPic.xml")}, New List(Of LogicPLCCodeDataItem) From {New LogicPLCCodeDataItem()})
        _setup.LogicSetupData.SetupLogicSetupData(1)
        _setup.LogicComponents.EnableAllElements(1)
        _setup.LogicElements.EnableAllElements(1)
        _setup.DeviceLogicVariableList.EnableAllLogicVariables(1)
        Dim doc As New LogicGraphDocument(_setup)
        _setup.InitLogicDocumentLayers(3, doc)
        _setup.GraphDoc = doc
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(_folder, True)
    End Sub

    Private Function Place(Of T As GoObject)(node As T, x As Single, y As Single) As T
        node.Position = New PointF(x, y)
        _setup.GraphDoc.Add(node)
        Return node
    End Function

    ''' <summary>Drops a copy of a palette object onto the document, as the view does.</summary>
    Private Function Drop(Of T As GoObject)(paletteNode As T, x As Single, y As Single) As T
        Dim coll As New GoCollection()
        coll.Add(paletteNode)
        Dim env As GoCopyDictionary = _setup.GraphDoc.CopyFromCollection(coll, False, False, New SizeF(x - paletteNode.Left, y - paletteNode.Top), Nothing)
        Return DirectCast(env(paletteNode), T)
    End Function

    Private Sub Link(fromNode As GoGroup, fromPort As String, toNode As GoGroup, toPort As String)
        Dim newLink As New Basler.IXSATRO.LogicLibrary2.BaslerGoObjects.GraphLink(Basler.IXSATRO.LogicLibrary2.BaslerGoObjects.GraphLink.GraphLinkType.Standard)
        Assert.True(newLink.SetupLink(_setup.GraphDoc, DirectCast(fromNode.FindChild(fromPort), GoPort).PartID, DirectCast(toNode.FindChild(toPort), GoPort).PartID), "link refused")
        _setup.GraphDoc.Add(newLink)
    End Sub

    Private Function CompiledCode(compiler As ILogicCompiler) As String
        Dim in1 = Place(New PhysicalInput(_setup.DeviceLogicVariableList("IN1")), 10, 10)
        Dim in2 = Place(New PhysicalInput(_setup.DeviceLogicVariableList("IN2")), 10, 80)
        Dim gate = Drop(New AndGate(), 150, 40)
        Dim out1 = PlaceOutput1(300, 40)
        Link(in1, "OutputPort", gate, "AutoLinkingPort")
        Link(in2, "OutputPort", gate, "AutoLinkingPort")
        Link(gate, "OutputPort", out1, "InputPort")
        Return Compiled(compiler)
    End Function

    ''' <summary>
    ''' Places OUT1. Its connector goes on the physical outputs page (Layer4/Layer5), as the view
    ''' does it.
    ''' </summary>
    Private Function PlaceOutput1(x As Single, y As Single) As PhysicalOutput
        Dim out1 = Place(New PhysicalOutput(_setup.DeviceLogicVariableList("OUT1")), x, y)
        Dim doc As LogicGraphDocument = _setup.GraphDoc
        Dim nodeLayer As GoLayer = doc.DefaultLayer, linksLayer As GoLayer = doc.LinksLayer
        doc.DefaultLayer = doc.Layers.Find("Layer4")
        doc.LinksLayer = doc.Layers.Find("Layer5")
        doc.HardwareOutputs.AddOutputConnector(HardwareOutputCollection.OutputType.Physical, doc, out1, _setup.DeviceLogicVariableList("OUT1"))
        ' The view (not the document) records the hardware output's ports, so the connector's
        ' single link to it is made here the way the view's bookkeeping makes it.
        Dim connector As GoGroup = doc.Layers.Find("Layer4").Cast(Of GoObject)().OfType(Of PhysicalOutputConnector)().Single()
        Dim hardware As GoGroup = doc.Layers.Find("Layer4").Cast(Of GoObject)().OfType(Of HardwareOutput)().Single()
        If DirectCast(hardware.FindChild("InputPort"), GoPort).LinksCount = 0 Then
            Dim singleLink As New Basler.IXSATRO.LogicLibrary2.BaslerGoObjects.GraphLink(Basler.IXSATRO.LogicLibrary2.BaslerGoObjects.GraphLink.GraphLinkType.Connector, False)
            Assert.True(singleLink.SetupLink(doc, DirectCast(connector.FindChild("OutputPort"), GoPort).PartID, DirectCast(hardware.FindChild("InputPort"), GoPort).PartID))
            doc.Add(singleLink)
        End If
        doc.DefaultLayer = nodeLayer
        doc.LinksLayer = linksLayer
        Return out1
    End Function

    Private Function Compiled(compiler As ILogicCompiler) As String
        compiler.Compile(_setup.GraphDoc, ILogicCompiler.CompilerModes.Normal, True)
        Return File.ReadAllText(compiler.MyFileHandler.plcCodeFileName)
    End Function

    Private Shared ReadOnly ExpectedCode As String() = {";LOGICTEST Logic Code:1.0;", "BUF:10,11:0,1:;", "AND:0,1:0:;", "BUF:0:20:;"}

    ''' <summary>The code lines: inputs at BPI 10 and 11 buffered to 0 and 1, ANDed, and buffered out to OUT1 at BPI 20.</summary>
    Private Shared Function Lines(code As String) As String()
        Return code.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    <Fact>
    Public Sub LatestCompiler_CompilesTwoInputsThroughAndGate()
        Dim code As String = CompiledCode(New LogicCompiler.Compiler(_setup.LogicPLCCodeVersion, _setup.LogicSetupData))

        Assert.Equal(ExpectedCode, Lines(code))
    End Sub

    <Fact>
    Public Sub Original2020Compiler_CompilesTwoInputsThroughAndGate()
        Dim code As String = CompiledCode(New LogicCompilerOrg2020.Compiler(_setup.LogicPLCCodeVersion, _setup.LogicSetupData))

        Assert.Equal(ExpectedCode, Lines(code))
    End Sub

    <Fact>
    Public Sub LatestCompiler_CompilesAsManyFeedbacksAsAllowed()
        CompilesAsManyFeedbacksAsAllowed(New LogicCompiler.Compiler(_setup.LogicPLCCodeVersion, _setup.LogicSetupData))
    End Sub

    <Fact>
    Public Sub Original2020Compiler_CompilesAsManyFeedbacksAsAllowed()
        CompilesAsManyFeedbacksAsAllowed(New LogicCompilerOrg2020.Compiler(_setup.LogicPLCCodeVersion, _setup.LogicSetupData))
    End Sub

    ''' <summary>
    ''' Sixteen latches, each an OR gate fed back from an AND gate, are as many feedbacks as the
    ''' test device allows (MaxFeedbackAllowed 16, from BPI 200), so each gets its own BPI.
    ''' </summary>
    Private Sub CompilesAsManyFeedbacksAsAllowed(compiler As ILogicCompiler)
        Dim in1 = Place(New PhysicalInput(_setup.DeviceLogicVariableList("IN1")), 10, 10)
        Dim in2 = Place(New PhysicalInput(_setup.DeviceLogicVariableList("IN2")), 10, 80)
        Dim groups = {Drop(New OrGate(), 600, 40), Drop(New OrGate(), 600, 240)}
        For i As Integer = 0 To 15
            Dim latch = Drop(New OrGate(), 200, 40 + 60 * i)
            Dim hold = Drop(New AndGate(), 400, 40 + 60 * i)
            Link(in1, "OutputPort", latch, "AutoLinkingPort")
            Link(latch, "OutputPort", hold, "AutoLinkingPort")
            Link(in2, "OutputPort", hold, "AutoLinkingPort")
            Link(hold, "OutputPort", latch, "AutoLinkingPort")
            Link(latch, "OutputPort", groups(i \ 8), "AutoLinkingPort")
        Next
        Dim all = Drop(New OrGate(), 800, 40)
        Link(groups(0), "OutputPort", all, "AutoLinkingPort")
        Link(groups(1), "OutputPort", all, "AutoLinkingPort")
        Link(all, "OutputPort", PlaceOutput1(1000, 40), "InputPort")
        Dim code As String = Nothing
        ' A background thread, so that a compile that never ends fails this test and not the run.
        Dim compiling As New Threading.Thread(Sub() code = Compiled(compiler)) With {.IsBackground = True}
        compiling.Start()
        Assert.True(compiling.Join(TimeSpan.FromMinutes(2)), "compile did not end")

        ' The last line buffers OUT1 (BPI 20) and the sixteen feedbacks.
        Dim outputs = Lines(code).Last().Split(":"c)(2).Split(","c).Select(AddressOf Integer.Parse)
        Assert.Equal(Enumerable.Range(200, 16).Concat({20}).OrderBy(Function(b) b), outputs.OrderBy(Function(b) b))
    End Sub

    <Fact>
    Public Sub LatestCompiler_NetListNamesEachLinksToPort()
        Dim compiler As New LogicCompiler.Compiler(_setup.LogicPLCCodeVersion, _setup.LogicSetupData)
        CompiledCode(compiler)

        ' After the file's header, the column names and the document name, a row per link: its
        ' PartID first and the PartID of its to-port in the eleventh column.
        Dim rows = File.ReadAllLines(compiler.MyFileHandler.NetListCalcFileName).Skip(3).Where(Function(r) r <> "").Select(Function(r) r.Split(","c)).ToList()
        Assert.NotEmpty(rows)
        For Each row In rows
            Dim link = DirectCast(_setup.GraphDoc.FindPart(Integer.Parse(row(0))), Basler.IXSATRO.LogicLibrary2.BaslerGoObjects.GraphLink)
            Assert.Equal(DirectCast(link.ToPort, GoPort).PartID, Integer.Parse(row(10)))
        Next
    End Sub

    ''' <summary>
    ''' Below the last buffer, eleven gates share the output of one gate and have 34 inputs
    ''' between them, more than a bin holds, so one gate is pushed up beside the last buffer and
    ''' the last buffer moves up a level. It must read the BPIs the level below it writes.
    ''' </summary>
    <Fact>
    Public Sub Optimizer_LastBufferMovedUpReadsTheLevelBelow()
        Dim numbers = Function(first As Integer, count As Integer) String.Join(",", Enumerable.Range(first, count))
        Dim gates = Enumerable.Range(0, 11).Select(Function(k) String.Format("AND:0,{0}:{1}:", numbers(3 * k + 1, 3), k))
        Dim raw As String = String.Join(vbCrLf, {";LOGICTEST Logic Code:1.0;",
            "BUF:" & numbers(100, 36) & ":" & numbers(0, 36) & ":;",
            "AND:0,1:0:|BUF:" & numbers(2, 34) & ":" & numbers(1, 34) & ":;",
            String.Join("|", gates) & "|BUF:34:11:;",
            "BUF:" & numbers(0, 12) & ":" & numbers(20, 12) & ":;"})
        Dim handler As New LogicCompiler.FileHandler(_setup.LogicPLCCodeVersion)
        Dim optimizer As New LogicCompiler.CompilerOTF(handler, _setup.LogicSetupData)
        optimizer.StreamToString(New StreamReader(New MemoryStream(Text.Encoding.ASCII.GetBytes(raw))))
        Assert.True(optimizer.OptimizeNEW(handler.GetPLCCodeWriter(_setup.DeviceName), -1, True))
        handler.ClosePLCCodeWriter()

        Dim code As String() = Lines(File.ReadAllText(handler.plcCodeFileName))
        Dim written = code(code.Length - 2).Split("|"c).SelectMany(Function(node) node.Split(":"c)(2).Split(","c))
        Assert.All(code.Last().Split(":"c)(1).Split(","c), Sub(bpi) Assert.Contains(bpi, written))
    End Sub

    Public Function GetMLString(stringID As Integer) As String Implements IDatabaseStrings.GetMLString
        Return String.Format("String {0}", stringID)
    End Function

    Public Function GetComboProgramDataString(stringID As Integer, comboProgramData As String) As String Implements IDatabaseStrings.GetComboProgramDataString
        Return comboProgramData
    End Function
End Class
