Option Strict On
Imports System
Imports Basler.IXSATRO.MainLibrary

Public MustInherit Class BaseMeterOutputsGenController
    Inherits BaseMeterController

    Protected MustOverride Sub SetOutputDescriptions(ByVal outputNum As Integer)

#Region " IOGenController Class Initialization "

    Protected IoGenApp As IIoGenApp

    Protected Sub New()

        MyBase.New()

    End Sub

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' Assigned before MyBase.Initialize so the field is set before base setup; a non-IIoGenApp
        ' app throws InvalidCastException.
        IoGenApp = CType(app, IIoGenApp)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

#End Region

    Private Sub MeterOutputsController_ControlsUpdated() Handles Me.ControlsUpdated
        For i As Integer = 0 To IoGenApp.NumOutputs - 1
            SetOutputDescriptions(i)
        Next
    End Sub

    Protected Overridable Sub MeterOutputsController_autoGenControlsAdded() Handles Me.AutoGenControlsAdded

    End Sub

    Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As System.Windows.Forms.Control)
        MyBase.SetCtlEnabledState_Handler(ctl)
    End Sub

    Protected Sub SetDescription(ByVal controlName As String, ByVal outputNum As Integer, ByVal labelArray() As String)
        ' The caller supplies the label array, so outputNum must be within its bounds.
        CType(AutoGenView.ControlTable(controlName), CustomControls.BaslerLEDAndLabel).Description = labelArray(outputNum)
    End Sub

End Class
