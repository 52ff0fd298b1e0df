' Drives a PSS control screen whose PSSControlModel button opens a PssModel window, and which
' reports itself disabled when the style number turns off the PSS function. The button handler is
' attached once controls are generated and detached when the view closes or the controller is
' destroyed.
Imports Basler.IXSATRO.CustomControls
Public Class PSSControlController
    Inherits AppController

    Private Sub _PSSControlController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        SetEnableState()
        'The PSS control Model button is not linked to any controls, add handler here.
        If View.ControlTable("PSSControlModel") IsNot Nothing Then
            AddHandler CType(View.ControlTable("PSSControlModel"), BaslerButton).Click, AddressOf ClickEvent
        End If
    End Sub
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.Fn38_PSS_Enable, "", DataLibrary.SettingsCollection.SettingCollectionTypeEnum.NotSet)
    End Function
    Protected Overrides Sub DisplayFunctionDisabledMessage()
        Dim msg As String = MLString.ml_string(7926, "This function is disabled by the current style number.")
        View.ShowFunctionDisabledMessage(msg, "", True)
    End Sub
    Private Sub SetEnableState()
    End Sub
#Region "begin newlogic override"
    Protected Overrides Sub ControlClick(ByVal sender As Object, ByVal e As System.EventArgs)
        MyBase.ControlClick(sender, e)
        ClickEvent(sender, e)
    End Sub
    Private Sub ClickEvent(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is BaslerButton Then
            With CType(sender, BaslerButton)
                Select Case .Name
                    Case "PSSControlModel"
                        ' A new PssModel window is created on each press; this code does not close
                        ' earlier ones.
                        Dim model As New PssModel
                        model.Show()
                End Select
            End With

        End If
    End Sub
    Public Overrides Sub ViewClosed()
        RemoveEventHandlers()
        MyBase.ViewClosed()
    End Sub
    Public Overrides Sub Destroy()
        RemoveEventHandlers()
        MyBase.Destroy()
    End Sub
    Private Sub RemoveEventHandlers()
        ' Mirrors the AddHandler above with the same existence check, so closing a view that lacks
        ' the button does nothing here.
        If View IsNot Nothing AndAlso View.ControlTable("PSSControlModel") IsNot Nothing Then
            RemoveHandler CType(View.ControlTable("PSSControlModel"), BaslerButton).Click, AddressOf ClickEvent
        End If
    End Sub
#End Region
End Class
