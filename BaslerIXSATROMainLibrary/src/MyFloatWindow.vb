Imports Basler.TracerX
Imports Basler.Utilities

''' <summary>
''' Floating dock window that takes its caption from its single visible pane and uses a sizable
''' frame with its own icon.
''' </summary>
Public Class MyFloatWindow
    Inherits WeifenLuo.WinFormsUI.Docking.FloatWindow
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.MainLibrary.DockPanelExtender")
    ' Internal (not Protected) because NOT intended for subclassing. Constructed only by our factory.
    Friend Sub New(ByVal dockPanel As WeifenLuo.WinFormsUI.Docking.DockPanel, ByVal pane As WeifenLuo.WinFormsUI.Docking.DockPane)
        MyBase.New(dockPanel, pane)
        ' A Sizable frame shows the window icon, which the next line sets when the panel has
        ' active content.
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        ' If user moved a window from our main DockPanel, we modify its appearance!
        If dockPanel.ActiveContent IsNot Nothing Then Me.Icon = ResourceUtilities.GetEmbeddedIcon("BaslerIcon_2013.ico")
    End Sub

    Friend Sub New(ByVal dockPanel As WeifenLuo.WinFormsUI.Docking.DockPanel, ByVal pane As WeifenLuo.WinFormsUI.Docking.DockPane, ByVal bounds As System.Drawing.Rectangle)
        MyBase.New(dockPanel, pane, bounds)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        ' If user moved a window from our main DockPanel, we modify its appearance!
        If dockPanel.ActiveContent IsNot Nothing Then Me.Icon = ResourceUtilities.GetEmbeddedIcon("BaslerIcon_2013.ico")
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' WM_NCPAINT (0x85) arrives before the frame is painted, so the caption is updated
        ' first. With more than one visible pane, the title is left unchanged.
        If m.Msg = CInt(CInt(WinMsg.WM_NCPAINT)) Then
            Dim pane As WeifenLuo.WinFormsUI.Docking.DockPane = If(Me.VisibleNestedPanes.Count = 1, Me.VisibleNestedPanes(0), Nothing)
            If pane IsNot Nothing AndAlso pane.ActiveContent IsNot Nothing Then Me.Text = pane.ActiveContent.DockHandler.TabText
        End If
        Call MyBase.WndProc(m)
    End Sub

    Private Enum WinMsg
        ' ReSharper disable InconsistentNaming
        WM_NCPAINT = &H85
    End Enum
End Class
