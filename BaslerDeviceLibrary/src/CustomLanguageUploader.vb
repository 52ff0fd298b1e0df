''' <summary>
''' A form that lets the user pick the default or alternate slot for a language module upload, and
''' refuses the upload when the picked slot holds the module the device currently has active.
''' Initialize must run before the form is shown: it stores the firmware arguments and resets the
''' result flags. The upload button reads the device's active graphics module key and sets the file
''' key on those arguments. It then raises SendLanguageModule so a handler can do the transfer and
''' report success by reference. The form closes after every button handler, and the caller reads
''' the three flag properties afterwards.
''' </summary>
Public Class CustomLanguageUploader
    Inherits System.Windows.Forms.Form
    Implements Utilities.IEventExecutor

    'Adding events for logging
    Public Event AddEventToEventsList As Utilities.IEventExecutor.AddEventToEventsListEventHandler Implements Utilities.IEventExecutor.AddEventToEventsList
    Public Event AddEventToLog As Utilities.IEventExecutor.AddEventToLogEventHandler Implements Utilities.IEventExecutor.AddEventToLog
    Public Event AddExceptionToLog As Utilities.IEventExecutor.AddExceptionToLogEventHandler Implements Utilities.IEventExecutor.AddExceptionToLog

    ''' <summary>
    ''' The handler receives _uploadSuccess by reference, so whatever it assigns to success becomes
    ''' the UploadSuccess result.
    ''' </summary>
    Public Event SendLanguageModule(ByVal owner As System.Windows.Forms.Form, ByRef success As Boolean)

    Dim _fmArgs As IFirmwareManagerEventArgs = Nothing
    Dim _uploadSuccess As Boolean = False

    ''' <summary>
    ''' This starts True, so closing through uiClose or the window frame reports a cancel; only the
    ''' upload button clears it.
    ''' </summary>
    Dim _uploadCanceled As Boolean = True
    Dim _moduleIsActive As Boolean = False

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public ReadOnly Property UploadSuccess() As Boolean
        Get
            Return _uploadSuccess
        End Get
    End Property

    Public ReadOnly Property UploadCanceled() As Boolean
        Get
            Return _uploadCanceled
        End Get
    End Property

    Public ReadOnly Property ModuleIsActive() As Boolean
        Get
            Return _moduleIsActive
        End Get
    End Property

    Public Sub Initialize(ByVal language As String, ByVal fmArgs As IFirmwareManagerEventArgs)
        _fmArgs = fmArgs
        _uploadSuccess = False
        _uploadCanceled = True
        _moduleIsActive = False
        Me.uiActivateAlternate.Checked = True
        Me.uiFileName.Text = language
    End Sub

    Private ReadOnly Property DEFAULT_STRING() As String
        Get
            Return MLString.ml_string(264, "Default")
        End Get
    End Property

    Private ReadOnly Property ALT_STRING() As String
        Get
            Return MLString.ml_string(145, "Alternate")
        End Get
    End Property

    Private Sub uiClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiClose.Click
        Me.Close()
    End Sub

    Private Sub UploadButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiUploadButton.Click
        Try
            Dim activeModuleStr As String = String.Empty
            Dim loadPermission As Boolean
            Dim loadPermissionReadSuccess As Boolean = False
            Dim inactiveModuleStr As String = String.Empty

            ' This is cleared before the device is read, so a failed read or a refused slot still
            ' reports UploadCanceled as False.
            _uploadCanceled = False
            _moduleIsActive = False

            loadPermission = IsDefaultLanguageModuleLoaded(loadPermissionReadSuccess)

            ' The helper has already shown the error message, and leaving here still runs Finally,
            ' which closes the form.
            If loadPermissionReadSuccess = False Then
                Exit Sub
            End If

            ' If default radio button is checked
            If Me.uiActivateDefault.Checked = True Then
                If loadPermission Then
                    _moduleIsActive = True
                    activeModuleStr = DEFAULT_STRING
                    inactiveModuleStr = ALT_STRING
                Else
                    ' The chosen file key tells the SendLanguageModule handler which slot to
                    ' write. For example, if Default is checked and the device reports "1",
                    ' loadPermission is False and the default load key is used.
                    _fmArgs.FileKey = _fmArgs.Keys.DefaultGraphicsModuleLoad
                End If
            ElseIf Me.uiActivateAlternate.Checked = True Then
                If Not loadPermission Then
                    _moduleIsActive = True
                    activeModuleStr = ALT_STRING
                    inactiveModuleStr = DEFAULT_STRING
                Else
                    _fmArgs.FileKey = _fmArgs.Keys.Language1
                End If
            End If

            ' We have to display a message saying that the wrong module is active.
            If _moduleIsActive = True Then
                ' Example: Alternate is checked and the device reports "1". The message then names
                ' Alternate as active and asks for Default.
                Dim moduleIsActiveMsg As String = String.Format(MLString.ml_string(737, "The {0} module is currently active in the device.  Please select the {1} module as the active module and try again."), activeModuleStr, inactiveModuleStr)
                MessageBox.Show(Me, moduleIsActiveMsg, MLString.ml_string(738, "Selected Module is Currently Active"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            End If

            RaiseEvent SendLanguageModule(Me, _uploadSuccess)
        Catch ex As Exception
            ' Any exception is logged and the form still closes, leaving UploadSuccess at whatever
            ' the handler had set.
            RaiseEvent AddExceptionToLog(ex, True)
        Finally
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the active graphics module key reads "0" and False when it reads "1". Any
    ''' other value falls through to result, whose default is False, with success left True.
    ''' </summary>
    Private Function IsDefaultLanguageModuleLoaded(ByRef success As Boolean) As Boolean
        success = True
        Dim result As Boolean
        Dim activeGraphicsModule As String = ""
        Try
            Dim key As String = _fmArgs.Keys.ActiveGraphicsModule
            Dim dataType As Utilities.DeviceDataType = _fmArgs.GetDataType(key)

            If Not _fmArgs.ConnectMethods.RequestReadKey(key, activeGraphicsModule, dataType, 5000) Then
                success = False
            End If
        Catch ex As Exception
            success = False
        End Try

        If success Then
            ' An unrecognized value therefore takes the same path as "1" in the button handler.
            Select Case activeGraphicsModule
                Case "0"
                    Return True
                Case "1"
                    Return False
            End Select
        Else
            MessageBox.Show(Me, MLString.ml_string(739, "Failed to read active language module"), MLString.ml_string(740, "Failed to Read Active Module"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            success = False
            Return False
        End If

        Return result
    End Function

End Class
