Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

Public Class MeterDiffControllerM6_7
    Inherits BaseMeterController
#Region "Fields"
    ''' <summary>
    ''' Holds the result of the last check and is passed on when the disabled message is displayed.
    ''' </summary>
    Dim _fdInfo As Domain.FunctionDisabledInfo
#End Region

#Region "Constructors"
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "Function Disabled Check"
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
        Dim retVal As Boolean

        If App.ActiveCCData(dataType).CCValue >= 6 Or App.ActiveCCData(dataType).CCValue <= 7 Then
            ' Cached in _fdInfo so DisplayFunctionDisabledMessage reports the same disable type;
            ' this check must run before the message is shown.
            _fdInfo = DirectCast(App, Domain).GetFunctionDisabledType(FunctionListEnum.DIFFERENTIAL_87, String.Empty, dataType)
            retVal = _fdInfo.IsDisabled
        Else
            retVal = _fdInfo.IsDisabled
        End If

        Return retVal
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
