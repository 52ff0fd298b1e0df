Imports Basler.IXSATRO.MainLibrary

Public Class CTLGGIODefaultController
    Inherits BaseSettingsController
    Dim _fdApp As IFunctionDisabledApp

    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' _fdApp is set before the base Initialize, so FunctionDisabledCheck can use it during
        ' that call.
        _fdApp = app


        MyBase.Initialize(app, viewNameSuffix, viewText)

        'remove the #
        Dim groupBox = AutoGenView.ControlTable("DefaultGroup")
        ' The group caption's "#" becomes this instance's view name suffix.
        groupBox.Text = groupBox.Text.Replace("#", viewNameSuffix)
    End Sub

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(MLString.ml_string(4185, "This function is currently disabled by the current style number."), FDApp.DeviceNameWithApplication, True)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' The screen is disabled when the style turns off CTLGGIOx.
        Return _fdApp.IsFunctionDisabledbyStyle(FunctionListEnum.CTLGGIOx)
    End Function


    Private Sub Me_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        'this puts a note on the screen
        Dim l As New Label
        l.Text = MLString.ml_string(4299, "**NOTE:  Values on this screen are not sent to the device with Logic.") _
            & ControlChars.NewLine & MLString.ml_string(4300, "These values must be sent using an Upload Settings method.")
        l.AutoSize = True

        ' If this fails, the note is not added. Controls moved before the failure stay moved.
        Try
            ' need to push everything down 30-50
            Dim move As Integer = 40
            Dim c As Control
            For Each c In View.Controls
                If c.Name <> "Title" Then
                    c.Top += move
                End If
            Next

            Dim titleCtl As Control = View.ControlTable("Title")
            l.Top = titleCtl.Bottom + 10
            l.Left = titleCtl.Left
            View.Controls.Add(l)
        Catch ex As Exception
            'most likely the title label isn't formatted and the uc h's aren't the same has the rest of the labels
            'so don't crash on this aspect
        End Try


    End Sub

End Class
