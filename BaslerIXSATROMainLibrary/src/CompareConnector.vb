''' <summary>
''' Connection handler used for comparing settings. It loads the default logic data from the database
''' and initializes the protocol with it when the connection with the device is initialized.
''' </summary>
Public Class CompareConnector
    Inherits ConnectionHandler

#Region "Members"

    ''' <summary>
    ''' The field is created here so the constructor can load logic into it. Assigning FileData
    ''' replaces what was loaded, and InitWithDevice uses whatever is current.
    ''' </summary>
    Private _fileData As DataLibrary.SettingsFileData = New DataLibrary.SettingsFileData
    ''' <summary>
    ''' This is kept separately to read ProgramData.LogicIsEnabled both when loading and when
    ''' initializing.
    ''' </summary>
    Private _app As IApplication

    Public Property FileData() As DataLibrary.SettingsFileData
        Get
            Return _fileData
        End Get
        Set(ByVal value As DataLibrary.SettingsFileData)
            _fileData = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' THE public event for this class.  Announce intent to log an exception.
    ''' </summary>
    ''' <param name="ex">The exception in question.</param>
    ''' <param name="addStackTrace">If True, the calling method requests the exception's stack trace
    ''' and any inner stack traces be added to the message to be logged.</param>
    Public Event AddExceptionToLog(ByVal ex As System.Exception, ByVal addStackTrace As Boolean)

#Region "CTOR"
    ''' <summary>
    ''' The base constructor for the connection handler.  All controls except "ConnectionMethod" were added to 
    ''' support a device change where the connection method is not chosen (taken from the view) but previously selected
    ''' from the user.
    ''' </summary>
    ''' <param name="comm"></param>
    ''' <param name="proto">The reference to protocol that will handle - mostly- the IO with the device(s)</param>
    ''' <param name="app">The reference to the application object. The application object has references to the application data object
    ''' that stors all the data the application needs. The application data object mirrors the data saved on the device and only
    ''' updated in sync with the device.</param>
    ''' <param name="connParams"></param>
    ''' <param name="connMethod"></param>
    ''' <param name="owner">The owner of windows created by the object: </param>
    Public Sub New(ByVal comm As DeviceLibrary.ICommunications, ByVal proto As BEProtocol, ByVal app As IApplication, ByVal connParams As DeviceLibrary.Connector.ConnectionParameters, ByVal connMethod As IXSATRO.Communications.IConnection.ConnectionMethod, ByVal databaseFileNameAndPath As String, ByVal owner As ContainerControl)
        ' The database path is not passed to the base class. It is used only for loading the
        ' default logic below.
        MyBase.New(comm, proto, app, connParams, connMethod, owner)
        _app = app

        ' Default logic is loaded only when logic is enabled. The same flag is passed to the
        ' protocol in InitWithDevice, so the two stay in step.
        If _app.ProgramData.LogicIsEnabled Then
            'load logic data from database default logic
            Using localDB As DataLibrary.MainDatabase = New DataLibrary.MainDatabase(databaseFileNameAndPath)
                _fileData.LogicData.LoadDefaultLogic(localDB, "**EMPTY**")
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Initializes the comm settings with the device using for example the ID command. Other actions that may be perform in the future and that
    ''' are not necessarly supposed to be performed exclusively by <see cref="Communications.ICommunications"></see> will be performed by a derivative class
    ''' or re-write of this method.
    ''' </summary>
    ''' <returns>TRUE if Init with device was Successful, FALSE otherwise</returns>
    Protected Overrides Function InitWithDevice(ByVal e As DeviceLibrary.RequestEventArgs, ByRef modelName As String, ByVal owner As ContainerControl, Optional ByVal doDeviceCheck As Boolean = True) As Boolean
        Dim success As Boolean = True
        Try
            ' The protocol is initialized only after the base initialization succeeds. A base
            ' failure returns False without touching the protocol.
            If MyBase.InitWithDevice(e, modelName, owner, doDeviceCheck) Then
                If Not _proto.InitWithDevice(e, owner, True, _app.ProgramData.LogicIsEnabled, False, _fileData, True, False) Then
                    success = False
                End If
                Return success
            Else
                Return False
            End If
        Catch ex As Exception
            ' Failures in either initialization are logged with stack traces, the user is
            ' shown a message, and False is returned.
            RaiseEvent AddExceptionToLog(ex, True)
            Utilities.CustomMessageBoxController.ShowMessage(owner, MLString.ml_string(418, "Failed to initialize connection with device"), "", "IXSATROPlus®", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, False, True)
            success = False
        End Try
        ' This is reached only from the Catch block, because both branches above return
        ' directly.
        Return success
    End Function

#End Region
End Class
