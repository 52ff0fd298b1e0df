Imports Basler.IXSATRO.MainLibrary

Public Class RS485
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region " Private variables "
    ''' <summary>
    ''' Typed copy of the base controller, set only in Initialize.
    ''' </summary>
    Private _controller As RS485Controller2020
#End Region

#Region " Public Methods "
    Public Overrides Sub Initialize(ByVal controller As Basler.IXSATRO.MainLibrary.BaseController)

        ' CType throws unless the controller is an RS485Controller2020, so a wrong type fails
        ' before MyBase.Controller is set.
        _controller = CType(controller, RS485Controller2020)

        'Initializes the baseclass with the controller
        MyBase.Controller = controller

    End Sub

#End Region

End Class
