' Adds the function-disabled check for function _25 to the screen library's _25Controller. The
' returned info is kept so that DisplayFunctionDisabledMessage can show the matching message.
Imports Basler.IXSATRO.MainLibrary

Public Class _25Controller
    Inherits ScreenLibrary._25Controller

    Private _app As Domain                          'Contains reference to application object
    Private _fdInfo As Domain.FunctionDisabledInfo


    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        Try
            ' Both disabled-function overrides below need _app; if the base initialization throws,
            ' the error is only logged.
            _app = app
            MyBase.Initialize(app, viewNameSuffix, viewText)
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        _app.DisplayFunctionDisabledMessageIfDisabled(Me, _fdInfo)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        _fdInfo = _app.GetFunctionDisabledType(FunctionListEnum._25, "", Nothing)
        Return _fdInfo.IsDisabled
    End Function

End Class
