Imports Basler.IXSATRO.Definitions
Imports Basler.IXSATRO.MainLibrary

Public Class MeterEngineConfigController
    Inherits AppMeterController

    Private _view As MeterEngineConfig


#Region "'Base' class Overrides / Methods"
    ''' <summary>
    '''     Called once after controller instance created to init View and
    '''     perform other one time initialization.
    ''' </summary>
    Protected Overloads Overrides Sub Initialize(appInstance As IApplication, ByVal viewNameSuffix As String,
                                                 ByVal viewText As String)
        MyBase.App = appInstance
        MyBase.View = New MeterEngineConfig()
        ' The suffix is assigned before View.Initialize so it is already in place when the
        ' view initializes.
        View.ViewNameSuffix = viewNameSuffix
        View.Initialize(Me) ' Call to initialize base view

        ' This cast is valid only because View was just assigned a MeterEngineConfig.
        _view = CType(View, MeterEngineConfig)

        MyBase.Initialize(appInstance, viewNameSuffix, viewText)
    End Sub

#End Region

End Class
