Imports Basler.IXSATRO.DataLibrary
Imports System.Linq

Public Class MeterCurrentPhasorController
    Inherits ScreenLibrary.MeterCurrentPhasorController
#Region "Fields"
    Private _fdInfo As Domain.FunctionDisabledInfo
#End Region

    Public Sub New()
        MyBase.New()
    End Sub

#Region "Function Disabled"
    ''' <summary>
    ''' Customizes the Function Disabled logic for this controller.
    ''' </summary>
    ''' <param name="dataType">The settings collection type.</param>
    ''' <returns>True to disable the screen.</returns>
    ''' <remarks>
    ''' Override this method in derived classes instead of the public
    ''' FunctionDisabtledCheck method.
    ''' </remarks>
    Protected Overrides Function FunctionDisabledCheck(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean
        ' App must be a Domain. The result is kept in _fdInfo so DisplayFunctionDisabledMessage
        ' reports the same disable type; this check has to run before the message is shown.
        Dim fdApp As Domain = DirectCast(App, Domain)
        ' A "2" anywhere in the view suffix selects CT2, matching the current meter screen.
        Dim isCT2 As Boolean = View.ViewNameSuffix.Contains("2")
        _fdInfo = fdApp.GetMeterCurrentDisableType(isCT2)
        Return _fdInfo.IsDisabled()
    End Function

    ''' <summary>
    ''' Overloads the DisplayFunctionDisabled message routine.
    ''' </summary>
    ''' <remarks>This is called before the screen is synchronized.</remarks>
    Protected Overrides Sub DisplayFunctionDisabledMessage()
        ' Call the overloaded function, pass the fd information, 
        ' and let it handle determining the disabled type.
        DirectCast(App, Domain).DisplayFunctionDisabledMessageIfDisabled(Me, _fdInfo)
    End Sub
#End Region

End Class
