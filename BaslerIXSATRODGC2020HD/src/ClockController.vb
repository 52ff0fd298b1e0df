' Fits the shared clock screen to this device by adding NTP and IRIG-B as time update sources,
' each with a priority taken from the application's common keys. It also reports that the IRIG
' standard setting and the clock-not-set control are present.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class ClockController
    Inherits Basler.IXSATRO.ScreenLibrary.ClockController

#Region "Fields"
    Private _app As IApplication
#End Region

#Region "Methods"

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' Stored before the base call, so _app is already set if the priority list is built during
        ' that call.
        _app = app
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub InitializeTimeUpdatePriorityList()
        With Me.TimeUpdatePriorityList
            .Add("Ntp", New ClockConfigRules.TimeUpdatePriority("Ntp", _app.CommonKeys.ClockNtpPriority))
            .Add("IrigB", New ClockConfigRules.TimeUpdatePriority("IrigB", _app.CommonKeys.ClockIrigBPriority))
        End With
    End Sub

    Protected Overrides ReadOnly Property HasIRIGStandardSetting() As Boolean
        Get
            Return True
        End Get
    End Property

    Protected Overrides ReadOnly Property HasClockNotSetControl() As Boolean
        Get
            Return True
        End Get
    End Property

#End Region

End Class
