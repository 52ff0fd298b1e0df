Option Explicit On
Option Strict On

Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

''' <summary>
''' Controller for the user LED screen. It adds a note that these values go to the device only
''' through Upload Settings.
''' </summary>
Public Class UserLEDController
    Inherits BaseSettingsController


    Private _fdInfo As Domain.FunctionDisabledInfo

    ''' <summary>
    ''' Makes room by moving every control except Title down 40 px. The note then sits 10 px
    ''' below Title.
    ''' </summary>
    Private Sub Me_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        ' add label on form to describe settings not being sent to device
        Dim label As New System.Windows.Forms.Label()
        label.Text = ml_string(4299, "**NOTE:  Values on this screen are not sent to the device with Logic.") & vbNewLine & ml_string(4300, "These values must be sent using an Upload Settings method.")
        label.AutoSize = True
        ' If anything here throws, the note is not added. Controls already moved stay moved.
        Try
            ' move everything down so we have some space to add our label
            Dim downSpace As Integer = 40
            For Each ctrl As Control In Me.View.Controls
                ' Title stays in place so the note lands between it and the first LED.
                If ctrl.Name <> "Title" Then
                    ctrl.Top += downSpace
                End If
            Next

            ' set label's top and left relative to the label that's above the first LED
            Dim title As Control = Me.View.ControlTable("Title")
            label.Top = title.Bottom + 10
            label.Left = title.Left

            ' add label
            Me.View.Controls.Add(label)
        Catch ex As Exception
        End Try
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' The result is kept so DisplayFunctionDisabledMessage can report the same state.
        _fdInfo = CType(App, Domain).GetFunctionDisabledType(FunctionListEnum.UserDefinedLEDs, "", SettingsCollection.SettingCollectionTypeEnum.Normal)
        Return _fdInfo.IsDisabled
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        CType(App, Domain).DisplayFunctionDisabledMessageIfDisabled(Me, _fdInfo)
    End Sub
End Class
