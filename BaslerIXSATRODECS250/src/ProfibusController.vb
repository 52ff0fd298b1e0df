Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' Profibus settings screen. All its controls are locked when the style number disables
''' Fn45_Communications.
''' </summary>
Public Class ProfibusController
    Inherits BaseSettingsController

    ''' <summary>
    ''' Function disabled lock out
    ''' </summary>
    Private Sub ModbusMiscSettingsController_BeginUpdateAllControls() Handles MyBase.BeginUpdateAllControls
        ' if the function is not disabled by style number, set all the controls enabled/visible
        If FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Fn45_Communications, "", SettingsCollection.SettingCollectionTypeEnum.NotSet) Then 'do not need entityname
            SetEnabledAllControls(False)
        Else
            SetEnabledAllControls(True)
        End If
    End Sub
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' This must stay the same check as in BeginUpdateAllControls, or the message and the
        ' locked controls could disagree.
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Fn45_Communications, "", SettingsCollection.SettingCollectionTypeEnum.NotSet)
    End Function
    Protected Overrides Sub DisplayFunctionDisabledMessage()
        Dim msg As String = MLString.ml_string(7926, "This function is disabled by the current style number.")
        View.ShowFunctionDisabledMessage(msg, "", True)
    End Sub
End Class
