Imports System.Drawing.Drawing2D
Imports WeifenLuo.WinFormsUI.Docking

''' <summary>
''' The docking theme for a DockPanel laid out with a DockPanelSkin: the docking library's own
''' panes, strips and indicators, drawn with that skin. (The docking library takes the skin from
''' the panel's theme and refuses to show content while the panel has its built-in theme, whose
''' tab strips take no room and draw nothing; the tab strips here draw each content's tab text
''' with the skin, so open documents and auto-hidden windows can be told apart and picked.)
''' </summary>
Public Class DockPanelSkinTheme
    Inherits ThemeBase

    Public Sub New(ByVal panelSkin As DockPanelSkin)
        Dim builtIn As DockPanelExtender
        Using panel As New DockPanel()
            builtIn = panel.Theme.Extender
        End Using
        With Extender
            .AutoHideStripFactory = New BackAutoHideStripFactory()
            .AutoHideWindowFactory = New SkinAutoHideWindowFactory()
            .DockIndicatorFactory = builtIn.DockIndicatorFactory
            .DockOutlineFactory = builtIn.DockOutlineFactory
            .DockPaneCaptionFactory = builtIn.DockPaneCaptionFactory
            .DockPaneFactory = builtIn.DockPaneFactory
            .DockPaneSplitterControlFactory = builtIn.DockPaneSplitterControlFactory
            .DockPaneStripFactory = New SkinDockPaneStripFactory()
            .DockWindowFactory = builtIn.DockWindowFactory
            .FloatWindowFactory = builtIn.FloatWindowFactory
            .PaneIndicatorFactory = builtIn.PaneIndicatorFactory
            .PanelIndicatorFactory = builtIn.PanelIndicatorFactory
            .WindowSplitterControlFactory = New SkinWindowSplitterControlFactory()
        End With
        Skin = panelSkin
    End Sub

    ''' <summary>
    ''' The auto-hide strip, kept behind the panel's dock windows as in an unthemed panel: it spans
    ''' the whole panel and is see-through only where a window region is honoured.
    ''' </summary>
    Private Class BackAutoHideStripFactory
        Implements DockPanelExtender.IAutoHideStripFactory

        Public Function CreateAutoHideStrip(ByVal panel As DockPanel) As AutoHideStripBase Implements DockPanelExtender.IAutoHideStripFactory.CreateAutoHideStrip
            Dim strip As New SkinAutoHideStrip(panel)
            AddHandler panel.ControlAdded, Sub(sender, e) strip.SendToBack()
            Return strip
        End Function
    End Class

    Private Class SkinAutoHideWindowFactory
        Implements DockPanelExtender.IAutoHideWindowFactory

        Public Function CreateAutoHideWindow(ByVal panel As DockPanel) As DockPanel.AutoHideWindowControl Implements DockPanelExtender.IAutoHideWindowFactory.CreateAutoHideWindow
            Return New SkinAutoHideWindow(panel)
        End Function
    End Class

    ''' <summary>
    ''' The window an auto-hidden content slides in with: its splitter on the side facing the
    ''' panel and the content's pane filling the rest (the built-in window lays out neither).
    ''' </summary>
    Private Class SkinAutoHideWindow
        Inherits DockPanel.AutoHideWindowControl

        Public Sub New(ByVal panel As DockPanel)
            MyBase.New(panel)
        End Sub

        Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
            Select Case DockState
                Case DockState.DockLeftAutoHide : m_splitter.Dock = DockStyle.Right
                Case DockState.DockRightAutoHide : m_splitter.Dock = DockStyle.Left
                Case DockState.DockTopAutoHide : m_splitter.Dock = DockStyle.Bottom
                Case DockState.DockBottomAutoHide : m_splitter.Dock = DockStyle.Top
            End Select
            For Each pane As DockPane In Controls.OfType(Of DockPane)()
                pane.Bounds = If(pane Is ActivePane, DisplayingRectangle, Rectangle.Empty)
            Next
            MyBase.OnLayout(levent)
        End Sub
    End Class

    Private Class SkinWindowSplitterControlFactory
        Implements DockPanelExtender.IWindowSplitterControlFactory

        Public Function CreateSplitterControl(ByVal host As ISplitterHost) As SplitterBase Implements DockPanelExtender.IWindowSplitterControlFactory.CreateSplitterControl
            Return New SkinWindowSplitter(host)
        End Function
    End Class

    ''' <summary>
    ''' The splitter on the inner edge of a dock window (or auto-hide window): as wide as the theme's
    ''' measures and dragged to resize it (the built-in splitter is 0 px wide and starts no drag).
    ''' </summary>
    Private Class SkinWindowSplitter
        Inherits SplitterBase

        Private ReadOnly _host As ISplitterHost

        Public Sub New(ByVal host As ISplitterHost)
            _host = host
        End Sub

        Protected Overrides ReadOnly Property SplitterSize As Integer
            Get
                Return If(_host.IsDockWindow, _host.DockPanel.Theme.Measures.SplitterSize, _host.DockPanel.Theme.Measures.AutoHideSplitterSize)
            End Get
        End Property

        Protected Overrides Sub StartDrag()
            _host.DockPanel.BeginDrag(CType(_host, ISplitterDragSource), CType(_host, Control).RectangleToScreen(Bounds))
        End Sub
    End Class

    Private Class SkinDockPaneStripFactory
        Implements DockPanelExtender.IDockPaneStripFactory

        Public Function CreateDockPaneStrip(ByVal pane As DockPane) As DockPaneStripBase Implements DockPanelExtender.IDockPaneStripFactory.CreateDockPaneStrip
            Return New SkinDockPaneStrip(pane)
        End Function
    End Class

    ''' <summary>
    ''' A pane's tabs side by side, each as wide as its text, or an equal share of the strip when
    ''' they would not all fit; the active tab has the skin's active tab colours.
    ''' </summary>
    Private Class SkinDockPaneStrip
        Inherits DockPaneStripBase

        Public Sub New(ByVal pane As DockPane)
            MyBase.New(pane)
            Font = pane.DockPanel.Theme.Skin.DockPaneStripSkin.TextFont
        End Sub

        Protected Overrides Function MeasureHeight() As Integer
            Return Font.Height + 8
        End Function

        Protected Overrides Function GetTabBounds(ByVal tab As Tab) As Rectangle
            Dim left As Integer = 0
            For Each paneTab As Tab In Tabs
                Dim width As Integer = Math.Min(TextRenderer.MeasureText(paneTab.Content.DockHandler.TabText, Font).Width + 12, Me.Width \ Tabs.Count)
                If paneTab.Content Is tab.Content Then Return New Rectangle(left, 0, width, Height)
                left += width
            Next
            Return Rectangle.Empty
        End Function

        Protected Overrides Function HitTest(ByVal point As Point) As Integer
            For index As Integer = 0 To Tabs.Count - 1
                If GetTabBounds(Tabs(index)).Contains(point) Then Return index
            Next
            Return -1
        End Function

        Protected Overrides Sub EnsureTabVisible(ByVal content As IDockContent)
        End Sub

        ' A middle click closes its tab at the button's release: closed at the press, a pane's last tab takes the
        ' strip's window away before the release, and Mono's mouse state stays Middle.
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            If e.Button <> MouseButtons.Middle Then MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If e.Button = MouseButtons.Middle AndAlso HitTest(e.Location) <> -1 Then TryCloseTab(HitTest(e.Location))
        End Sub

        Public Overrides Function GetOutline(ByVal index As Integer) As GraphicsPath
            Return New GraphicsPath()
        End Function

        Protected Overrides Sub OnRefreshChanges()
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim colours As DockPaneStripGradient = DockPane.DockPanel.Theme.Skin.DockPaneStripSkin.DocumentGradient
            If Appearance = DockPane.AppearanceStyle.ToolWindow Then colours = DockPane.DockPanel.Theme.Skin.DockPaneStripSkin.ToolWindowGradient
            PaintGradient(e.Graphics, ClientRectangle, colours.DockStripGradient)
            For Each paneTab As Tab In Tabs
                DrawTab(e.Graphics, GetTabBounds(paneTab), paneTab.Content.DockHandler.TabText, Font,
                        If(paneTab.Content Is DockPane.ActiveContent, colours.ActiveTabGradient, colours.InactiveTabGradient))
            Next
        End Sub
    End Class

    ''' <summary>
    ''' The tabs of the auto-hidden windows, one after another along each edge's strip; pointing at
    ''' or clicking a tab slides its window in (AutoHideStripBase).
    ''' </summary>
    Private Class SkinAutoHideStrip
        Inherits AutoHideStripBase

        Private Shared ReadOnly Edges() As DockState = {DockState.DockTopAutoHide, DockState.DockBottomAutoHide, DockState.DockLeftAutoHide, DockState.DockRightAutoHide}

        Public Sub New(ByVal panel As DockPanel)
            MyBase.New(panel)
            Font = panel.Theme.Skin.AutoHideStripSkin.TextFont
        End Sub

        Protected Overrides Function MeasureHeight() As Integer
            Return Font.Height + 8
        End Function

        Protected Overrides Function GetTabBounds(ByVal tab As Tab) As Rectangle
            For Each edge As DockState In Edges
                Dim strip As Rectangle = GetTabStripRectangle(edge)
                Dim offset As Integer = 0
                For Each edgePane As Pane In GetPanes(edge)
                    For Each paneTab As Tab In edgePane.AutoHideTabs
                        Dim length As Integer = TextRenderer.MeasureText(paneTab.Content.DockHandler.TabText, Font).Width + 12
                        If paneTab.Content Is tab.Content Then
                            If strip.Width < strip.Height Then Return New Rectangle(strip.X, strip.Y + offset, strip.Width, length)
                            Return New Rectangle(strip.X + offset, strip.Y, length, strip.Height)
                        End If
                        offset += length
                    Next
                Next
            Next
            Return Rectangle.Empty
        End Function

        Protected Overrides Function HitTest(ByVal point As Point) As IDockContent
            For Each edge As DockState In Edges
                For Each edgePane As Pane In GetPanes(edge)
                    For Each paneTab As Tab In edgePane.AutoHideTabs
                        If GetTabBounds(paneTab).Contains(point) Then Return paneTab.Content
                    Next
                Next
            Next
            Return Nothing
        End Function

        Protected Overrides Sub OnRefreshChanges()
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim colours As AutoHideStripSkin = DockPanel.Theme.Skin.AutoHideStripSkin
            PaintGradient(e.Graphics, ClientRectangle, colours.DockStripGradient)
            For Each edge As DockState In Edges
                For Each edgePane As Pane In GetPanes(edge)
                    For Each paneTab As Tab In edgePane.AutoHideTabs
                        DrawTab(e.Graphics, GetTabBounds(paneTab), paneTab.Content.DockHandler.TabText, Font, colours.TabGradient)
                    Next
                Next
            Next
        End Sub
    End Class

    Private Shared Sub PaintGradient(ByVal graphics As Graphics, ByVal bounds As Rectangle, ByVal gradient As DockPanelGradient)
        If bounds.Width <= 0 OrElse bounds.Height <= 0 Then Return
        Using brush As New LinearGradientBrush(bounds, gradient.StartColor, gradient.EndColor, gradient.LinearGradientMode)
            graphics.FillRectangle(brush, bounds)
        End Using
    End Sub

    ''' <summary>A tab: its gradient, a border and its text, written downwards on a tab standing upright.</summary>
    Private Shared Sub DrawTab(ByVal graphics As Graphics, ByVal bounds As Rectangle, ByVal text As String, ByVal font As Font, ByVal gradient As TabGradient)
        PaintGradient(graphics, bounds, gradient)
        graphics.DrawRectangle(SystemPens.ControlDark, bounds.X, bounds.Y, bounds.Width - 1, bounds.Height - 1)
        Using format As New StringFormat(If(bounds.Height > bounds.Width, StringFormatFlags.DirectionVertical, CType(0, StringFormatFlags))) With {
                .Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter}
            Using brush As New SolidBrush(gradient.TextColor)
                graphics.DrawString(text, font, brush, bounds, format)
            End Using
        End Using
    End Sub

End Class
