''' <summary>
''' Adds nothing to the base SOE configuration controller beyond a constructor that calls the base
''' constructor.
''' </summary>
Public Class SOEConfigController
    Inherits ScreenLibrary.BaseSOEConfigController

    Public Sub New()
        MyBase.New()
    End Sub

End Class
