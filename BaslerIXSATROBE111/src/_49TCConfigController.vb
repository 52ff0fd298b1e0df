#Region "Option Statements"

Option Strict On
Option Explicit On
Option Infer On

#End Region

#Region "Imports Statements"

Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

#End Region

Public Class _49TCConfigController
    Inherits BaseSettingsController

#Region "Methods"

#Region "FunctionDisabled Checking"

    ''' <summary>
    ''' The disabled state here comes only from the style check. There is no partial or
    ''' per-module case, so the whole screen is either enabled or disabled.
    ''' </summary>
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        'We use the _49TCConfig FunctionListEnum value to get the right FunctionStatus value in this section
        Return CType(FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._49TCConfig, "", SettingsCollection.SettingCollectionTypeEnum.EditSettings), Boolean)
    End Function


#End Region

#End Region

End Class
