''' <summary>
''' Adapts the shared clock screen controller by answering its feature queries. Clock display setup,
''' NTP and time-update priority are reported absent. A single UTC offset control and a
''' clock-not-set control are reported present. Initialization is passed straight to the base.
''' </summary>
Public Class ClockController
    Inherits ScreenLibrary.ClockController

    Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides ReadOnly Property HasClockDisplaySetup() As Boolean
        Get
            Return False
        End Get
    End Property

    Protected Overrides ReadOnly Property HasNTP() As Boolean
        Get
            Return False
        End Get
    End Property

    Protected Overrides ReadOnly Property HasSingleUTCOffsetControl() As Boolean
        Get
            Return True
        End Get
    End Property

    Protected Overrides ReadOnly Property HasTimeUpdatePriority() As Boolean
        Get
            Return False
        End Get
    End Property

    Protected Overrides ReadOnly Property HasClockNotSetControl() As Boolean
        Get
            Return True
        End Get
    End Property

End Class
