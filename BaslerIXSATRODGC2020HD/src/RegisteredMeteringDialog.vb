' Lets the user switch registered metering and registered binary points on or off for the
' connected device, and send one global fast-metering key value. The ShowDialog overload must be
' used: it stores the application and its plugin casts that every other handler relies on. Close
' copies the checkbox states back to the plugin. The register button pairs one key with one
' hex-encoded value and hands both lists to SendKeysToDevice, which calls the application's device
' send.
Imports Basler.IXSATRO.MainLibrary
Imports System.ComponentModel
Imports System.Text

Public Class RegisteredMeteringDialog
    Private _app As IApplication
    Private _plugin As IDGC2020HD
    Private _regMtrApp As IRegisteredMetering
    ''' <summary>
    ''' The logger for this class. </summary>
    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.DGC-2020HD.RegisteredMeteringDialog")

    ''' <summary>
    ''' Returns Abort without showing the form when the application is not an IDGC2020HD, leaving
    ''' _plugin unset so Close writes nothing back.
    ''' </summary>
    Public Overloads Function ShowDialog(owner As System.Windows.Forms.IWin32Window, app As IApplication) As System.Windows.Forms.DialogResult

        _app = app

        If TypeOf app Is IDGC2020HD Then
            _plugin = CType(app, IDGC2020HD)
            _regMtrApp = CType(app, IRegisteredMetering)

            ' The checkboxes start from the plugin's current flags, so closing without changes
            ' writes back the same values.
            Me.uichkEnable.Checked = _plugin.EnableRegisteredMetering
            Me.uichkRegisterBinaryPoints.Checked = _plugin.EnableRegisteredBinaryPoints

            Return MyBase.ShowDialog(owner)
        Else
            Return DialogResult.Abort
        End If
    End Function

    Private Sub RegisteredMeteringDialog_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        Me.Label1.Text = "When enabled, registers all open views with the device."
        Me.Label1.Text += System.Environment.NewLine
        Me.Label1.Text += "When disabled, the ResetFastMetering key is sent to the device to restore the original metering keys"
    End Sub

    Private Sub uiClose_Click(sender As Object, e As System.EventArgs) Handles uiClose.Click
        If _plugin IsNot Nothing Then
            ' Only Close applies changes, and Cancel leaves the plugin flags untouched.
            _plugin.EnableRegisteredBinaryPoints = Me.uichkRegisterBinaryPoints.Checked
            _plugin.EnableRegisteredMetering = Me.uichkEnable.Checked
        End If
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub uiCancel_Click(sender As Object, e As System.EventArgs) Handles uiCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub uiRegisterKey_Click(sender As Object, e As System.EventArgs) Handles uiRegisterKey.Click
        'allow the user to register global fast metering keys
        If Not String.IsNullOrWhiteSpace(Me.uiKey.Text) Then
            Dim settings As New ArrayList
            Dim keys As ArrayList = New ArrayList()

            'add the addfastmteringhigh key, and the values the user specified
            keys.Add(_regMtrApp.AddFastMeteringHighKey)
            ' The settings entry at the same index as its key is the user's number as eight hex
            ' digits; a non-numeric entry gives an empty string.
            settings.Add(ParseSettings({uiKey.Text}))

            Dim args As New System.ComponentModel.CancelEventArgs()
            args.Cancel = False
            If keys.Count > 0 Then
                SendKeysToDevice(settings, keys, args, "Registering global keys")
                If args.Cancel Then
                    System.Windows.Forms.MessageBox.Show(Me, "Registering global keys failed.", Me.Text, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each numeric string becomes eight uppercase hex digits, for example "255" gives "000000FF"
    ''' and "-1" gives "FFFFFFFF". Non-numeric strings are skipped.
    ''' </summary>
    Private Function ParseSettings(ByVal keys As IEnumerable(Of String)) As String
        Dim arguments As System.Text.StringBuilder = New System.Text.StringBuilder()

        For Each k As String In keys
            If IsNumeric(k) Then
                arguments.Append(String.Format("{0:X8}", CInt(k)))
            End If
        Next

        Return arguments.ToString()
    End Function

    Private Sub SendKeysToDevice(settings As ArrayList, keys As ArrayList, args As CancelEventArgs, Optional description As String = "")
        ' Logs each key beside its setting at the same index, so keys must hold at least as many
        ' items as settings.
        For i As Integer = 0 To settings.Count - 1
            log.VerboseFormat("SendKeysToDevice {0} = {1}", keys(i), settings(i))
        Next

        ' The current pause state is saved so the Finally block restores it rather than always
        ' resuming.
        Dim pause As Boolean = _app.ServiceManager.PauseRealTimeService

        Try
            _app.ServiceManager.PauseRealTimeService = True
            ' A false result or an exception sets args.Cancel, which is the only way the caller
            ' learns of a failure.
            If Not _app.SaveAndSendDataToDevice(settings, keys, Nothing, description, False, False, False, True, False, False) Then
                args.Cancel = True
            End If
        Catch ex As Exception
            log.Error(ex)
            args.Cancel = True
        Finally
            _app.ServiceManager.PauseRealTimeService = pause
        End Try
    End Sub

End Class
