' Supplies the security rules for this application to the BaseSecurity framework: password-only
' logons of 1 to 16 characters, with no username and no per-user or per-port tables. Offline logon
' compares the entered password with four password settings read through App, in a fixed order,
' and records the matching access level on Port through UpdatePortAccess. GetSettingNames exposes
' the same four settings as a list whose size depends on the requested access type and the port's
' current level. The two conversion methods map access levels to and from localized display names
' using the same MLString ids, so that they round-trip.
Imports System.ComponentModel
Imports System.Timers
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.DeviceLibrary
Imports Basler.TracerX
Imports Basler.IXSATRO.MainLibrary

Public Class AppSecurity
    Inherits BaseSecurity

    ''' <summary>
    ''' Used only to record exceptions caught in GetSettingNames.
    ''' </summary>
    Private ReadOnly log As Logger
    ''' <summary>
    ''' Password length bounds returned by PasswordMax and PasswordMin: 1 to 16 characters.
    ''' </summary>
    Private Const _PASS_MAX = 16
    Private Const _PASS_MIN = 1

    Public Sub New(ByVal app As IApplication)
        MyBase.New(app)
        log = TracerX.Logger.GetLogger("Basler.IXSATRO.DGC-2020.AppSecurity")
    End Sub
    Public Overrides ReadOnly Property PasswordMax As Integer
        Get
            Return _PASS_MAX
        End Get
    End Property
    Public Overrides ReadOnly Property PasswordMin As Integer
        Get
            Return _PASS_MIN
        End Get
    End Property
    Public Overrides ReadOnly Property UsernameMax As Integer
        Get
            ' Returning Nothing from an Integer property yields 0, so both username bounds are 0.
            ' This goes with EnforceUsername being False.
            Return Nothing
        End Get
    End Property
    Public Overrides ReadOnly Property UsernameMin As Integer
        Get
            Return Nothing
        End Get
    End Property
    Public Overrides ReadOnly Property EnforceUsername As Boolean
        Get
            Return False
        End Get
    End Property
    ''' <summary>
    ''' The login string is the bare password, and userName is ignored, which matches the
    ''' username-free scheme.
    ''' </summary>
    Protected Overrides Function CreateLoginString(ByVal password As String, ByVal userName As String) As String
        Return password
    End Function
    ''' <summary>
    ''' The list is built cumulatively: each higher edit level keeps the keys of the lower ones and
    ''' adds one more, so OPERATOR gets one name and ENGINEER gets four. Read access (0) always gets
    ''' all four. An access value other than 0 or 1, or an ActiveAccess of READ or NONE when
    ''' editing, gives an empty list. An exception gives Nothing, so callers must handle both an
    ''' empty list and Nothing.
    ''' </summary>
    Public Overrides Function GetSettingNames(ByVal access As ISecurity.AccessType, _
                                              ByVal ccData As DataLibrary.DeviceCCData) As System.Collections.ArrayList
        Dim names As New ArrayList
        Try

            If access = 1 Then ' We want to get names that we have Edit access to
                Select Case Port.ActiveAccess
                    Case ISecurity.AccessLevels.OPERATOR
                        'OPERATOR access levels
                        names.Add(App.GetSettingName("39321605"))
                    Case ISecurity.AccessLevels.SETTINGS
                        'SETTINGS access levels
                        names.Add(App.GetSettingName("39321605"))
                        names.Add(App.GetSettingName("39321604"))
                    Case ISecurity.AccessLevels.OEM
                        'OEM access levels
                        names.Add(App.GetSettingName("39321605"))
                        names.Add(App.GetSettingName("39321604"))
                        names.Add(App.GetSettingName("39321603"))
                    Case ISecurity.AccessLevels.ENGINEER
                        'ENGINEER access levels
                        names.Add(App.GetSettingName("39321605"))
                        names.Add(App.GetSettingName("39321604"))
                        names.Add(App.GetSettingName("39321603"))
                        names.Add(App.GetSettingName("39321602"))
                End Select

            ElseIf access = 0 Then ' We want to get names where we have Read access
                names.Add(App.GetSettingName("39321605"))
                names.Add(App.GetSettingName("39321604"))
                names.Add(App.GetSettingName("39321603"))
                names.Add(App.GetSettingName("39321602"))
            End If

        Catch ex As Exception
            log.Error(ex)
            names = Nothing
        End Try
        Return names
    End Function
    Public Overrides Function ConvertEnumToString(ByVal level As ISecurity.AccessLevels) _
                                                          As String
        ' The cast relies on ISecurity.AccessLevels and SecurityControllerGen1.SecurityLevels
        ' sharing numeric values. A level with no match returns an empty string rather than
        ' throwing. Names come from MLString with English fallbacks, and ConvertStringToEnum uses
        ' the same ids so that it can convert them back.
        Select Case CType(level, ScreenLibrary.SecurityControllerGen1.SecurityLevels)
            Case ScreenLibrary.SecurityControllerGen1.SecurityLevels.ENGINEER
                Return MLString.ml_string(501, "Engineer")
            Case ScreenLibrary.SecurityControllerGen1.SecurityLevels.OEM
                Return MLString.ml_string(502, "OEM")
            Case ScreenLibrary.SecurityControllerGen1.SecurityLevels.SETTINGS
                Return MLString.ml_string(503, "Settings")
            Case ScreenLibrary.SecurityControllerGen1.SecurityLevels.OPERATOR
                Return MLString.ml_string(504, "Operator")
            Case ScreenLibrary.SecurityControllerGen1.SecurityLevels.READ
                Return MLString.ml_string(505, "Read")
            Case ScreenLibrary.SecurityControllerGen1.SecurityLevels.NONE
                Return MLString.ml_string(506, "None")
            Case Else
                Return String.Empty
        End Select
    End Function
    Public Overrides Function ConvertStringToEnum(ByVal str As String) _
                                                               As ISecurity.AccessLevels
        'if parsing the string fails then the default return value will be 'NONE'
        Dim accessLevel As ScreenLibrary.SecurityControllerGen1.SecurityLevels = ScreenLibrary.SecurityControllerGen1.SecurityLevels.NONE

        ' Only text equal to what MLString currently returns for one of these ids matches. Unknown
        ' text, including an empty string, falls to NONE, just as "None" does.
        Select Case str
            Case MLString.ml_string(501, "Engineer")
                accessLevel = ScreenLibrary.SecurityControllerGen1.SecurityLevels.ENGINEER
            Case MLString.ml_string(502, "OEM")
                accessLevel = ScreenLibrary.SecurityControllerGen1.SecurityLevels.OEM
            Case MLString.ml_string(503, "Settings")
                accessLevel = ScreenLibrary.SecurityControllerGen1.SecurityLevels.SETTINGS
            Case MLString.ml_string(504, "Operator")
                accessLevel = ScreenLibrary.SecurityControllerGen1.SecurityLevels.OPERATOR
            Case MLString.ml_string(505, "Read")
                accessLevel = ScreenLibrary.SecurityControllerGen1.SecurityLevels.READ
            Case MLString.ml_string(506, "None")
                accessLevel = ScreenLibrary.SecurityControllerGen1.SecurityLevels.NONE
            Case Else
                accessLevel = ScreenLibrary.SecurityControllerGen1.SecurityLevels.NONE
        End Select

        Return accessLevel
    End Function
    Public Overrides ReadOnly Property EmptyUserInfo As String
        Get
            Return String.Empty
        End Get
    End Property

    Public Overrides ReadOnly Property EnforceAllCaps As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides Function GetMaxAccessLevelKey(ByVal index As Integer) As String
        Return String.Empty
    End Function
    Public Overrides Function GetPasswordKey(ByVal index As Integer) As String
        Return String.Empty
    End Function
    Public Overrides Function GetUserNameKey(ByVal index As Integer) As String
        Return String.Empty
    End Function
    Public Overrides ReadOnly Property NumOfUsers As Integer
        Get
            ' Callers see -1 here and empty strings from the per-user key getters, so this class
            ' supplies no user entries.
            Return -1
        End Get
    End Property
    Public Overrides Function GetPortName(ByVal index As Integer) As String
        Return String.Empty
    End Function
    Public Overrides Function GetPortNumber(ByVal portName As String) As Integer
        ' Nothing converts to 0 for an Integer return, so every port name maps to 0, and
        ' NumofPorts is also 0.
        Return Nothing
    End Function
    Public Overrides Function GetSecuredAccessKey(ByVal index As Integer) As String
        Return String.Empty
    End Function
    Public Overrides Function GetUnsecuredAccessKey(ByVal index As Integer) As String
        Return String.Empty
    End Function
    Public Overrides ReadOnly Property NumofPorts As Integer
        Get
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Levels are tested from lowest to highest, and the first match wins, so when two password
    ''' settings hold the same value the lower level is granted. For example, a password equal to
    ''' both the second and third settings grants SETTINGS, not OEM. userName is ignored.
    ''' </summary>
    Protected Overrides Function RequestOfflineLogon(ByVal password As String, _
                                                    Optional ByVal userName As String = "") As Boolean

        Dim validPassword As Boolean = True

        'Check for match with any of the security levels in the settings file
        If (password = App.GetSettingValue(App.GetSettingName("39321605"))) Then
            UpdatePortAccess(ISecurity.AccessLevels.OPERATOR, Port)
        ElseIf (password = App.GetSettingValue(App.GetSettingName("39321604"))) Then
            UpdatePortAccess(ISecurity.AccessLevels.SETTINGS, Port)
        ElseIf (password = App.GetSettingValue(App.GetSettingName("39321603"))) Then
            UpdatePortAccess(ISecurity.AccessLevels.OEM, Port)
        ElseIf (password = App.GetSettingValue(App.GetSettingName("39321602"))) Then
            ' The fourth password grants ENGINEER only while ProgramData is in test mode.
            ' Otherwise it gives the same OEM access as the third password.
            If App.ProgramData.InTestMode = True Then
                'Assign Engineer level access
                UpdatePortAccess(ISecurity.AccessLevels.ENGINEER, Port)
            Else
                'Assign OEM level access
                UpdatePortAccess(ISecurity.AccessLevels.OEM, Port)
            End If
        Else

            ' When no password matches, UpdatePortAccess is not called, so the port's access is
            ' left as it was, and the method returns False.
            validPassword = False

        End If

        Return validPassword

    End Function
End Class
