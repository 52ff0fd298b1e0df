''' <summary>
''' Adds nothing to AppController beyond calling its constructor.
''' </summary>
Public Class OELController
  Inherits AppController

#Region "Private Variables"

#End Region

#Region "Public constructor"
  Public Sub New()
    MyBase.New()
  End Sub
#End Region

End Class
