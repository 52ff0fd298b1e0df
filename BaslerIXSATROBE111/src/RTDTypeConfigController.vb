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
''' Enables or disables the twelve RTD type controls of each remote module, based on the
''' disabled state of the RTDTypes function.
''' </summary>
Public Class RTDTypeConfigController
    Inherits BaseSettingsController

#Region "Constants"

    ''' <summary>
    ''' Setting name for Remote module 1 Enable_Module
    ''' </summary>
    Private Const REMOTEMODULE1SETTING As String = "Remote_Module_1.Enable_Module"

    ''' <summary>
    ''' Setting name for Remote module 2 Enable_Module
    ''' </summary>
    Private Const REMOTEMODULE2SETTING As String = "Remote_Module_2.Enable_Module"

#End Region

#Region "Variables"

    Private _rtdModulesDisabled As Boolean

    Private _rtdModule1Disabled As Boolean

    Private _rtdModule2Disabled As Boolean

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
        _module1Controls = New String() {"RTDModule1RTD1Type", "RTDModule1RTD2Type", "RTDModule1RTD3Type", "RTDModule1RTD4Type", "RTDModule1RTD5Type", "RTDModule1RTD6Type",
                                        "RTDModule1RTD7Type", "RTDModule1RTD8Type", "RTDModule1RTD9Type", "RTDModule1RTD10Type", "RTDModule1RTD11Type", "RTDModule1RTD12Type"}

        _module2Controls = New String() {"RTDModule2RTD1Type", "RTDModule2RTD2Type", "RTDModule2RTD3Type", "RTDModule2RTD4Type", "RTDModule2RTD5Type", "RTDModule2RTD6Type",
                                        "RTDModule2RTD7Type", "RTDModule2RTD8Type", "RTDModule2RTD9Type", "RTDModule2RTD10Type", "RTDModule2RTD11Type", "RTDModule2RTD12Type"}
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
        ' A partial disable returns False, so the function is not reported as disabled as a
        ' whole. The per-module state is then applied in the ControlsUpdated handler instead.
        _fdInfo = _app.GetFunctionDisabledType(FunctionListEnum.RTDTypes, "", SettingsCollection.SettingCollectionTypeEnum.EditSettings)

        'need to handle the full disable and the partial disable cases
        If (_fdInfo.IsPartiallyDisabledBySettings) Then
            Return False
        Else
            Return _fdInfo.IsDisabled
        End If

    End Function

    ''' <summary>
    ''' Bit 0 of DisabledBySettingsData disables module 1, and bit 1 disables module 2. Other
    ''' bits are ignored. For example, 2 leaves module 1 enabled and module 2 disabled, while 3
    ''' disables both.
    ''' </summary>
    Private Sub RTDTypeConfigController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        Dim enableModule1 As Boolean
        Dim enableModule2 As Boolean

        'We may have to act on the settings data concerning whether Module 1 or Module 2 is active....
        If (_fdInfo.IsPartiallyDisabledBySettings) Then
            'First bit - Module 1
            enableModule1 = ((CInt(_fdInfo.DisabledBySettingsData) And &H1) = 0)

            'Second bit - Module 2
            enableModule2 = ((CInt(_fdInfo.DisabledBySettingsData) And &H2) = 0)
        Else
            'Disable only, if the function is disabled
            enableModule1 = _fdInfo.IsEnabled
            ' Without a partial disable, both modules follow the whole-function state, so they
            ' are always enabled or disabled together.
            enableModule2 = _fdInfo.IsEnabled
        End If

        SetEnabled(_module1Controls, enableModule1)
        SetEnabled(_module2Controls, enableModule2)

    End Sub

#End Region

#End Region

End Class
