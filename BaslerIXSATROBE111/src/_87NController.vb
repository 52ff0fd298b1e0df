' Supplies the 87N settings screen with its function-disabled check, using an element name cut out
' of the view text so the check is made per element.
Option Explicit On
Option Strict On
Option Infer Off

Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class _87NController
    Inherits AppController

    Private _ctApp As ICtApp
    Private _elementName As String
    Private Enum Modes
        Disabled
        Enabled
    End Enum
    Private Enum PickupAttribute
        _5A
        _1A
    End Enum
    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        _app = DirectCast(app, Domain)
        _ctApp = DirectCast(app, ICtApp)
        ' The text between the parentheses is used; for "Title (X)" this gives "X". View text
        ' without "(" throws here.
        _elementName = viewText.Split(("()".ToCharArray))(1)
        MyBase.Initialize(app, viewNameSuffix, viewText)

    End Sub

    Private _app As Domain
    Dim _fdInfo As Domain.FunctionDisabledInfo

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        _app.DisplayFunctionDisabledMessageIfDisabled(Me, _fdInfo)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        _fdInfo = _app.GetFunctionDisabledType(FunctionListEnum._87N, _elementName, SettingsCollection.SettingCollectionTypeEnum.Active)
        Return _fdInfo.IsDisabled
    End Function


End Class
