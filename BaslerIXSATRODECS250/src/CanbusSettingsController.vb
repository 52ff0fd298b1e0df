' Provides the CAN bus settings screen, adding nothing beyond the base controller's setup.
Imports System.Windows.Forms
Imports Basler.IXSATRO.MainLibrary

Public Class CanbusSettingsController
	Inherits AppController

  Public Sub New()
    MyBase.New()
  End Sub

  Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
    MyBase.Initialize(app, viewNameSuffix, viewText) 'Initialize base class.

  End Sub

End Class
