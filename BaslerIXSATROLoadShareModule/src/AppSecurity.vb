Imports Basler.IXSATRO.MainLibrary
Imports Basler.TracerX
Imports Basler.DeviceLibrary
Imports Basler.IXSATRO.DataLibrary

''' <summary>
''' Password-only security. User names are not enforced, and offline logon compares against the
''' stored OEM and Engineer passwords.
''' </summary>
Public Class AppSecurity

    Inherits BaseSecurity
    ' Within this class the term "port" may or may not refer to an actual com port depending on the device. (If there is only one user account with access through all com ports then "port" is no longer meaningful). When constructing the software for a specific device this fact must be kept in mind.

#Region "Class Level Variable Declarations"
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.LoadShareModule.AppSecurity")
    ' The following values may need to be changed per device.  Used in the textbox that allows user to type in login or password on quick connect.
    Private Const _PASS_MAX As Integer = 16
    ''' <summary>
    ''' Passwords may be 1 to 16 characters, as reported through PasswordMin and PasswordMax.
    ''' </summary>
    Private Const _PASS_MIN As Integer = 1

#End Region

#Region "App Specific Overridable Constants"

    Public Overrides ReadOnly Property NumofPorts() As Integer
        Get
            Return -1
        End Get
    End Property

    Public Overrides ReadOnly Property NumOfUsers() As Integer
        Get
            Return -1
        End Get
    End Property

    Public Overrides ReadOnly Property PasswordMax() As Integer
        Get
            Return _PASS_MAX
        End Get
    End Property

    Public Overrides ReadOnly Property PasswordMin() As Integer
        Get
            Return _PASS_MIN
        End Get
    End Property

    Public Overrides ReadOnly Property UsernameMax() As Integer
        Get

        End Get
    End Property

    Public Overrides ReadOnly Property UsernameMin() As Integer
        Get

        End Get
    End Property
#End Region

#Region "Constructors"

    Public Sub New(ByVal app As IApplication)
        MyBase.New(app)
    End Sub

#End Region

    Public Overrides ReadOnly Property EmptyUserInfo As String
        Get
            Return String.Empty
        End Get
    End Property
    Public Overrides ReadOnly Property EnforceUsername As Boolean
        Get
            Return False
        End Get
    End Property
    Public Overrides ReadOnly Property EnforceAllCaps As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Levels not listed map to an empty string.
    ''' </summary>
    Public Overrides Function ConvertEnumToString(ByVal level As ISecurity.AccessLevels) As String
        Select Case level
            Case ISecurity.AccessLevels.AccessNone
                Return MLString.ml_string(2066, "None")
            Case ISecurity.AccessLevels.AccessRead
                Return MLString.ml_string(2065, "Read")
            Case ISecurity.AccessLevels.AccessOEM
                Return MLString.ml_string(2064, "OEM")
            Case ISecurity.AccessLevels.AccessEngineer
                Return MLString.ml_string(2063, "Engineer")
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Matching is against the localized texts, so these must be the same ml_string calls as in
    ''' ConvertEnumToString. Unknown text yields AccessNone.
    ''' </summary>
    Public Overrides Function ConvertStringToEnum(ByVal str As String) As ISecurity.AccessLevels
        Dim retLevel As ISecurity.AccessLevels = ISecurity.AccessLevels.AccessNone
        Select Case str
            Case MLString.ml_string(2064, "OEM")
                retLevel = ISecurity.AccessLevels.AccessOEM
            Case MLString.ml_string(2066, "None")
                retLevel = ISecurity.AccessLevels.AccessNone
            Case MLString.ml_string(2065, "Read")
                retLevel = ISecurity.AccessLevels.AccessRead
            Case MLString.ml_string(2063, "Engineer")
                retLevel = ISecurity.AccessLevels.AccessEngineer
        End Select
        Return retLevel
    End Function

    ''' <summary>
    ''' The login string is the password alone; userName is ignored.
    ''' </summary>
    Protected Overrides Function CreateLoginString(ByVal password As String, ByVal userName As String) As String
        Return password
    End Function

    Protected Overrides Function RequestOfflineLogon(ByVal password As String, Optional ByVal userName As String = "") As Boolean
        Dim success As Boolean = True
        ' OEM is tested first, so if both stored passwords are equal the result is OEM access.
        If password = App.GetSettingValue(App.GetSettingName(AppCommonKeys.OEMPassword)) Then
            UpdatePortAccess(ISecurity.AccessLevels.AccessOEM, Port)
        ElseIf password = App.GetSettingValue(App.GetSettingName(AppCommonKeys.EngineerPassword)) Then
            ' The engineer password grants Engineer access only in test mode. Otherwise it gives
            ' OEM access.
            If App.ProgramData.InTestMode Then
                UpdatePortAccess(ISecurity.AccessLevels.AccessEngineer, Port)
            Else
                UpdatePortAccess(ISecurity.AccessLevels.AccessOEM, Port)
            End If
        Else
            ' On a mismatch, port access is left unchanged.
            success = False
        End If
        Return success
    End Function

    ''' <summary>
    ''' Returns the names of the password settings to read for the requested access.
    ''' </summary>
    Public Overrides Function GetSettingNames(ByVal access As ISecurity.AccessType, ByVal ccData As DeviceCCData) As ArrayList
        Dim settingNames As New ArrayList
        Try

            ' Read descriptions of all parameters in write groups to which access is allowed. Re-reading these descriptions should not be necessary if THIS device supports different levels of access such that the user can get write access to some settings but not others. 
            If access = ISecurity.AccessType.RequestRead Then
                ' Always read descriptions of current settings when firmware is not open.
                Select Case Port.ActiveAccess
                    ' For read access, OEM sees only its own password and Engineer sees both. Any
                    ' other level gets an empty list.
                    Case ISecurity.AccessLevels.AccessOEM
                        settingNames.Add(App.GetSettingName(AppCommonKeys.OEMPassword))
                    Case ISecurity.AccessLevels.AccessEngineer
                        settingNames.Add(App.GetSettingName(AppCommonKeys.OEMPassword))
                        settingNames.Add(App.GetSettingName(AppCommonKeys.EngineerPassword))
                    Case Else
                        ' Do nothing.  If you don't have access to read do not try to read.  Door was originally closed so don't re-read
                End Select
            ElseIf access = ISecurity.AccessType.RequestWrite Then
                ' Always read descriptions of all parameters when the firmware is open.
                settingNames.Add(App.GetSettingName(AppCommonKeys.OEMPassword))
                settingNames.Add(App.GetSettingName(AppCommonKeys.EngineerPassword))
            End If

        Catch ex As Exception
            log.Error(ex)
            ' Nothing signals failure, while an empty list is a valid result.
            settingNames = Nothing
        End Try

        Return settingNames   ' Calling method will check for Nothing as means of determining failure.

    End Function

    ''' <summary>
    ''' There are no per-port or per-user keys, so every index lookup gives an empty string.
    ''' </summary>
    Public Overrides Function GetMaxAccessLevelKey(ByVal index As Integer) As String
        Return String.Empty
    End Function
    Public Overrides Function GetPasswordKey(ByVal index As Integer) As String
        Return String.Empty
    End Function
    Public Overrides Function GetUserNameKey(ByVal index As Integer) As String
        Return String.Empty
    End Function
    Public Overrides Function GetPortName(ByVal index As Integer) As String
        Return String.Empty
    End Function
    Public Overrides Function GetPortNumber(ByVal portName As String) As Integer
        ' Nothing converts to 0 for an Integer return.
        Return Nothing
    End Function
    Public Overrides Function GetSecuredAccessKey(ByVal index As Integer) As String
        Return String.Empty
    End Function
    Public Overrides Function GetUnsecuredAccessKey(ByVal index As Integer) As String
        Return String.Empty
    End Function

End Class
