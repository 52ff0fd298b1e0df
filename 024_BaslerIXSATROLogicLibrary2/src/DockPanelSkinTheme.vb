Imports WeifenLuo.WinFormsUI.Docking

''' <summary>
''' The docking theme for a DockPanel laid out with a DockPanelSkin: the docking library's own
''' panes, strips and indicators, drawn with that skin. (The docking library takes the skin from
''' the panel's theme and refuses to show content while the panel has its built-in theme.)
''' </summary>
Public Class DockPanelSkinTheme
    Inherits ThemeBase

    Public Sub New(ByVal panelSkin As DockPanelSkin)
        Dim builtIn As DockPanelExtender
        Using panel As New DockPanel()
            builtIn = panel.Theme.Extender
        End Using
        With Extender
            .AutoHideStripFactory = New BackAutoHideStripFactory(builtIn.AutoHideStripFactory)
            .AutoHideWindowFactory = builtIn.AutoHideWindowFactory
            .DockIndicatorFactory = builtIn.DockIndicatorFactory
            .DockOutlineFactory = builtIn.DockOutlineFactory
            .DockPaneCaptionFactory = builtIn.DockPaneCaptionFactory
            .DockPaneFactory = builtIn.DockPaneFactory
            .DockPaneSplitterControlFactory = builtIn.DockPaneSplitterControlFactory
            .DockPaneStripFactory = builtIn.DockPaneStripFactory
            .DockWindowFactory = builtIn.DockWindowFactory
            .FloatWindowFactory = builtIn.FloatWindowFactory
            .PaneIndicatorFactory = builtIn.PaneIndicatorFactory
            .PanelIndicatorFactory = builtIn.PanelIndicatorFactory
            .WindowSplitterControlFactory = builtIn.WindowSplitterControlFactory
        End With
        Skin = panelSkin
    End Sub

    ''' <summary>
    ''' The built-in auto-hide strip, kept behind the panel's dock windows as in an unthemed panel: it spans
    ''' the whole panel and is see-through only where a window region is honoured.
    ''' </summary>
    Private Class BackAutoHideStripFactory
        Implements DockPanelExtender.IAutoHideStripFactory

        Private ReadOnly _builtIn As DockPanelExtender.IAutoHideStripFactory

        Public Sub New(ByVal builtIn As DockPanelExtender.IAutoHideStripFactory)
            _builtIn = builtIn
        End Sub

        Public Function CreateAutoHideStrip(ByVal panel As DockPanel) As AutoHideStripBase Implements DockPanelExtender.IAutoHideStripFactory.CreateAutoHideStrip
            Dim strip As AutoHideStripBase = _builtIn.CreateAutoHideStrip(panel)
            AddHandler panel.ControlAdded, Sub(sender, e) strip.SendToBack()
            Return strip
        End Function
    End Class

End Class
