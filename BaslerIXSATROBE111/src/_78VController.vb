' Controller for a settings screen that adds only function-disabled handling to AppController.
' Initialize keeps the application as Domain. FunctionDisabledCheck queries the CS_78V entry and
' stores the result, and DisplayFunctionDisabledMessage uses that stored result.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

Public Class _78VController
    Inherits AppController

    Private _app As Domain
    Private _fdInfo As Domain.FunctionDisabledInfo

#Region "Shared enum"

    Private Enum _78VMode
        Disabled
        Enabled
    End Enum

#End Region

#Region "Initialize"

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        Try
            _app = CType(app, Domain)
            MyBase.Initialize(app, viewNameSuffix, viewText)
        Catch ex As Exception
            Log.Error(ex)
        End Try

    End Sub

#End Region

#Region "Handle disabled function"

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        _app.DisplayFunctionDisabledMessageIfDisabled(Me, _fdInfo)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' This fills _fdInfo, so the check must run before DisplayFunctionDisabledMessage reads
        ' it.
        _fdInfo = _app.GetFunctionDisabledType(FunctionListEnum.CS_78V, "", DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Setting)
        Return _fdInfo.IsDisabled
    End Function

#End Region

End Class
