' Runs one connection dialog from start to finish and returns the device the user picked.
' GetSelectedDevice builds a NewConnectionController, initializes it with the first permitted
' method as the default, shows it, reads the result, then destroys it. The chosen method is kept
' in ConnMethod for the caller to read afterwards.
Imports Basler.IXSATRO.Communications
Imports Basler.TracerX

Public Class NewConnectionSelector
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.DeviceLibrary.NewConnectionSelector")

    Private _connMethod As IConnection.ConnectionMethod = IConnection.ConnectionMethod.NONE
    Private ReadOnly _pluginName As String = String.Empty

    Public Sub New(pluginName As String)
        _pluginName = pluginName
    End Sub

    Public ReadOnly Property ConnMethod() As IConnection.ConnectionMethod
        Get
            Return _connMethod
        End Get
    End Property

    Public Function GetSelectedDevice(connList As IConnection.ConnectionMethod, availableDevices As AvailableDevices,
                                          commSettings As CommSettings,
                                          Optional viewTitle As String = "*EMPTY*",
                                          Optional connectButtonText As String = "*EMPTY*",
                                          Optional allowModem As Boolean = True,
                                          Optional owner As ContainerControl = Nothing
                                         ) As DeviceDirectory
        If viewTitle = "*EMPTY*" Then
            viewTitle = MLString.ml_string(92, "Basler Device Connection")
        End If
        If connectButtonText = "*EMPTY*" Then
            connectButtonText = MLString.ml_string(42, "Connect")
        End If

        Dim connController As IConnectionController = Nothing
        Dim result As DialogResult = DialogResult.Cancel
        Dim retval As DeviceDirectory = Nothing

        ' Reset on every call, so a cancelled or failed dialog leaves ConnMethod at NONE rather
        ' than a previous choice.
        _connMethod = IConnection.ConnectionMethod.NONE

        Try
            Dim connectMethods As IConnection.ConnectionMethod = connList
            If Not allowModem Then
                ' Clears only the Modem bit of the flag set and leaves every other permitted
                ' method in place.
                connectMethods = connectMethods And Not IConnection.ConnectionMethod.Modem
            End If

            connController = New NewConnectionController(_pluginName, connectMethods, commSettings)
            Dim connMethodList As IConnection.ConnectionMethod() = BaseConnectionController.GetConnectMethodsList(connectMethods)
            ' The first entry of the expanded list becomes the default; if the list is empty,
            ' indexing throws and is handled like any other failure below.
            connController.Initialize(connMethodList(0), availableDevices, viewTitle, connectButtonText, allowModem)

            result = connController.ShowView(owner)
        Catch ex As Exception
            log.Error(ex)
            ' Abort makes the check below skip reading the controller, so Nothing is returned.
            result = DialogResult.Abort
        End Try

        If result = DialogResult.OK Then
            _connMethod = connController.ConnectMethod
            retval = connController.SelectedDevice
        End If

        ' Destroy runs on success, cancel and failure alike, but is skipped when construction
        ' itself threw.
        If connController IsNot Nothing Then
            connController.Destroy()
        End If
        Return retval
    End Function
End Class
