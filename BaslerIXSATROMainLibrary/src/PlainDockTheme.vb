Imports WeifenLuo.WinFormsUI.Docking

''' <summary>
''' The theme the library's dock panels use. DockPanelSuite 3 refuses to show content under its
''' built-in default theme and ships its drawn themes as separate packages (not available here), so
''' this theme takes the built-in panes, strips, splitters and indicators of the default theme as
''' its own: documents and tool windows show and dock, with plain (undrawn) tab strips.
''' </summary>
Public Class PlainDockTheme
    Inherits ThemeBase

    Public Sub New()
        Using source As New DockPanel()
            Dim parts As DockPanelExtender = source.Theme.Extender
            With Extender
                .AutoHideStripFactory = parts.AutoHideStripFactory
                .AutoHideWindowFactory = parts.AutoHideWindowFactory
                .DockIndicatorFactory = parts.DockIndicatorFactory
                .DockOutlineFactory = parts.DockOutlineFactory
                .DockPaneCaptionFactory = parts.DockPaneCaptionFactory
                .DockPaneFactory = parts.DockPaneFactory
                .DockPaneSplitterControlFactory = parts.DockPaneSplitterControlFactory
                .DockPaneStripFactory = parts.DockPaneStripFactory
                .DockWindowFactory = parts.DockWindowFactory
                .FloatWindowFactory = parts.FloatWindowFactory
                .PaneIndicatorFactory = parts.PaneIndicatorFactory
                .PanelIndicatorFactory = parts.PanelIndicatorFactory
                .WindowSplitterControlFactory = parts.WindowSplitterControlFactory
            End With
        End Using
    End Sub

End Class
