Imports System
Imports Basler.IXSATRO.MainLibrary

Public MustInherit Class BaseMeterInputsGenController
    Inherits BaseMeterController

    Protected MustOverride Sub MeterInputsController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded

    Protected MustOverride Sub SetInputDescriptions(ByVal inputNum As Integer)

#Region "Class Initialization"

    Protected IoGenApp As IIoGenApp

    Protected Sub New()
        MyBase.New()

    End Sub

    Protected Overrides Sub Initialize(ByVal app As Basler.IXSATRO.MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' The cast comes before the base initialization, so IoGenApp is already set when the base
        ' runs; it throws InvalidCastException if app does not implement IIoGenApp.
        IoGenApp = CType(app, IIoGenApp)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Private Sub MeterInputsController_ControlsUpdated() Handles Me.ControlsUpdated
        ' If NumInputs is zero, no description is set.
        For i As Integer = 0 To IoGenApp.NumInputs - 1
            SetInputDescriptions(i)
        Next
    End Sub
#End Region

    Protected Sub SetDescription(ByVal controlName As String, ByVal inputNum As Integer)
        ' The control is looked up by name and must be a BaslerLEDAndLabel; its text is taken from
        ' InputLabels at the same index.
        CType(AutoGenView.ControlTable(controlName), CustomControls.BaslerLEDAndLabel).Description = IoGenApp.InputLabels(inputNum)
    End Sub

    Protected Sub SetDescription(ByVal controlName As String, ByVal label As String)
        CType(AutoGenView.ControlTable(controlName), CustomControls.BaslerLEDAndLabel).Description = label
    End Sub

    Protected Sub SetActiveColorToRed(ByVal controlName As String)
        CType(AutoGenView.ControlTable(controlName), CustomControls.BaslerLEDAndLabel).LEDState2ColorScheme = CustomControls.LEDState.ColorScheme.Red
    End Sub

End Class
