''' <summary>
''' Adds nothing to AppController, so this screen uses only inherited behavior.
''' </summary>
Public Class PMGController
    Inherits AppController

End Class
