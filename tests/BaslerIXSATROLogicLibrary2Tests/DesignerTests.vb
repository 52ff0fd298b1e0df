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
            Dim controller As LogicDesignerController = OpenDesigner(device, host, designer)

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

    <Fact>
    Public Sub RenameLogicTabs_KeepsTheNameTyped_AndGivesTheDesignerBack()
        Using device As New LogicTestDevice(), host As New Form With {.Width = 1000, .Height = 700}
            Dim designer As New LogicDesigner() With {.Dock = DockStyle.Fill}
            ' The device's logic data: an empty diagram stored earlier.
            device.Controller.SaveLogicDiagram(Nothing, False)
            OpenDesigner(device, host, designer)
            Dim page2 As LogicLayerView = designer.uiDockPanel.Documents.OfType(Of LogicLayerView)().Single(Function(v) v.Text = "Page 2")
            ' The page's context menu item Rename Logic Tabs opens the editor modally; the user types a name and saves.
            host.BeginInvoke(Sub()
                                 Dim editor As LogicLayerNameEditor = Application.OpenForms.OfType(Of LogicLayerNameEditor)().Single()
                                 editor.Controls(page2.NodeLayerIdentifier).Text = "Pumps"
                                 editor.uiSaveButton.PerformClick()
                             End Sub)
            page2.uiBaslerGoView.RenameLogicTabs_Command(Nothing, EventArgs.Empty)

            Assert.Equal("Pumps", page2.TabText)
            Assert.True(host.Enabled)
            host.Close()
        End Using
    End Sub

    ''' <summary>The designer on its host window, as the logic screen opens it, once the device's diagram has loaded.</summary>
    Private Shared Function OpenDesigner(device As LogicTestDevice, host As Form, designer As LogicDesigner) As LogicDesignerController
        host.Controls.Add(designer)
        Dim controller As New LogicDesignerController(designer, device.DatabaseHandler, device, device)
        host.Show()
        controller.ViewActivated()
        Dim until As Date = Date.Now.AddSeconds(10)
        While controller.DiagramController Is Nothing AndAlso Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Return controller
    End Function

End Class
