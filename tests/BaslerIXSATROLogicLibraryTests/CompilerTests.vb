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
        Dim out1 = Place(New PhysicalOutput(_setup.DeviceLogicVariableList("OUT1")), 300, 40)
        ' Its connector goes on the physical outputs page (Layer4/Layer5), as the view does it.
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
        Link(in1, "OutputPort", gate, "AutoLinkingPort")
        Link(in2, "OutputPort", gate, "AutoLinkingPort")
        Link(gate, "OutputPort", out1, "InputPort")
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

    Public Function GetMLString(stringID As Integer) As String Implements IDatabaseStrings.GetMLString
        Return String.Format("String {0}", stringID)
    End Function

    Public Function GetComboProgramDataString(stringID As Integer, comboProgramData As String) As String Implements IDatabaseStrings.GetComboProgramDataString
        Return comboProgramData
    End Function
End Class
