Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' Frequency screen. Derived screens trim the Mode list per element, keyed by _viewSuffix.
''' </summary>
Public Class _81Controller
    Inherits ProtectionController

#Region " ENUMERATIONS "
    ''' <summary>
    ''' Members follow the full Mode combo order.
    ''' </summary>
    Protected Enum _81Mode
        Disabled
        Tripping
        PickupDropout
        FrequencyTracking
        FrequencyDecay
        Latching
        ' BaslerIXSATROBE111's mode list: Disabled, Over, Under and the three rate-of-change modes.
        Over_Frequency1 = 1
        Under_Frequency1 = 2
        DF_DT_Rate_Of_Change_of_Frequency_3 = 3
        DF_DT_Rate_Of_Change_of_Frequency_4 = 4
        DF_DT_Rate_Of_Change_of_Frequency_5 = 5
    End Enum
#End Region

#Region " MEMBER VARIABLES "
    ''' <summary>
    ''' The element's view name suffix, such as "1".
    ''' </summary>
    Protected _viewSuffix As String
    Private _elementNumber As String
#End Region

#Region " CONSTRUCTION AND INITIALIZATION "
    Public Sub New()
    End Sub

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _viewSuffix = viewNameSuffix
        Dim split As String() = viewText.Split("()".ToCharArray())
        If split.Length > 1 Then
            _elementNumber = split(1)
        End If
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub
#End Region

#Region " METHODS "
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.F81, _elementNumber)
    End Function

    ''' <summary>
    ''' The selected Mode position cast to _81Mode. Screens with a trimmed list override this.
    ''' </summary>
    Protected Overridable Function GetModeIndex() As _81Mode
        Return CType(GetSelectedIndex("Mode"), _81Mode)
    End Function
#End Region

End Class
