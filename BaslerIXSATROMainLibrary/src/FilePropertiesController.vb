' Drives a modal properties dialog for either a settings file or a logic library, with OK/Cancel
' or OK-only buttons. The constructor builds the view, passing itself so the view can reach
' ViewOKClicked, and reshapes the layout for the chosen modes. ShowFileProperties fills the fields
' from the application's settings file info and shows the dialog. When it returns OK in
' settings-file mode, the edited additional info and comments are written back, and then the view
' is disposed. Because the view is released at the end, each controller can show its dialog only
' once.
Imports Basler.IED

Public Class FilePropertiesController
    Public Enum FormMode
        FileProperties
        LogicLibrary
    End Enum

    Public Enum ButtonsMode
        OKCancel
        OKOnly
    End Enum

    Private _view As FilePropertiesView
    Private _viewMode As FormMode
    Private _buttonMode As ButtonsMode
    Private _viewActive As Boolean

    Public Const NOT_APPLICABLE As String = "N/A"

    Public Sub New(ByVal formMode As FormMode, ByVal buttons As ButtonsMode)
        _viewMode = formMode
        _buttonMode = buttons
        _view = New FilePropertiesView(Me)

        ' Adjust the form for the logic library view mode
        If formMode = FormMode.LogicLibrary Then
            ' Logic library mode has no device, station or user IDs, so those rows are hidden. The
            ' additional info and comment controls move up into the freed space, and the height
            ' and minimum size shrink to match.
            With _view
                .uiNameLabel.Text = MLString.ml_string(465, "Logic Name:")
                .uiDeviceIDLabel.Visible = False
                .uiDeviceID.Visible = False
                .uiStationNameLabel.Visible = False
                .uiStationName.Visible = False
                .uiUserIDLabel.Visible = False
                .uiUserID.Visible = False

                .uiAdditionalInfoLabel.Top = 48
                .uiAdditionalInfo.Top = 64
                .uiFileCommentLabel.Top = 88
                .uiFileComments.Top = 104

                .Height = 392
                .MinimumSize = New Size(510, 392)
            End With

        Else
            With _view
                .uiNameLabel.Text = MLString.ml_string(124, "Settings File:")
                .MinimumSize = New Size(510, 510)
            End With

        End If

        'If the buttons mode is OK Only, adjust the button panel
        If _buttonMode = ButtonsMode.OKOnly Then
            ' The cancel column shrinks to auto size, and the OK button is anchored only to the
            ' top, so the lone OK button sits centered in its cell.
            With _view
                .uiCancel.Visible = False
                .uiButtonPanel.ColumnStyles(.uiButtonPanel.GetColumn(.uiCancel)).SizeType = SizeType.AutoSize
                .uiOK.Anchor = AnchorStyles.Top
            End With
        End If

        'set the multi-line text box to fill the view
        _view.uiFileComments.Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top Or AnchorStyles.Bottom

        _viewActive = True

    End Sub

    Public Sub ShowFileProperties(app As IApplication)
        'Load values
        If _viewMode = FormMode.FileProperties Then
            'Load settings file properties

            'Display new file name if it's a new file...the actual new setitngs file names don't get
            'updated until the save operation.
            If app.Dac.SettingsFileData.SettingsFileInfo.IsNewFile Then
                ' A new file shows its pending name, because the real file name is only set when
                ' the file is saved.
                _view.uiSettingsFile.Text = app.Dac.SettingsFileData.SettingsFileInfo.SettingsFileName
            Else
                _view.uiSettingsFile.Text = app.Dac.SettingsFileData.SettingsFileInfo.SettingsFile
            End If

            ' A setting name of "**NA**" marks a field this application does not have, so the
            ' value and its label are hidden instead of being read.
            If app.DeviceIDSettingName <> "**NA**" Then
                _view.uiDeviceID.Text = app.Dac.SettingsFileData.Settings.GetSetting(app.DeviceIDSettingName)
            Else
                _view.uiDeviceID.Visible = False
                _view.uiDeviceIDLabel.Visible = False
            End If

            If app.StationIDSettingName <> "**NA**" Then
                _view.uiStationName.Text = app.Dac.SettingsFileData.Settings.GetSetting(app.StationIDSettingName)

            Else
                _view.uiStationName.Visible = False
                _view.uiStationNameLabel.Visible = False


            End If

            If app.UserIDSettingName <> "**NA**" Then
                _view.uiUserID.Text = app.Dac.SettingsFileData.Settings.GetSetting(app.UserIDSettingName)
            Else
                _view.uiUserID.Visible = False
                _view.uiUserIDLabel.Visible = False
            End If
        End If

        ' Additional info and comments are shown in both modes but are saved back only in
        ' settings-file mode.
        _view.uiAdditionalInfo.Text = app.Dac.SettingsFileData.SettingsFileInfo.AdditionalInfo
        _view.uiFileComments.Text = app.Dac.SettingsFileData.SettingsFileInfo.FileComments

        'Show Form        
        Dim result As DialogResult = _view.ShowDialog()

        'Save values
        If _viewMode = FormMode.FileProperties Then
            If result = DialogResult.OK Then

                app.Dac.SettingsFileData.SettingsFileInfo.AdditionalInfo = _view.uiAdditionalInfo.Text
                app.Dac.SettingsFileData.SettingsFileInfo.FileComments = _view.uiFileComments.Text
            End If
        End If

        ' After this the view reference is Nothing, so a second call on this controller would find
        ' no view.
        _view.Close()
        _view.Dispose()
        _view = Nothing

    End Sub

    Public Sub ViewOKClicked()
        ' Setting DialogResult on the modal form closes it and makes ShowDialog in
        ' ShowFileProperties return OK.
        _view.DialogResult = DialogResult.OK

    End Sub

End Class
