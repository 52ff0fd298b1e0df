#Region "Option Statements"

Option Strict On
Option Explicit On
Option Infer On

#End Region

#Region "Imports Statements"

Imports System.Windows.Forms
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

#End Region

''' <summary>
''' Enables or disables the twelve RTD group controls of each remote module. It uses the same
''' RTDTypes module rules, with the extra condition that the Name control is enabled.
''' </summary>
Public Class _49RTDConfigController
    Inherits BaseSettingsController

#Region "Variables"

    ''' <summary>
    ''' Reference to the device as a BE1_11 AppDomain
    ''' </summary>
    Private _app As Domain

    ''' <summary>
    ''' Reference to the FunctionDisabledInfo structure, which holds information regaring what if any part of the RTDTypes function is disabled
    ''' </summary>
    Private _fdInfo As Domain.FunctionDisabledInfo

    ''' <summary>
    ''' Array of strings of the names of controls that are associated with RTD Module 1
    ''' </summary>
    Private _module1Controls As String()

    ''' <summary>
    ''' Array of strings of the names of controls that are associated with RTD Module 2
    ''' </summary>
    Private _module2Controls As String()

#End Region

#Region "Constructor"

    Public Sub New()
        MyBase.New()
        _module1Controls = New String() {"ConfigGroupGroup1RTD1", "ConfigGroupGroup1RTD2", "ConfigGroupGroup1RTD3", "ConfigGroupGroup1RTD4", "ConfigGroupGroup1RTD5", "ConfigGroupGroup1RTD6",
                                        "ConfigGroupGroup1RTD7", "ConfigGroupGroup1RTD8", "ConfigGroupGroup1RTD9", "ConfigGroupGroup1RTD10", "ConfigGroupGroup1RTD11", "ConfigGroupGroup1RTD12"}

        _module2Controls = New String() {"ConfigGroupGroup2RTD1", "ConfigGroupGroup2RTD2", "ConfigGroupGroup2RTD3", "ConfigGroupGroup2RTD4", "ConfigGroupGroup2RTD5", "ConfigGroupGroup2RTD6",
                                        "ConfigGroupGroup2RTD7", "ConfigGroupGroup2RTD8", "ConfigGroupGroup2RTD9", "ConfigGroupGroup2RTD10", "ConfigGroupGroup2RTD11", "ConfigGroupGroup2RTD12"}
    End Sub

#End Region

#Region "Methods"

#Region "Events"

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' FunctionDisabledCheck and DisplayFunctionDisabledMessage dereference _app, so it
        ' must be assigned before either of them runs.
        _app = CType(app, Domain)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

#End Region

#Region "FunctionDisabled Checking"

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        ' This uses the _fdInfo stored by the last FunctionDisabledCheck, so that check must
        ' run first.
        _app.DisplayFunctionDisabledMessageIfDisabled(Me, _fdInfo)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' This uses the RTDTypes function rather than a separate value, so this screen
        ' disables the same modules as the RTD type screen.
        _fdInfo = _app.GetFunctionDisabledType(FunctionListEnum.RTDTypes, "", SettingsCollection.SettingCollectionTypeEnum.EditSettings)

        'need to handle the full disable and the partial disable cases
        If (_fdInfo.IsPartiallyDisabledBySettings) Then
            Return False
        Else
            Return _fdInfo.IsDisabled
        End If

    End Function

    ''' <summary>
    ''' Bit 0 of DisabledBySettingsData disables module 1, and bit 1 disables module 2. For
    ''' example, 1 disables module 1 and leaves module 2 enabled.
    ''' </summary>
    Private Sub RTDTypeConfigController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        Dim enableModule1 As Boolean
        Dim enableModule2 As Boolean

        ' If the Name control is disabled, no group control is enabled, even when the module
        ' bits allow it.
        Dim isConfigurable = Me.View.ControlTable("Name").Enabled

        'We may have to act on the settings data concerning whether Module 1 or Module 2 is active....
        If (_fdInfo.IsPartiallyDisabledBySettings) Then
            'First bit - Module 1
            enableModule1 = ((CInt(_fdInfo.DisabledBySettingsData) And &H1) = 0)

            'Second bit - Module 2
            enableModule2 = ((CInt(_fdInfo.DisabledBySettingsData) And &H2) = 0)
        Else
            'Disable only, if the function is disabled
            enableModule1 = _fdInfo.IsEnabled
            enableModule2 = _fdInfo.IsEnabled
        End If

        ' A module's controls are enabled only when both the module state and isConfigurable
        ' are True.
        SetEnabled(_module1Controls, enableModule1 And isConfigurable)
        SetEnabled(_module2Controls, enableModule2 And isConfigurable)

    End Sub

#End Region

#End Region

End Class
