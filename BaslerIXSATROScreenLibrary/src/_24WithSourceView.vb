' Sets the graph control's fixed position and size, then hands the controller to the base view's
' initialization.
Partial Public Class _24WithSourceView
    Inherits MainLibrary.BaseSettingsView

    Public Overrides Sub Initialize(ByVal controller As MainLibrary.BaseController)
        uiGraph.Location = New System.Drawing.Point(264, 132)
        uiGraph.Size = New System.Drawing.Size(448, 312)
        MyBase.Initialize(controller)
    End Sub
End Class
