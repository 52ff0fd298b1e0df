''' <summary>
''' Turns on the base clock screen's IRIG standard setting and multiple-NTP options by overriding
''' both flags to True.
''' </summary>
Public Class ClockController : Inherits ScreenLibrary.ClockController

    Protected Overrides ReadOnly Property HasIRIGStandardSetting() As Boolean
        Get
            Return True
        End Get
    End Property

    Protected Overrides ReadOnly Property HasMultipleNTP() As Boolean
        Get
            Return True
        End Get
    End Property

End Class
