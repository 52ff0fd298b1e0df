''' <summary>
''' Hands the docking library a MyFloatWindow each time it floats a pane, so floated windows get a
''' sizable border and, when only one pane is visible, take their title from that pane's active tab.
''' </summary>
Public Class FloatWindowFactory
    Implements WeifenLuo.WinFormsUI.Docking.DockPanelExtender.IFloatWindowFactory
    Public Function CreateFloatWindow(ByVal dockPanel As WeifenLuo.WinFormsUI.Docking.DockPanel, ByVal pane As WeifenLuo.WinFormsUI.Docking.DockPane) As WeifenLuo.WinFormsUI.Docking.FloatWindow Implements WeifenLuo.WinFormsUI.Docking.DockPanelExtender.IFloatWindowFactory.CreateFloatWindow
        Return New MyFloatWindow(dockPanel, pane)
    End Function

    ''' <summary>
    ''' Used when the floating window must open at given bounds, which are passed straight to the
    ''' window's base constructor.
    ''' </summary>
    Public Function CreateFloatWindow(ByVal dockPanel As WeifenLuo.WinFormsUI.Docking.DockPanel, ByVal pane As WeifenLuo.WinFormsUI.Docking.DockPane, ByVal bounds As System.Drawing.Rectangle) As WeifenLuo.WinFormsUI.Docking.FloatWindow Implements WeifenLuo.WinFormsUI.Docking.DockPanelExtender.IFloatWindowFactory.CreateFloatWindow
        Return New MyFloatWindow(dockPanel, pane, bounds)
    End Function
End Class
