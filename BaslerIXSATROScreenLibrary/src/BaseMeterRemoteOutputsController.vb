' Labels and enables the remote output LED controls on a meter screen. The application is cast to
' both IIoGenApp and ICEM. Remote outputs are placed after the local ones, so their control names
' are numbered past OutputLabels.Length. Controls are enabled through the base rules only while
' remote CEM settings are on.
Imports System
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary



Public Class BaseMeterRemoteOutputsController
    Inherits BaseMeterController

    Protected IoGenApp As IIoGenApp
    Protected Cem As ICEM

#Region "Class Initialization"

    Public Sub New()

        MyBase.New()

    End Sub

    Protected Overrides Sub Initialize(ByVal app As Basler.IXSATRO.MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        IoGenApp = CType(app, IIoGenApp)
        Cem = CType(app, ICEM)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As System.Windows.Forms.Control)
        ' When remote CEM is off, controls are disabled regardless of the base rules.
        If Cem.CemEnabled(SettingsCollection.SettingCollectionTypeEnum.Remote) Then
            MyBase.SetCtlEnabledState_Handler(ctl)
        Else
            ctl.Enabled = False
        End If
    End Sub


#End Region


    Protected Sub MeterRemoteOutputsController_ControlsUpdated() Handles Me.ControlsUpdated

        For i As Integer = 0 To Cem.RemoteOutputLabels.Length - 1
            SetOutputDescriptions(i)
        Next
    End Sub

    Protected Sub SetOutputDescriptions(ByVal outputNum As Integer)
        ' Control numbers are 1-based and follow the local outputs: with 4 local output labels,
        ' remote output 0 maps to StatusOutput5.
        SetDescription(String.Format("StatusOutput{0}", outputNum + IoGenApp.OutputLabels.Length + 1), outputNum, Cem.RemoteOutputLabels)
    End Sub

    Protected Sub SetDescription(ByVal controlName As String, ByVal outputNum As Integer, ByVal labelArray() As String)
        CType(AutoGenView.ControlTable(controlName), CustomControls.BaslerLEDAndLabel).Description = labelArray(outputNum)
    End Sub

End Class
