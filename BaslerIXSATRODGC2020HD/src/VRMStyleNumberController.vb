' Supplies the VRM specifics to the base style number screen: the base style string "VRM", the
' "VRM_StyleChart" table, a first index of 4, and the style number stored on the application
' through IVRMex. The screen is disabled when the device style disables the
' SummingPointOELAndTakeover function.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class VRMStyleNumberController
    Inherits BaseStyleNumberController

#Region "Private Members"
    Private Const TABLE_NAME = "VRM_StyleChart"
#End Region

#Region "Protected Overrides"
    Protected Overrides ReadOnly Property BaseStyleNumber() As String
        Get
            Return "VRM"
        End Get
    End Property

    ''' <summary>
    ''' dataType is ignored. Both get and set go through App cast to IVRMex, so App must implement
    ''' that interface or CType throws InvalidCastException.
    ''' </summary>
    Protected Overrides Property StyleNumber(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As String
        Get
            Return CType(App, IVRMex).VRM_StyleNumber()
        End Get
        Set(value As String)
            CType(App, IVRMex).VRM_StyleNumber = value
        End Set
    End Property

    Protected Overrides ReadOnly Property StyleNumberFirstIndex As Integer
        Get
            Return 4
        End Get
    End Property

    Protected Overrides ReadOnly Property TableName As String
        Get
            Return TABLE_NAME
        End Get
    End Property

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppController.DisabledByDeviceSettingsMessage, String.Empty, True)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.SummingPointOELAndTakeover)
    End Function
#End Region
End Class
