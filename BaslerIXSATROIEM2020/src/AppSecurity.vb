' Supplies the device-specific security rules to the BaseSecurity framework: fixed flags and
' limits, the password settings a user may read or write, localized access-level names, and
' offline logon. Offline logon compares the entered password with the stored values of four
' settings and raises the port's access level through UpdatePortAccess. GetSettingNames then reads
' Port.ActiveAccess to decide which of those same four settings can be written. Usernames play no
' part, and the per-index key and port lookups return empty strings or zero.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.DataLibrary

Public Class AppSecurity
  Inherits BaseSecurity

  Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.IEM-2020.AppRules")

  ''' <summary>
  ''' Length bounds reported through PasswordMin and PasswordMax, giving a range of 1 to 16.
  ''' </summary>
  Private Const _PASS_MAX As Integer = 16
  Private Const _PASS_MIN As Integer = 1

  Public Sub New(ByVal app As IApplication)
    MyBase.New(app)
  End Sub

#Region "Properties"

  Public Overrides ReadOnly Property EnforceAllCaps As Boolean
    Get
      Return False
    End Get
  End Property

  Public Overrides ReadOnly Property EnforceUsername As Boolean
    Get
      Return False
    End Get
  End Property

  Public Overrides ReadOnly Property EmptyUserInfo As String
    Get
      Return String.Empty
    End Get
  End Property

  ''' <summary>
  ''' Reports -1 as the user count, which differs from the 0 that the Nothing-returning Integer
  ''' properties below produce.
  ''' </summary>
  Public Overrides ReadOnly Property NumOfUsers As Integer
    Get
      Return -1
    End Get
  End Property

  ''' <summary>
  ''' Nothing returned from an Integer property converts to 0.
  ''' </summary>
  Public Overrides ReadOnly Property NumofPorts As Integer
    Get
      Return Nothing
    End Get
  End Property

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

  ''' <summary>
  ''' Like NumofPorts, both username limits come out as 0.
  ''' </summary>
  Public Overrides ReadOnly Property UsernameMax As Integer
    Get
      Return Nothing
    End Get
  End Property

  Public Overrides ReadOnly Property UsernameMin As Integer
    Get
      Return Nothing
    End Get
  End Property
#End Region

#Region "Functions"

  ''' <summary>
  ''' The login string is the password alone; userName is ignored, which fits EnforceUsername
  ''' returning False.
  ''' </summary>
  Protected Overrides Function CreateLoginString(ByVal password As String, ByVal userName As String) As String
    Dim loginString As String
    loginString = password
    Return loginString
  End Function

  ''' <summary>
  ''' Returns the names of the four password settings the active access allows. For Write, each
  ''' higher level keeps the lower levels' keys and adds one, so Settings yields two names and
  ''' Engineer four. An active level of Read or None matches no Case and gives an empty list, as
  ''' does any access type other than Read or Write. On an exception the error is logged and Nothing
  ''' is returned, so callers must handle both an empty list and Nothing.
  ''' </summary>
  Public Overrides Function GetSettingNames(ByVal access As Basler.DeviceLibrary.ISecurity.AccessType, ByVal ccData As DeviceCCData) As ArrayList
    Dim settingNames As New ArrayList
    Try
      If access = Basler.DeviceLibrary.ISecurity.AccessType.Write Then
        Select Case Port.ActiveAccess
          Case Basler.DeviceLibrary.ISecurity.AccessLevels.Operator
            settingNames.Add(App.GetSettingName("39321605"))
          Case Basler.DeviceLibrary.ISecurity.AccessLevels.Settings
            settingNames.Add(App.GetSettingName("39321605"))
            settingNames.Add(App.GetSettingName("39321604"))
          Case Basler.DeviceLibrary.ISecurity.AccessLevels.OEM
            settingNames.Add(App.GetSettingName("39321605"))
            settingNames.Add(App.GetSettingName("39321604"))
            settingNames.Add(App.GetSettingName("39321603"))
          Case Basler.DeviceLibrary.ISecurity.AccessLevels.Engineer
            settingNames.Add(App.GetSettingName("39321605"))
            settingNames.Add(App.GetSettingName("39321604"))
            settingNames.Add(App.GetSettingName("39321603"))
            settingNames.Add(App.GetSettingName("39321602"))
        End Select
      ElseIf access = Basler.DeviceLibrary.ISecurity.AccessType.Read Then
        settingNames.Add(App.GetSettingName("39321605"))
        settingNames.Add(App.GetSettingName("39321604"))
        settingNames.Add(App.GetSettingName("39321603"))
        settingNames.Add(App.GetSettingName("39321602"))
      End If
    Catch ex As Exception
      log.Error(ex)
      settingNames = Nothing
    End Try
    Return settingNames
  End Function

  ''' <summary>
  ''' Casts the DeviceLibrary level to SecurityControllerGen1.SecurityLevels by numeric value, so
  ''' both enums must share values. Each level maps to a localized string with an English fallback,
  ''' and an unlisted value gives an empty string.
  ''' </summary>
  Public Overrides Function ConvertEnumToString(ByVal level As Basler.DeviceLibrary.ISecurity.AccessLevels) As String
    Dim levelString As String
    Select Case CType(level, SecurityControllerGen1.SecurityLevels)
      Case SecurityControllerGen1.SecurityLevels.Engineer
        levelString = MLString.ml_string(501, "Engineer")
      Case SecurityControllerGen1.SecurityLevels.OEM
        levelString = MLString.ml_string(502, "OEM")
      Case SecurityControllerGen1.SecurityLevels.Settings
        levelString = MLString.ml_string(503, "Settings")
      Case SecurityControllerGen1.SecurityLevels.Operator
        levelString = MLString.ml_string(504, "Operator")
      Case SecurityControllerGen1.SecurityLevels.Read
        levelString = MLString.ml_string(505, "Read")
      Case SecurityControllerGen1.SecurityLevels.None
        levelString = MLString.ml_string(506, "None")
      Case Else
        levelString = String.Empty
    End Select
    Return levelString
  End Function

  ''' <summary>
  ''' Inverse of ConvertEnumToString, matched against the same ml_string ids, so a label only
  ''' round-trips while both methods use identical ids. Any unmatched string becomes None.
  ''' </summary>
  Public Overrides Function ConvertStringToEnum(ByVal str As String) As Basler.DeviceLibrary.ISecurity.AccessLevels
    Dim level As SecurityControllerGen1.SecurityLevels = SecurityControllerGen1.SecurityLevels.None
    Select Case str
      Case MLString.ml_string(501, "Engineer")
        level = SecurityControllerGen1.SecurityLevels.Engineer
      Case MLString.ml_string(502, "OEM")
        level = SecurityControllerGen1.SecurityLevels.OEM
      Case MLString.ml_string(503, "Settings")
        level = SecurityControllerGen1.SecurityLevels.Settings
      Case MLString.ml_string(504, "Operator")
        level = SecurityControllerGen1.SecurityLevels.Operator
      Case MLString.ml_string(505, "Read")
        level = SecurityControllerGen1.SecurityLevels.Read
      Case MLString.ml_string(506, "None")
        level = SecurityControllerGen1.SecurityLevels.None
      Case Else
        level = SecurityControllerGen1.SecurityLevels.None
    End Select
    Return level
  End Function

  ''' <summary>
  ''' These index-based lookups carry no per-index data here: each returns an empty string, and
  ''' GetPortNumber returns 0.
  ''' </summary>
  Public Overrides Function GetMaxAccessLevelKey(ByVal index As Integer) As String
    Return String.Empty
  End Function

  Public Overrides Function GetPasswordKey(ByVal index As Integer) As String
    Return String.Empty
  End Function

  Public Overrides Function GetPortName(ByVal index As Integer) As String
    Return String.Empty
  End Function

  Public Overrides Function GetPortNumber(ByVal portName As String) As Integer
    Return Nothing
  End Function

  Public Overrides Function GetSecuredAccessKey(ByVal index As Integer) As String
    Return String.Empty
  End Function

  Public Overrides Function GetUnsecuredAccessKey(ByVal index As Integer) As String
    Return String.Empty
  End Function

  Public Overrides Function GetUserNameKey(ByVal index As Integer) As String
    Return String.Empty
  End Function
#End Region

#Region "subroutines"
  ''' <summary>
  ''' Tests the password against the stored values of the four password settings in order and grants
  ''' the first match's level to Port. If two stored values are equal, the lower level wins.
  ''' userName is ignored, and a password with no match returns False without changing access.
  ''' </summary>
  Protected Overrides Function RequestOfflineLogon(ByVal password As String, Optional userName As String = "") As Boolean
    Dim bAllowed As Boolean = True

    If (password = App.GetSettingValue(App.GetSettingName("39321605"))) Then
      UpdatePortAccess(Basler.DeviceLibrary.ISecurity.AccessLevels.Operator, Port)
    ElseIf (password = App.GetSettingValue(App.GetSettingName("39321604"))) Then
      UpdatePortAccess(Basler.DeviceLibrary.ISecurity.AccessLevels.Settings, Port)
    ElseIf (password = App.GetSettingValue(App.GetSettingName("39321603"))) Then
      UpdatePortAccess(Basler.DeviceLibrary.ISecurity.AccessLevels.OEM, Port)
    ElseIf (password = App.GetSettingValue(App.GetSettingName("39321602"))) Then
      ' The fourth password grants Engineer only while ProgramData.InTestMode is set; otherwise it
      ' gives OEM.
      If (App.ProgramData.InTestMode) Then
        UpdatePortAccess(Basler.DeviceLibrary.ISecurity.AccessLevels.Engineer, Port)
      Else
        UpdatePortAccess(Basler.DeviceLibrary.ISecurity.AccessLevels.OEM, Port)
      End If
    Else
      bAllowed = False
    End If

    Return bAllowed
  End Function

#End Region

End Class
