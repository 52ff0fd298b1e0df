' Adapts the shared security base to a device with one password per access level and no user names
' or ports. Offline logon compares the entered text with the stored OEM and Engineer password
' settings and raises the port's access level. GetSettingNames then decides which password
' settings a read or write includes for that level. Access levels pass between
' ISecurity.AccessLevels and SecurityControllerGen1.SecurityLevels by casting, and are converted
' to and from display names.
Option Strict On
Option Explicit On
Option Infer Off

Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.DeviceLibrary
Imports Basler.TracerX
Imports System.Windows.Forms

Public Class AppSecurity

  Inherits BaseSecurity

  Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.RTDModule.AppSecurity")

  'Define the minimum and maximum password length for this application.
  Private Const _PASS_MAX As Integer = 16
  Private Const _PASS_MIN As Integer = 1

#Region "Properties"

  Public Sub New(app As IApplication)
    MyBase.New(app)

  End Sub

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
      ' An unassigned Integer is 0, so both user-name limits report 0, in line with
      ' EnforceUsername returning False.
      Dim val As Integer
      Return val
    End Get
  End Property

  Public Overrides ReadOnly Property UsernameMin() As Integer
    Get
      Dim val As Integer
      Return val
    End Get
  End Property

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

  Public Overrides ReadOnly Property NumofPorts As Integer
    Get
      ' Both the port and user counts report -1, and the index-based key getters below all return
      ' empty strings.
      Return -1
    End Get
  End Property

  Public Overrides ReadOnly Property NumOfUsers As Integer
    Get
      Return -1
    End Get
  End Property

  Public Overrides Function GetMaxAccessLevelKey(index As Integer) As String
    Return String.Empty
  End Function

  Public Overrides Function GetPasswordKey(index As Integer) As String
    Return String.Empty
  End Function

  Public Overrides Function GetUserNameKey(index As Integer) As String
    Return String.Empty
  End Function

  Public Overrides Function GetPortName(index As Integer) As String
    Return String.Empty
  End Function

  Public Overrides Function GetPortNumber(portName As String) As Integer
    Return 0
  End Function

  Public Overrides Function GetSecuredAccessKey(index As Integer) As String
    Return String.Empty
  End Function

  Public Overrides Function GetUnsecuredAccessKey(index As Integer) As String
    Return String.Empty
  End Function

  Public Overrides Function ConvertEnumToString(level As ISecurity.AccessLevels) As String
    ' The level is cast to the Gen1 enum, so only its four named values produce a name; any other
    ' value gives an empty string.
    Select Case CType(level, SecurityControllerGen1.SecurityLevels)
      Case SecurityControllerGen1.SecurityLevels.Engineer
        Return "Engineer"
      Case SecurityControllerGen1.SecurityLevels.OEM
        Return "OEM"
      Case SecurityControllerGen1.SecurityLevels.Read
        Return "Read"
      Case SecurityControllerGen1.SecurityLevels.None
        Return "None"
      Case Else
        Return String.Empty
    End Select
  End Function

  Public Overrides Function ConvertStringToEnum(str As String) As ISecurity.AccessLevels
    Dim protLevel As SecurityControllerGen1.SecurityLevels = SecurityControllerGen1.SecurityLevels.None
    ' Matching is exact and case-sensitive under the default binary comparison, so "oem" or any
    ' unknown string leaves the result at None. The Gen1 value is then cast back to
    ' ISecurity.AccessLevels.
    Select Case str
      Case "Engineer"
        protLevel = SecurityControllerGen1.SecurityLevels.Engineer
      Case "OEM"
        protLevel = SecurityControllerGen1.SecurityLevels.OEM
      Case "Read"
        protLevel = SecurityControllerGen1.SecurityLevels.Read
      Case "None"
        protLevel = SecurityControllerGen1.SecurityLevels.None
    End Select
    Return CType(protLevel, ISecurity.AccessLevels)
  End Function

#End Region

#Region " Protected Methods "

#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
  Protected Overrides Function CreateLoginString(password As String, userName As String) As String
    ' This function is used in the base class to create a password.  This app
    ' does not need to encode the user name and password.
    Return password
  End Function
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths

  ''' <summary>
  ''' The logon succeeds only when the password equals one of the two stored settings. OEM is tested
  ''' first, so if both settings hold the same text, the OEM branch wins. The Engineer password
  ''' gives Engineer access only in test mode and OEM access otherwise. On a match, the level is
  ''' recorded on Port through BaseSecurity.UpdatePortAccess.
  ''' </summary>
  Protected Overrides Function RequestOfflineLogon(password As String, Optional ByVal userName As String = "") As Boolean

    Dim retVal As Boolean = True

    If password = App.GetSettingValue(App.GetSettingName(AppCommonKeys.OEMPassword)) Then
      BaseSecurity.UpdatePortAccess(ISecurity.AccessLevels.OEM, Port)
    ElseIf password = App.GetSettingValue(App.GetSettingName(AppCommonKeys.EngineerPassword)) Then
      If App.ProgramData.InTestMode Then
        BaseSecurity.UpdatePortAccess(ISecurity.AccessLevels.Engineer, Port)
      Else
        BaseSecurity.UpdatePortAccess(ISecurity.AccessLevels.OEM, Port)
      End If
    Else
      retVal = False
    End If
    Return retVal
  End Function

#End Region

  Public Overrides Function GetSettingNames(ByVal access As ISecurity.AccessType, ByVal ccData As DeviceCCData) As System.Collections.ArrayList

    Dim settingList As New ArrayList
    Try
      ' For a read, the list depends on the active access: OEM gets its own password setting,
      ' Engineer gets both, and any other level gets an empty list. A write always lists both,
      ' whatever the access level.
      If access = ISecurity.AccessType.pRead Then
        Select Case Port.ActiveAccess
          Case ISecurity.AccessLevels.OEM
            settingList.Add(App.GetSettingName(AppCommonKeys.OEMPassword))
          Case ISecurity.AccessLevels.Engineer
            settingList.Add(App.GetSettingName(AppCommonKeys.OEMPassword))
            settingList.Add(App.GetSettingName(AppCommonKeys.EngineerPassword))
        End Select
      ElseIf access = ISecurity.AccessType.pWrite Then
        settingList.Add(App.GetSettingName(AppCommonKeys.OEMPassword))
        settingList.Add(App.GetSettingName(AppCommonKeys.EngineerPassword))
      End If
    Catch ex As Exception
      log.Error(ex)
      ' On an exception the caller receives Nothing rather than a list, so callers must check for
      ' it.
      settingList = Nothing
    End Try
    Return settingList

  End Function

End Class
