' Drives a modal dialog that copies every setting of the currently selected settings group into
' another group. Initialize must run first: it creates the view, hands it this controller,
' disables the option for the source group and blocks in ShowDialog. The uiOK_Click and
' uiCancel_Click handlers close the dialog by setting its DialogResult. On OK, each source setting
' is renamed to the target group. The copies are then sent to a live device or saved locally, and
' the outcome is shown in a message box.
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.TracerX
Imports Basler.Utilities

Public Class CopySettingsGroupController

#Region " member variables "

    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.MainLibrary.CopySettingsGroupController")
    Private _view As CopySettingsGroupView
    Private _app As IApplication
    ''' <summary>
    ''' Captured from the application's current group when the dialog opens, and not re-read when OK
    ''' is clicked.
    ''' </summary>
    Private _fromSettingGroup As Integer
    Private _toSettingGroup As Integer

#End Region

#Region " public methods "

    Public Sub Initialize(ByVal app As IApplication)

        _app = app

        _view = New CopySettingsGroupView()
        _view.Initialize(Me)

        'initialize object data and display
        _fromSettingGroup = _app.SettingGroup
        With _view

            .uiTitle.Text = String.Format(MLString.ml_string(419, "Copy From Group {0} to Group..."), _
                                          _fromSettingGroup.ToString())

            ' Disables the source group's option so it cannot be picked as the target. A source
            ' group outside 0 to 3 leaves all four options enabled.
            Select Case _fromSettingGroup
                Case 0 : .uiGroup0.Enabled = False
                Case 1 : .uiGroup1.Enabled = False
                Case 2 : .uiGroup2.Enabled = False
                Case 3 : .uiGroup3.Enabled = False
            End Select


            ' Blocks until a click handler sets DialogResult or the user closes the dialog.
            .ShowDialog()

        End With

    End Sub

    Public Sub uiOK_Click()

        Dim allCopied As Boolean = True

        Try

            With _view
                ' If nothing is checked, nothing is copied and the dialog stays open.
                If .uiGroup0.Checked Then : _toSettingGroup = 0
                ElseIf .uiGroup1.Checked Then : _toSettingGroup = 1
                ElseIf .uiGroup2.Checked Then : _toSettingGroup = 2
                ElseIf .uiGroup3.Checked Then : _toSettingGroup = 3
                Else
                    Exit Sub
                End If
            End With

            'copy object data to target group
            Dim keys As New ArrayList
            ' Parallel to keys: entry i of each list describes one copied setting.
            Dim vals As New ArrayList

            For Each setting As SettingItem In _app.Dac.SettingsFileData.Settings.SettingItems
                ' Picks settings whose names end with the source suffix, for example ".Group1"
                ' when copying from group 1.
                If setting.Name.EndsWith(String.Format(".Group{0}", _fromSettingGroup)) Then

                    ' Replace swaps every occurrence of the suffix text, so "Trip.Group1" copied
                    ' to group 3 becomes "Trip.Group3". The value is copied unchanged.
                    Dim copySettingName As String = setting.Name.Replace( _
                        String.Format(".Group{0}", _fromSettingGroup), _
                        String.Format(".Group{0}", _toSettingGroup))
                    ' The send and save calls below address settings by this key, not by name.
                    Dim key As String = _app.GetSettingKey(copySettingName)

                    keys.Add(key)
                    vals.Add(setting.Data)

                End If
            Next

            'persist to physical device, if needed (and if it's live)
            If _app.IsLiveMode And _app.ServiceManager.IsValidComms Then
                'actively transfer to device
                If Not _app.SaveAndSendDataToDevice(vals, keys, _view, MLString.ml_string(1224, "Copying Settings"), True, False, True, False, True, False) Then
                    allCopied = False
                End If
            Else
                'zero sent, data added to dirty data in offline mode, write settings file to disk
                For i As Integer = 0 To keys.Count - 1
                    ' Saves each key/value pair with a separate call.
                    _app.SaveSettingByKey(CStr(keys(i)), CStr(vals(i)))
                Next
            End If

            ' Setting DialogResult on the modal form closes it. If an exception occurs earlier,
            ' this line is skipped and the dialog stays open behind the error message.
            _view.DialogResult = DialogResult.OK

        Catch ex As Exception

            log.Error(ex)
            allCopied = False

        End Try

        ' A message is shown in both outcomes. The live path counts as failed when
        ' SaveAndSendDataToDevice returns false.
        If allCopied Then
            'display success
            Dim msg As String = String.Format( _
                MLString.ml_string(422, "Settings copied from Group {0} to Group {1} is complete."), _
                _fromSettingGroup.ToString(), _
                _toSettingGroup.ToString())

            CustomMessageBoxController.ShowMessage(_view, msg, _
                            "", _
                            MLString.ml_string(423, "Settings Copy"), _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Information, _
                            True, _
                            True)    'See bug 5581

        Else
            'display error if occured 
            Dim msg As String = String.Format( _
                MLString.ml_string(420, "Could not copy all of Group {0} to Group {1}"), _
                _fromSettingGroup.ToString(), _
                _toSettingGroup.ToString())

            CustomMessageBoxController.ShowMessage(_view, msg, _
                            "", _
                            MLString.ml_string(421, "Could Not Copy Settings"), _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Information, _
                            True, _
                            True)    'See bug 5581

        End If

    End Sub

    Public Sub uiCancel_Click()

        ' Closes the modal dialog without copying anything.
        _view.DialogResult = DialogResult.Cancel

    End Sub

#End Region

End Class
