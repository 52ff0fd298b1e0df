Imports Basler.IXSATRO.ScreenLibrary

''' <summary>
''' The base is named with its full namespace because, inside this namespace, a bare
''' ClockController would mean this class itself.
''' </summary>
Public Class ClockController
    Inherits ScreenLibrary.ClockController


#Region "Constructor"

    Public Sub New()
        MyBase.New()
    End Sub


#End Region


#Region "Inherited"

    Private _app As MainLibrary.IApplication

    ''' <summary>
    ''' Initialize things
    ''' </summary>
    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        Me._app = app
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' Tells the base class if the device has a NTP option
    ''' </summary>
    Protected Overrides ReadOnly Property HasNTP() As Boolean
        Get
            ' This device has no NTP, time sync priority, IRIG standard, IRIG year or IP
            ' address controls. Each of these flags returns False so the base class leaves
            ' those options out.
            Return False
        End Get
    End Property


    ''' <summary>
    ''' Tells the base class if the device has a Time Sync Priority option
    ''' </summary>
    Protected Overrides ReadOnly Property HasTimeUpdatePriority() As Boolean
        Get
            Return False
        End Get
    End Property


    ''' <summary>
    ''' Tells the base class if the device has the Standard control for IRIG
    ''' </summary>
    Protected Overrides ReadOnly Property HasIRIGStandardSetting() As Boolean
        Get
            Return False
        End Get
    End Property


    ''' <summary>
    ''' Tells the base class if the device has the Year control for IRIG
    ''' </summary>
    Protected Overrides ReadOnly Property HasIRIGYearControl() As Boolean
        Get
            Return False
        End Get
    End Property


    ''' <summary>
    ''' Tells the base class if the device has the IP control
    ''' </summary>
    Protected Overrides ReadOnly Property HasIPAddressControl() As Boolean
        Get
            Return False
        End Get
    End Property
#End Region

End Class
