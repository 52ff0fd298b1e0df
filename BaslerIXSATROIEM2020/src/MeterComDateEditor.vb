' A dialog for editing a device's commission date and writing it to the connected device.
' Initialize seeds the date picker and stores the application object that the upload handler
' relies on for connection state, security checks, setting metadata and the service manager. On
' upload, the chosen date is split into year, month and day values. These are sent as three
' settings in one request, and the form closes only when the protocol reports success.
Option Explicit On
Option Strict On
Option Infer Off

Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.LogicLibrary2
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.DeviceLibrary
Imports Basler.Utilities

Public Class MeterComDateEditor
    Inherits MainLibrary.BaseSettingsView

    ''' <summary>
    ''' Set only by Initialize, so Initialize has to run before the upload button is used.
    ''' </summary>
    Private _app As IApplication


    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub Initialize(ByVal day As Integer, ByVal month As Integer, ByVal year As Integer, ByVal app As MainLibrary.IApplication)

        Try
            _app = app

            ' A date outside the picker's range, or an invalid day or month, throws here and is
            ' only logged; the picker keeps its previous date.
            Me.uiComDate.Value = New Date(year, month, day)

        Catch ex As Exception
            Me.Log.Error(ex)
        End Try
    End Sub

    Private Sub uiClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiClose.Click

        Me.Close()
    End Sub

    Private Sub uiUploadData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiUploadData.Click

        Dim commDate As New ArrayList
        Dim commDateSetings As New ArrayList
        Dim commDateDataTypes As New ArrayList

        Try
            If _app.IsConnected Then

                ' Disabling the form blocks repeat clicks while the upload runs. The Finally block
                ' re-enables it on every path, including the early Returns.
                Me.Enabled = False

                ' The year is sent as two digits and month and day without padding. For example, 5
                ' March 2024 gives "24", "3", "5".
                commDate.Add(Format(uiComDate.Value, "yy"))
                commDate.Add(uiComDate.Value.Month.ToString())
                commDate.Add(uiComDate.Value.Day.ToString())

                ' The three lists are matched by index, with year first, then month, then day.
                ' Their orders must stay identical.
                commDateSetings.Add("786452")
                commDateSetings.Add("786450")
                commDateSetings.Add("786451")

                commDateDataTypes.Add(_app.GetSettingDataType("786452"))
                commDateDataTypes.Add(_app.GetSettingDataType("786450"))
                commDateDataTypes.Add(_app.GetSettingDataType("786451"))

                For Each settingId As String In commDateSetings
                    ' Access is checked for each setting in turn. If the login prompt fails for
                    ' any one of them, nothing is sent.
                    If Not _app.Security.IsValidEditKey(settingId) Then
                        If Not _app.Security.PromptUntilRequiredAccess(_app.GetSettingWriteAccess(settingId), MLString.ml_string(4702, "Log in"), Me) Then
                            MessageBox.Show(MLString.ml_string(1201, "Error occured while saving Commission Date settings.  These settings were not saved in the device."), MLString.ml_string(521, "Save Setting Error"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Return
                        End If
                    End If
                Next

                Dim settingReqParamters As New RequestParameters("Sending Commission Date", commDateSetings, commDate, commDateDataTypes, 5000, True)
                Dim reqArgs As RequestEventArgs = _app.ServiceManager.GetNewRequestArgs(settingReqParamters)
                Dim reqSaveArgs As New BaseBEProtocol.RequestSaveArgs(False, False, True, False)

                ' Casting the protocol to BaseBEProtocol throws if the protocol is another type.
                ' The Catch block below then logs that exception.
                If Not CType(_app.ServiceManager.Protocol, BaseBEProtocol).RequestEditKey(reqArgs, reqSaveArgs) Then
                    MessageBox.Show(MLString.ml_string(1202, "An error occur while trying to upload settings"), MLString.ml_string(1203, "Upload Failed"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    ' A disabled form ignores Close under Mono: enable it first.
                    Me.Enabled = True
                    Me.Close()
                End If
            Else
                MessageBox.Show(MLString.ml_string(1204, "Settings cannot be uploaded because the connection with the device has been lost."), MLString.ml_string(1203, "Upload Failed"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
        Catch ex As Exception
            Me.Log.Error(ex)
        Finally
            Me.Enabled = True
        End Try

    End Sub

End Class
