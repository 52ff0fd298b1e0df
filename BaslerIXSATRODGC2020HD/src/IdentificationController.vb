''' <summary>
''' Identification screen controller; all its behavior comes from AppController.
''' </summary>
Public Class IdentificationController
    Inherits AppController
End Class
