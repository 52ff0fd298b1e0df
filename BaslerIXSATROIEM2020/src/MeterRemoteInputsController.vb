' Labels remote inputs on a screen whose control numbering continues after the local inputs.
Imports Basler.IXSATRO.ScreenLibrary

Public Class MeterRemoteInputsController
    Inherits BaseMeterRemoteInputsController

#Region "Instance Data"

    Private _IogenApp As IIoGenApp

#End Region

#Region "Constructor"

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Methods Overridden"

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' Throws InvalidCastException if the app does not implement IIoGenApp.
        _IogenApp = DirectCast(app, IIoGenApp)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub SetInputDescriptions(ByVal inputNum As Integer)


        ' With 4 local input labels, remote input 0 uses StatusInput5, AlarmInput5 and
        ' PreAlarmInput5, while SetDescription still receives inputNum 0.
        Dim i As Integer = inputNum + _IogenApp.InputLabels.Length + 1
        SetDescription(String.Format("StatusInput{0}", i), inputNum)

        SetDescription(String.Format("AlarmInput{0}", i), inputNum)

        SetDescription(String.Format("PreAlarmInput{0}", i), inputNum)

    End Sub

#End Region

End Class
