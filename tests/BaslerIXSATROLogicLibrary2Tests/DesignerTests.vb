Imports System.Windows.Forms
Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects

''' <summary>The logic designer opened on a device's logic data, as the logic screen does.</summary>
Public Class DesignerTests

    <Fact>
    Public Sub Designer_OpensOnTheDevicesLogicWithAPagePerView()
        Using device As New LogicTestDevice(), host As New Form With {.Width = 1000, .Height = 700}
            ' The device's logic data: a diagram stored earlier.
            Dim in1 = device.PlaceInput("IN1", 10, 10)
            Dim gate = device.Place(New Basler.IXSATRO.LogicLibrary2.LogicComponents.NotGate(), 150, 10)
            device.Link(LogicTestDevice.OutPort(in1), LogicTestDevice.InPort(gate))
            device.Controller.SaveLogicDiagram(Nothing, False)

            Dim designer As New LogicDesigner() With {.Dock = DockStyle.Fill}
            host.Controls.Add(designer)
            Dim controller As New LogicDesignerController(designer, device.DatabaseHandler, device, device)
            host.Show()
            controller.ViewActivated()
            Dim until As Date = Date.Now.AddSeconds(10)
            While controller.DiagramController Is Nothing AndAlso Date.Now < until
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            End While

            Assert.NotNull(controller.DiagramController)
            Dim pages = designer.uiDockPanel.Documents.OfType(Of LogicLayerView)().Select(Function(v) v.Text).ToList()
            Assert.Contains("Main Logic", pages)
            Assert.Contains("Page 2", pages)
            Dim loaded = controller.DiagramController.GraphDoc.Cast(Of Northwoods.Go.GoObject)().Select(Function(o) o.GetType().Name).ToList()
            Assert.Contains("PhysicalInput", loaded)
            Assert.Contains("NotGate", loaded)
            host.Close()
        End Using
    End Sub

End Class
