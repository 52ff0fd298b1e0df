' Configures the shared ClockController screen for this device by overriding its feature flags.
' NTP, clock display setup and time update priority are switched off, while a single UTC offset
' control and a clock-not-set control are switched on. Initialize only forwards its arguments to
' the base class.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class ClockController
  Inherits ScreenLibrary.ClockController

  Public Sub New()
    MyBase.New()
  End Sub

  Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
    MyBase.Initialize(app, viewNameSuffix, viewText)
  End Sub

#Region "Properties"
  Protected Overrides ReadOnly Property HasClockDisplaySetup As Boolean
    Get
      Return False
    End Get
  End Property

  Protected Overrides ReadOnly Property HasNTP As Boolean
    Get
      Return False
    End Get
  End Property

  Protected Overrides ReadOnly Property HasSingleUTCOffsetControl As Boolean
    Get
      Return True
    End Get
  End Property

  Protected Overrides ReadOnly Property HasTimeUpdatePriority As Boolean
    Get
      Return False
    End Get
  End Property

  Protected Overrides ReadOnly Property HasClockNotSetControl As Boolean
    Get
      Return True
    End Get
  End Property

#End Region
End Class
