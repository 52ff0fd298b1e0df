' Pairs an AppMeterController with a MeterLCR view. Initialize creates the view, names it with the
' suffix, binds it to this controller and keeps a typed reference, then runs the base
' initialisation. Enabled-state handling for controls is passed straight to the base class.
Option Strict On

Imports Basler.IXSATRO.MainLibrary
Imports System.Windows.Forms
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.DeviceDataLibrary
Imports Basler.Utilities

Public Class MeterLCRController
    Inherits AppMeterController

    Private _view As MeterLCR

#Region " Constructor "

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region " AppController Method Overrides "

    Protected Overrides Sub Initialize(ByVal app As IApplication, _
            ByVal viewNameSuffix As String, ByVal viewText As String)

        MyBase.App = app
        MyBase.View = New MeterLCR
        MyBase.View.ViewNameSuffix = viewNameSuffix
        MyBase.View.Initialize(Me)
        ' _view refers to the same instance as MyBase.View, typed as MeterLCR.
        _view = CType(MyBase.View, MeterLCR)

        MyBase.Initialize(app, viewNameSuffix, viewText)

    End Sub

    ''' <summary>
    ''' Currently adds nothing, so each control gets exactly the base class's enabled-state rules.
    ''' </summary>
    Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As Control)
        MyBase.SetCtlEnabledState_Handler(ctl)

    End Sub

    Private Sub CheckInputMode(ByVal mode As IIEM2020.InputModes, ByVal ctl As Control)
        MyBase.SetCtlEnabledState_Handler(ctl)


    End Sub


#End Region

End Class
