' Each test builds a diagram through LogicTestDevice, sets up the controller's simulation user
' settings and then starts a LogicSimulator on the document. The tests drive input changes and
' node processing by hand, in place of the designer's timer, and read back link states or link
' selectability. StateInto reads the logic state of the first link into a port.
Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary2.LogicComponents
Imports Northwoods.Go

''' <summary>The logic simulator stepping a diagram as the designer's simulation timer does.</summary>
Public Class SimulationTests

    ''' <summary>The state carried by the link into a port.</summary>
    Private Shared Function StateInto(port As GoPort) As Boolean
        Dim links = port.Links.GetEnumerator()
        ' Fails the test if the port has no link; only the first link is read.
        Assert.True(links.MoveNext())
        Return DirectCast(links.Current, GraphLink).LogicState
    End Function

    <Fact>
    Public Sub Simulation_NotGateDrivesItsOutputWithTheInverseOfItsInput()
        Using device As New LogicTestDevice()
            Dim in1 = device.PlaceInput("IN1", 10, 10)
            Dim gate = device.Place(New NotGate(), 150, 10)
            Dim out1 = device.PlaceOutput("OUT1", 300, 10)
            device.Link(LogicTestDevice.OutPort(in1), LogicTestDevice.InPort(gate))
            device.Link(LogicTestDevice.OutPort(gate), LogicTestDevice.InPort(out1))
            device.Controller.SetupSimulationUserSettings()
            Dim simulator As New LogicSimulator()

            simulator.StartSimulation(device.Doc)
            ' No input change has been sent yet, so IN1 counts as low and the NOT gate is expected
            ' to drive OUT1 high.
            Dim whileLow As Boolean = StateInto(LogicTestDevice.InPort(out1))
            simulator.LogicInputStateChange("IN1", True)
            simulator.ProcessInternalNodes()
            ' Both states are captured while the simulation runs and checked only after it stops.
            Dim whileHigh As Boolean = StateInto(LogicTestDevice.InPort(out1))
            simulator.StopSimulation()

            Assert.True(whileLow)
            Assert.False(whileHigh)
        End Using
    End Sub

    <Fact>
    Public Sub Simulation_Stopped_LeavesAnAutoLogicLinkUnselectable()
        Using device As New LogicTestDevice()
            Dim in1 = device.PlaceInput("IN1", 10, 10)
            Dim out1 = device.PlaceOutput("OUT1", 300, 10)
            ' Built by hand because the Link helper only makes Standard links.
            Dim autoLink As New GraphLink(GraphLink.GraphLinkType.AutoLogic)
            device.Doc.StartTransaction()
            Assert.True(autoLink.SetupLink(device.Doc, LogicTestDevice.OutPort(in1).PartID, LogicTestDevice.InPort(out1).PartID))
            device.Doc.Add(autoLink)
            device.Doc.FinishTransaction("New Link")
            device.Controller.SetupSimulationUserSettings()
            Dim simulator As New LogicSimulator()

            simulator.StartSimulation(device.Doc)
            simulator.StopSimulation()

            ' Stopping the simulation leaves the AutoLogic link unselectable.
            Assert.False(autoLink.Selectable)
        End Using
    End Sub

End Class
