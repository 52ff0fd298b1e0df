' Base for settings screens: it casts the application object to the IAEM, ICEM and IIEM2020
' interfaces before base initialization, so subclasses reach them as properties.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public MustInherit Class AppController
  Inherits BaseSettingsController

#Region "Public Api"

  Protected Sub New()
    MyBase.New()

  End Sub

  Friend Property AEM() As IAEM
  Friend Property CEM() As ICEM
  Friend Property Iem2020() As IIEM2020

  Public Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String, ByVal usesSettingGroups As Boolean, ByVal viewName As String, ByVal controllerName As String)
    ' CType throws InvalidCastException if the application does not implement the interface, so
    ' the app passed in must implement all three.
    AEM = CType(app, IAEM)
    CEM = CType(app, ICEM)
    Iem2020 = CType(app, IIEM2020)
    MyBase.Initialize(app, viewNameSuffix, viewText, usesSettingGroups, viewName, controllerName)
  End Sub

#End Region

End Class
