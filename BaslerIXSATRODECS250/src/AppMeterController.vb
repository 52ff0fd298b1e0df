' Base class for meter controllers: Initialize stores the same application object in three fields,
' typed as the AEM, CEM and IDECS_250 interfaces, before calling the base. The fields are exposed
' read-only, and IEM2020 returns the IDECS_250 reference.
Imports Basler.IXSATRO.MainLibrary

Public MustInherit Class AppMeterController
    Inherits BaseMeterController

    Private _aem As ScreenLibrary.IAEM
    Private _cem As ScreenLibrary.ICEM

    Private _idecs250 As IDECS_250
    Private _configElement As ScreenLibrary.IConfigElement
    Friend ReadOnly Property AEM As ScreenLibrary.IAEM
        Get
            Return _aem
        End Get
    End Property

    Friend ReadOnly Property CEM As ScreenLibrary.ICEM
        Get
            Return _cem
        End Get
    End Property

    Friend ReadOnly Property IEM2020 As IDECS_250
        Get
            Return _idecs250
        End Get
    End Property

    Public Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String, viewName As String, controllerName As String)
        _aem = app
        _cem = app
        _idecs250 = app
        MyBase.Initialize(app, viewNameSuffix, viewText, viewName, controllerName)
    End Sub
End Class
