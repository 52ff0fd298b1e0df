' Creates a MeterEngineConfig view, binds it to this controller and keeps a typed reference to it.
' The view is fully set up before AppMeterController's own initialisation runs.
Option Strict On

Imports Basler.IXSATRO.MainLibrary

Public Class MeterEngineConfigController
    Inherits AppMeterController

    Private _view As MeterEngineConfig

#Region " Constructor "

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region " AppController Method Overrides "

    Protected Overrides Sub Initialize(ByVal app As IApplication, _
            ByVal viewNameSuffix As String, ByVal viewText As String)

        MyBase.App = app
        MyBase.View = New MeterEngineConfig
        MyBase.View.ViewNameSuffix = viewNameSuffix
        MyBase.View.Initialize(Me)
        ' _view is the same object as MyBase.View, typed as MeterEngineConfig so its members can
        ' be used without casting.
        _view = CType(MyBase.View, MeterEngineConfig)

        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

#End Region

End Class
