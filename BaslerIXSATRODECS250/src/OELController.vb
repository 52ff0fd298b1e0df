''' <summary>
''' Controller with no screen-specific logic; all behavior comes from AppController.
''' </summary>
Public Class OELController
    Inherits AppController

End Class
