''' <summary>
''' Front-panel settings controller that always allows selecting sub-nodes.
''' </summary>
Public Class FrontPanelSettingsController
    Inherits ScreenLibrary.FrontPanelSettingsController

    Public Overrides Function AllowSubNodeSelect() As Boolean
        Return True
    End Function
End Class
