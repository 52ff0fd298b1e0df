''' <summary>
''' Controls and layout come from the designer half of this partial class.
''' </summary>
Public Class _24View
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

#Region "Initialization"

    ''' <summary>
    ''' Public method that is used to initialize the view.  
    ''' Keep all your initialization here so this function 
    ''' can be called from unit testing code easily.
    ''' </summary>
    ''' <param name="controller"></param>
    ''' <remarks></remarks>
    Public Overrides Sub Initialize(ByVal controller As Basler.IXSATRO.MainLibrary.BaseController)
        ' Keep the base call first; any added setup goes after it.
        MyBase.Initialize(controller)
    End Sub

#End Region ' Initialization

End Class
