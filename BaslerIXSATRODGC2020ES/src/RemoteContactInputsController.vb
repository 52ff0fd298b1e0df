' Settings screen controller for remote contact inputs. After each controls update, all controls
' are enabled or disabled according to the CEM enabled flag, unless the style number disables the
' CEM function altogether. Initialize must receive an application that also implements ICEM.
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.IXSATRO.DataLibrary


Public Class RemoteContactInputsController
    Inherits BaseSettingsController

    Private _cem As ICEM

#Region "Initialization"

    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        ' app must be ICEM type in order for this code to work

        _cem = CType(app, ICEM)
        ' The ICEM cast runs before base initialization, so a wrong application type fails with
        ' InvalidCastException before any base setup happens.
        MyBase.Initialize(app, viewNameSuffix, viewText)

    End Sub

#End Region

#Region "Possibly should be factored...."

    ''' <summary>
    ''' When the function is style-disabled, control states are left as they are; otherwise every
    ''' control follows the CEM enabled flag from the viewing settings collection.
    ''' </summary>
    Private Sub RemoteContactInputsController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        If FunctionDisabledCheck() = False Then
            SetEnabledAllControls(_cem.CemEnabled(SettingCollectionTypeEnum.Viewing))
        End If

    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.FID_COMMUNICATIONS_CEM102, "", SettingCollectionTypeEnum.Viewing)

    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        Const functionDisabledMessage As String = "This function is disabled by the current style number."
        Dim msg As String = MLString.ml_string(5196, functionDisabledMessage)
        View.ShowFunctionDisabledMessage(msg, "", True)
    End Sub


#End Region



End Class
