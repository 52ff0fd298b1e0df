Imports Basler.IXSATRO.MainLibrary

Public Class ProtectionFreqView
    'Declaration
    Private _controller As ProtectFreqViewController

    ''' <summary>
    ''' Initializes a new instance of the <see cref="ProtectionFreqView"/> class.
    ''' </summary>
    Public Sub New()

        MyBase.New()
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Initializes ProtectionFreqView object.
    ''' </summary>
    ''' <param name="controller">The controller to associate with this view.</param>
    Public Overrides Sub Initialize(ByVal controller As BaseController)

        ' CType throws InvalidCastException for any other controller type before the base view
        ' receives it; Nothing passes through unchanged.
        _controller = CType(controller, ProtectFreqViewController)

        'Pass the controller to the base view
        MyBase.Controller = controller

    End Sub

End Class
