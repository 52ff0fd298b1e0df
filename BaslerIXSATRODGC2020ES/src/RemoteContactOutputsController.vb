' Settings screen controller for remote contact outputs. Before controls are updated, they are all
' enabled only if the style number allows the CEM function and the CEM is enabled. For CEM output
' style 0, the six outputs that this relay variant lacks are then disabled again. Initialize needs
' an application implementing both ICEM and IIoGenApp.
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.IXSATRO.DataLibrary


Public Class RemoteContactOutputsController
    Inherits BaseSettingsController


    Private _cem As ICEM
    Private _ioGenApp As IIoGenApp

#Region "Initialization"

    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' app must be ICEM type in order for this code to work
        _cem = CType(app, ICEM)
        _ioGenApp = CType(app, IIoGenApp)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

#End Region

#Region "Possibly should be factored...."

    Private Sub BeginUpdateAllControls_Handler() Handles MyBase.BeginUpdateAllControls

        Dim styleNo As ICEM.CEMOutputStyles = _cem.GetCemOutputStyle(SettingCollectionTypeEnum.Viewing)
        ' Or evaluates both sides, so CemEnabled is queried even when the style number disables
        ' the function.
        If FunctionDisabledCheck() Or _cem.CemEnabled(SettingCollectionTypeEnum.Viewing) = False Then
            SetEnabledAllControls(False)
        Else
            SetEnabledAllControls(True)
            If styleNo = ICEM.CEMOutputStyles.OutputStyle0 Then
                ' The range is offset by the local output count: with NumOutputs of 4, controls
                ' Output23 through Output28 are disabled, the same numbers DeviceLogicRules turns
                ' off for output style 0.
                For i As Integer = _ioGenApp.NumOutputs + 19 To (_ioGenApp.NumOutputs + 24)
                    Me.SetEnabled(String.Format("Output{0}", i), False) 'these output functions are not present in this variant of the relay
                Next
            End If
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
