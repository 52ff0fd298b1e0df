' Device-specific clock settings controller that keeps the base screen-library clock controller's
' behaviour and only answers which clock features exist. It offers a single UTC offset control and
' a clock-not-set control, and has no clock display setup, NTP or time update priority.
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainLibrary

Public Class ClockController
    Inherits Basler.IXSATRO.ScreenLibrary.ClockController

#Region "Initialization"

    Public Sub New()
        MyBase.New()

    End Sub

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

#End Region

#Region "Override Properties"
    ' config by device
    Protected Overrides ReadOnly Property HasClockDisplaySetup As Boolean
        Get
            ' Each of these overrides returns a constant, so the feature set never depends on
            ' settings or on the connected unit; changing a feature means changing the returned
            ' literal.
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
