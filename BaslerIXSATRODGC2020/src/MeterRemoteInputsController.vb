' Describes the remote inputs, which are numbered after the local inputs. The application is cast
' once at initialization to get the count of local input labels.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class MeterRemoteInputsController
    Inherits BaseMeterRemoteInputsController

    Private _IogenApp As IIoGenApp

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' The cast is stored before the base Initialize runs, so it is set for the later
        ' description calls.
        _IogenApp = DirectCast(app, IIoGenApp)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub SetInputDescriptions(ByVal inputNum As Integer)
        ' Remote inputs are numbered after the local ones. With 8 local labels, inputNum 0 names
        ' StatusInput9, yet its description still uses index 0.
        Dim displayNumber As Integer = inputNum + _IogenApp.InputLabels.Length + 1
        SetDescription(String.Format("StatusInput{0}", displayNumber), inputNum)
        SetDescription(String.Format("AlarmInput{0}", displayNumber), inputNum)
        SetDescription(String.Format("PreAlarmInput{0}", displayNumber), inputNum)
    End Sub

End Class
