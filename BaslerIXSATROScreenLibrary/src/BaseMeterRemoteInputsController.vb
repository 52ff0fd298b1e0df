' Labels the remote input LED controls and disables them while remote CEM settings are off.
' Initialize casts the application to ICEM. Each ControlsUpdated calls the subclass's
' SetInputDescriptions once per entry of RemoteInputLabels. SetDescription takes a label from that
' same array by index.
Imports System
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

Public MustInherit Class BaseMeterRemoteInputsController
    Inherits BaseMeterController

    Private _cem As ICEM

    Protected MustOverride Sub SetInputDescriptions(ByVal inputNum As Integer)

#Region "Class Initialization"
    Protected Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        _cem = CType(app, ICEM)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub


    Protected Overrides Sub SetCtlEnabledState_Handler(ctl As System.Windows.Forms.Control)
        ' When remote CEM is disabled, every control is forced off and the base enabled-state
        ' rules are bypassed.
        If Not _cem.CemEnabled(SettingsCollection.SettingCollectionTypeEnum.Remote) Then
            ctl.Enabled = False
        Else
            MyBase.SetCtlEnabledState_Handler(ctl)
        End If
    End Sub
#End Region

    Protected Sub MeterRemoteInputsController_ControlsUpdated() Handles Me.ControlsUpdated
        ' An empty RemoteInputLabels array means no description is set.
        For i As Integer = 0 To _cem.RemoteInputLabels.Length - 1
            SetInputDescriptions(i)
        Next
    End Sub

    Protected Sub SetDescription(ByVal controlName As String, ByVal inputNum As Integer)
        CType(AutoGenView.ControlTable(controlName), CustomControls.BaslerLEDAndLabel).Description = _cem.RemoteInputLabels(inputNum)
    End Sub

End Class
