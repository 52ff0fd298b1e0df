' Decides whether meter current is disabled for this view and caches the result in _fdInfo, which
' the message display later reads, so the check must run first.
Imports Basler.IXSATRO.DataLibrary

Public Class BaseMeterCurrentController
    Inherits MainLibrary.BaseMeterController

    Private _fdInfo As Domain.FunctionDisabledInfo

    Protected Overrides Function FunctionDisabledCheck(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean
        Dim domAppCurrent As Domain = App
        ' Any "2" anywhere in the suffix selects group 2.
        Dim isGroup2 = View.ViewNameSuffix.Contains("2")
        _fdInfo = domAppCurrent.GetMeterCurrentDisableType(isGroup2)
        Return _fdInfo.IsDisabled
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        CType(App, Domain).DisplayFunctionDisabledMessageIfDisabled(Me, _fdInfo)
    End Sub
End Class
