' Specializes the screen library's clock controller for this device. It keeps the application
' passed at initialization so it can register two time-update sources, Ntp and IrigB, each tied to
' a priority key from the application's common keys. It also reports that an IRIG standard setting
' exists.
Imports Basler.IXSATRO.MainLibrary.ClockConfigRules
Imports Basler.IXSATRO.MainLibrary


Public Class ClockController
  Inherits ScreenLibrary.ClockController

  Private _app As IApplication
  Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
    ' _app is stored before the base call, so it is already set if base initialization reaches
    ' InitializeTimeUpdatePriorityList.
    _app = app
    MyBase.Initialize(app, viewNameSuffix, viewText)
  End Sub


  Protected Overrides Sub InitializeTimeUpdatePriorityList()
    With TimeUpdatePriorityList
      .Add(MLString.ml_string(4730, "Ntp"), New TimeUpdatePriority(MLString.ml_string(4730, "Ntp"), _app.CommonKeys.ClockNtpPriority))
      .Add(MLString.ml_string(4731, "IrigB"), New TimeUpdatePriority(MLString.ml_string(4731, "IrigB"), _app.CommonKeys.ClockIrigBPriority))
    End With

  End Sub

  Protected Overrides ReadOnly Property HasIRIGStandardSetting As Boolean
    Get
      Return True
    End Get
  End Property
End Class
