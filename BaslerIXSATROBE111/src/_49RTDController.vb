Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

''' <summary>
''' Screen controller for the 49 RTD function.
''' </summary>
Public Class _49RTDController
    Inherits AppController

#Region "Variables"
    Private _conversionApp As IConversionHelpers
    Private _app As Domain
    Private _fdInfo As Domain.FunctionDisabledInfo 'set during FunctionDisabledCheck()

#End Region 'Variables

#Region "Enumerations"

    Private Enum Modes
        Disabled
        Over
        Under
        Over_Under
    End Enum


#End Region 'Enumerations

#Region "Methods"


    Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
        _app = app
        _conversionApp = app
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' Specifies to the base class how to display the "Function Disabled" message when this module is disabled.
    ''' </summary>
    Protected Overrides Sub DisplayFunctionDisabledMessage()
        'note: _fdInfo is set during FunctionDisabledCheck()
        _app.DisplayFunctionDisabledMessageIfDisabled(Me, _fdInfo)
    End Sub


    ''' <summary>
    ''' Stores _fdInfo for DisplayFunctionDisabledMessage. A module disabled only partially by
    ''' settings stays enabled, so its screen remains editable.
    ''' </summary>
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        _fdInfo = _app.GetFunctionDisabledType(FunctionListEnum._49_RTD, "", SettingCollectionTypeEnum.Active)
        'If its only disabled by settings, then don't disable the module
        If _fdInfo.IsPartiallyDisabledBySettings Then
            Return False
        End If
        Return _fdInfo.IsDisabled
    End Function

    Protected Overrides Sub ModeChanged()
        ' The base handling runs first, and the dependencies below are then applied on top of
        ' it.
        MyBase.ModeChanged()

        ' Convert.ToBoolean is True for any nonzero index, so this is True for every Mode
        ' except index 0.
        Dim areControlsDisabled As Boolean = Convert.ToBoolean(GetSelectedIndex("Mode"))

        SetEnabledDependency(Not areControlsDisabled, "Mode", 1, "UnderPickup")
        SetEnabledDependency(Not areControlsDisabled, "Mode", 2, "Pickup")
    End Sub

    Private Sub _49RTDController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' Rebuilds the RTDConfigBlock choices on each refresh while keeping the current
        ' selection.
        Dim id As Integer = GetSelectedIndex("RTDConfigBlock")
        ResetComboBoxItems("RTDConfigBlock", id, True)
    End Sub

#End Region 'Methods

End Class
