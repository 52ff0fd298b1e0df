' Fills in the motor protection summary screen. SetLEDS drives the 48 and 66 status LEDs through
' the shared Set48/Set66 helpers, which other screens can also call. SetupForm hides the whole
' motor group when the motor protection function is not enabled.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls

Public Class MotorProtectionSummaryController
    Inherits MainLibrary.BaseSummaryController
#Region "Properties"
    Private _view As MotorProtectionSummary

#End Region

#Region "Methods"

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' check the cast - since Summary is type independent.
        _view = CType(Me.View, MotorProtectionSummary)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' Both LEDs are set inside one Try, so if Set48 throws, Set66 is skipped; the exception is
    ''' only logged, which leaves the screen open.
    ''' </summary>
    Protected Overrides Sub SetLEDS()
        Try
            With _view
                Set48(.ui48_1LED, "", App)
                Set66(.ui66_1LED, "", App)
            End With
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub
    ''' <summary>
    ''' The cast to Domain throws if App is some other type; the group's visibility depends only on
    ''' whether the motor group function is enabled.
    ''' </summary>
    Protected Overrides Sub SetupForm()
        Dim show As Boolean = CType(App, Domain).GetFunctionDisabledType(MainLibrary.FunctionListEnum.eProtectionMotorGroup).IsEnabled
        _view.uiMotorGroup.Visible = show
    End Sub
#End Region

#Region "Shared Methods"
    ''' <summary>
    ''' These view names are handed to SetLED to identify the element whose "Mode" setting drives
    ''' the LED.
    ''' </summary>
    Public Const _48VIEWNAME As String = "_48View"
    Public Const _66VIEWNAME As String = "_66View"
    ''' <summary>
    ''' Shared, so any screen holding a SummaryLEDAndLabel and an application can reuse the same 48
    ''' LED logic.
    ''' </summary>
    Public Shared Sub Set48(ByVal led As CustomControls.SummaryLEDAndLabel, ByVal viewNamesuffix As String, ByVal app As MainLibrary.IApplication)
        SetLED(led, _48VIEWNAME, "", "Mode", "", app, CheckingType.SettingValueMatchChecking)
    End Sub
    Public Shared Sub Set66(ByVal led As CustomControls.SummaryLEDAndLabel, ByVal viewNamesuffix As String, ByVal app As MainLibrary.IApplication)
        SetLED(led, _66VIEWNAME, "", "Mode", "", app, CheckingType.SettingValueMatchChecking)
    End Sub


#End Region

End Class
