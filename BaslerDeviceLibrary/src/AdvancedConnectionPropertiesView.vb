Friend Class AdvancedConnectionPropertiesView

#Region " Construction and Destruction "

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets or sets a value indicating whether auto-reconnect is enabled.
    ''' </summary>
    Public Property AutoReconnectEnable() As Boolean = False

    ''' <summary>
    ''' Gets or sets the auto-reconnect delay, in seconds.
    ''' </summary>
    Public Property AutoReconnectDelay() As Integer

    ''' <summary>
    ''' Gets or sets the autoreconnect count.
    ''' </summary>
    Public Property AutoReconnectAttempts() As Integer

    ''' <summary>
    ''' Gets or sets a value indicating whether to automatically download
    ''' to the device after reconnecting.
    ''' </summary>
    Public Property DownloadAfterReconnect() As Boolean = False

    ''' <summary>
    ''' Gets or sets a value indicating whether to automatically download
    ''' parameters to the device after IXSATRO initiates a connection 
    ''' to the device.
    ''' </summary>
    Public Property DownloadAfterInitConnect() As Boolean = False

    ''' <summary>
    ''' Determines whether the "Download After Initial Connect" option is enabled.
    ''' If the view is being displayed because the user has requested to change
    ''' password protected parameters, "Download After Initial Connect" must be
    ''' disabled so that the user/password verification that occurs during a
    ''' download is not done.
    ''' </summary>
    Public Property DownloadAfterInitConnectEnable() As Boolean = False

#End Region

#Region " Private methods "

    Private Sub uiOKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiOKButton.Click

        AutoReconnectEnable = uiAutoReconnectEnable.Checked
        ' Both spin edits hold whole numbers only. Their maxima (99999 seconds, 999999999
        ' attempts) fit in an Integer, and attempts has a minimum of 1.
        ' An empty field keeps the current property value.
        If Not String.IsNullOrWhiteSpace(uiAutoReconnectDelay.Text) Then AutoReconnectDelay = CInt(uiAutoReconnectDelay.Text)
        If Not String.IsNullOrWhiteSpace(uiAutoReconnectAttempts.Text) Then AutoReconnectAttempts = CInt(uiAutoReconnectAttempts.Text)
        DownloadAfterReconnect = uiDownloadAfterReconnect.Checked
        DownloadAfterInitConnect = uiDownloadAfterInitConnect.Checked
        ' uiOKButton sets no DialogResult of its own, so ShowDialog returns OK only through this
        ' line.
        DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub uiCancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiCancelButton.Click

        ' The properties keep the values the caller set.
        DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub


    ''' <summary>
    ''' Copies the properties into the controls only when the form is first shown, so the caller
    ''' must set them before ShowDialog. Later changes do not reach the controls.
    ''' </summary>
    Private Sub AdvancedConnectionPropertiesView_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        uiAutoReconnectEnable.Checked = AutoReconnectEnable
        uiAutoReconnectDelay.Text = AutoReconnectDelay.ToString
        uiAutoReconnectAttempts.Text = AutoReconnectAttempts.ToString
        uiDownloadAfterReconnect.Checked = DownloadAfterReconnect
        uiDownloadAfterInitConnect.Checked = DownloadAfterInitConnect
        ' While disabled, the check box keeps the caller's value, and OK still copies it back into
        ' DownloadAfterInitConnect.
        uiDownloadAfterInitConnect.Enabled = DownloadAfterInitConnectEnable

    End Sub

#End Region

End Class
