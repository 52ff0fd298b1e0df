' Supplies the device's security rules: passwords of 1 to 16 characters, no user names, and
' conversion between access levels and their localized names. Offline logon compares the entered
' password with the values of four settings, checked from the lowest level upward, and passes the
' matched level to UpdatePortAccess for Port. GetSettingNames uses the same four setting keys to
' build the list that the current access may see. The user, port and key lookups return empty
' strings or fixed values.
Imports Basler.TracerX
Imports Basler.IXSATRO.MainLibrary

Public Class AppSecurity
    Inherits MainLibrary.BaseSecurity
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.DGC-2020ES.AppSecurity")

    ''' <summary>
    ''' These bounds are reported through PasswordMax and PasswordMin.
    ''' </summary>
    Private Const _PASS_MAX As Integer = 16
    Private Const _PASS_MIN As Integer = 1

    Public Sub New(ByVal app As IApplication)
        MyBase.New(app)
    End Sub

#Region "Require Overrides"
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

    ''' <summary>
    ''' Returning Nothing from an Integer property yields 0, so both username bounds report 0, which
    ''' fits EnforceUsername returning False.
    ''' </summary>
    Public Overrides ReadOnly Property UsernameMax() As Integer
        Get
            Return Nothing
        End Get
    End Property

    Public Overrides ReadOnly Property UsernameMin() As Integer
        Get
            Return Nothing
        End Get
    End Property

    Public Overrides ReadOnly Property EnforceUsername() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Only the password forms the login string; userName is ignored, in line with EnforceUsername
    ''' returning False.
    ''' </summary>
    Protected Overrides Function CreateLoginString(ByVal password As String, ByVal userName As String) As String
        Return password
    End Function

    ''' <summary>
    ''' Builds the list of setting names for the given access type. Under Secured access the list
    ''' grows with Port.ActiveAccess: Operator gets key 39321605 and each higher level adds the next
    ''' key, so OEM gets three names and Engineer gets all four. Unsecured access returns all four
    ''' names, the same as Engineer.
    ''' </summary>
    Public Overrides Function GetSettingNames(ByVal access As DeviceLibrary.ISecurity.AccessType, ByVal ccData As DataLibrary.DeviceCCData) As System.Collections.ArrayList
        Dim retval As New ArrayList
        Try
            If access = DeviceLibrary.ISecurity.AccessType.Secured Then
                ' Read, None or any other level matches no case and leaves the list empty. An
                ' access type that is neither Secured nor Unsecured also yields an empty list.
                Select Case Port.ActiveAccess
                    Case DeviceLibrary.ISecurity.AccessLevels.Operator
                        retval.Add(App.GetSettingName("39321605"))
                    Case DeviceLibrary.ISecurity.AccessLevels.Settings
                        retval.Add(App.GetSettingName("39321605"))
                        retval.Add(App.GetSettingName("39321604"))
                    Case DeviceLibrary.ISecurity.AccessLevels.OEM
                        retval.Add(App.GetSettingName("39321605"))
                        retval.Add(App.GetSettingName("39321604"))
                        retval.Add(App.GetSettingName("39321603"))
                    Case DeviceLibrary.ISecurity.AccessLevels.Engineer
                        retval.Add(App.GetSettingName("39321605"))
                        retval.Add(App.GetSettingName("39321604"))
                        retval.Add(App.GetSettingName("39321603"))
                        retval.Add(App.GetSettingName("39321602"))
                End Select

            ElseIf access = DeviceLibrary.ISecurity.AccessType.Unsecured Then
                retval.Add(App.GetSettingName("39321605"))
                retval.Add(App.GetSettingName("39321604"))
                retval.Add(App.GetSettingName("39321603"))
                retval.Add(App.GetSettingName("39321602"))
            End If

        Catch ex As Exception
            log.Error(ex)
            ' A failure in any lookup is logged, and the result becomes Nothing rather than a
            ' partial list, so callers must handle Nothing as well as an empty list.
            retval = Nothing
        End Try
        Return retval
    End Function

    Public Overrides Function ConvertEnumToString(ByVal level As DeviceLibrary.ISecurity.AccessLevels) As String
        Dim retVal As String

        ' The AccessLevels value is converted to SecurityLevels through its underlying number, so
        ' both enums must give each level the same value for the Select Case to pick the right
        ' name.
        Dim sl As ScreenLibrary.SecurityControllerGen1.SecurityLevels = level

        Select Case sl
            Case ScreenLibrary.SecurityControllerGen1.SecurityLevels.Engineer
                retVal = MLString.ml_string(501, "Engineer")
            Case ScreenLibrary.SecurityControllerGen1.SecurityLevels.OEM
                retVal = MLString.ml_string(502, "OEM")
            Case ScreenLibrary.SecurityControllerGen1.SecurityLevels.Settings
                retVal = MLString.ml_string(503, "Settings")
            Case ScreenLibrary.SecurityControllerGen1.SecurityLevels.Operator
                retVal = MLString.ml_string(504, "Operator")
            Case ScreenLibrary.SecurityControllerGen1.SecurityLevels.Read
                retVal = MLString.ml_string(505, "Read")
            Case ScreenLibrary.SecurityControllerGen1.SecurityLevels.None
                retVal = MLString.ml_string(506, "None")
            ' An unlisted value yields an empty string, which ConvertStringToEnum maps back to
            ' None.
            Case Else
                retVal = String.Empty
        End Select

        Return retVal
    End Function

    ''' <summary>
    ''' Compares str with the same localized names that ConvertEnumToString produces, so the two
    ''' methods round-trip for the six listed levels; any other text gives None.
    ''' </summary>
    Public Overrides Function ConvertStringToEnum(ByVal str As String) As DeviceLibrary.ISecurity.AccessLevels
        Dim retVal As ScreenLibrary.SecurityControllerGen1.SecurityLevels = ScreenLibrary.SecurityControllerGen1.SecurityLevels.None

        Select Case str
            Case MLString.ml_string(501, "Engineer")
                retVal = ScreenLibrary.SecurityControllerGen1.SecurityLevels.Engineer
            Case MLString.ml_string(502, "OEM")
                retVal = ScreenLibrary.SecurityControllerGen1.SecurityLevels.OEM
            Case MLString.ml_string(503, "Settings")
                retVal = ScreenLibrary.SecurityControllerGen1.SecurityLevels.Settings
            Case MLString.ml_string(504, "Operator")
                retVal = ScreenLibrary.SecurityControllerGen1.SecurityLevels.Operator
            Case MLString.ml_string(505, "Read")
                retVal = ScreenLibrary.SecurityControllerGen1.SecurityLevels.Read
            Case MLString.ml_string(506, "None")
                retVal = ScreenLibrary.SecurityControllerGen1.SecurityLevels.None
            Case Else
                retVal = ScreenLibrary.SecurityControllerGen1.SecurityLevels.None
        End Select

        Return retVal
    End Function

    Public Overrides ReadOnly Property EmptyUserInfo() As String
        Get
            Return String.Empty
        End Get
    End Property

    Public Overrides ReadOnly Property EnforceAllCaps() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' There are no user names for these devices.
    ''' </summary>
    ''' <returns>String.Empty</returns>
    ''' <remarks></remarks>
    Public Overrides Function GetMaxAccessLevelKey(ByVal index As Integer) As String
        Return String.Empty
    End Function

    ''' <summary>
    ''' There are no passwords for these devices.
    ''' </summary>
    ''' <returns>String.Empty</returns>
    ''' <remarks></remarks>
    Public Overrides Function GetPasswordKey(ByVal index As Integer) As String
        Return String.Empty
    End Function

    ''' <summary>
    ''' There are no user names for these devices.
    ''' </summary>
    ''' <returns>String.Empty</returns>
    ''' <remarks></remarks>
    Public Overrides Function GetUserNameKey(ByVal index As Integer) As String
        Return String.Empty
    End Function

    Public Overrides ReadOnly Property NumOfUsers() As Integer
        Get
            Return -1
        End Get
    End Property

    ''' <summary>
    ''' There is no security tree view
    ''' </summary>
    ''' <param name="index"></param>
    ''' <returns>String.Empty</returns>
    ''' <remarks></remarks>
    Public Overrides Function GetPortName(ByVal index As Integer) As String
        Return String.Empty
    End Function

    Public Overrides Function GetPortNumber(ByVal portName As String) As Integer
    End Function

    ''' <summary>
    ''' There is no security tree view
    ''' </summary>
    ''' <param name="index"></param>
    ''' <returns>String.Empty</returns>
    ''' <remarks></remarks>
    Public Overrides Function GetSecuredAccessKey(ByVal index As Integer) As String
        Return String.Empty
    End Function

    ''' <summary>
    ''' There is no security tree view
    ''' </summary>
    ''' <param name="index"></param>
    ''' <returns>String.Empty</returns>
    ''' <remarks></remarks>
    Public Overrides Function GetUnsecuredAccessKey(ByVal index As Integer) As String
        Return String.Empty
    End Function

    Public Overrides ReadOnly Property NumofPorts() As Integer
        Get
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Checks the password against the values of settings 39321605, 39321604, 39321603 and 39321602
    ''' in that order, granting Operator, Settings, OEM and Engineer respectively. The first match
    ''' wins, so when two of those settings hold the same value the lower level is granted. For
    ''' example, a password equal to both the 39321604 and 39321603 values yields Settings.
    ''' </summary>
    Protected Overrides Function RequestOfflineLogon(ByVal password As String, Optional ByVal userName As String = "") As Boolean
        Dim failed As Boolean = True
        If password = App.GetSettingValue(App.GetSettingName("39321605")) Then
            UpdatePortAccess(DeviceLibrary.ISecurity.AccessLevels.Operator, Port)
        ElseIf password = App.GetSettingValue(App.GetSettingName("39321604")) Then
            UpdatePortAccess(DeviceLibrary.ISecurity.AccessLevels.Settings, Port)
        ElseIf password = App.GetSettingValue(App.GetSettingName("39321603")) Then
            Me.UpdatePortAccess(DeviceLibrary.ISecurity.AccessLevels.OEM, Port)
        ElseIf password = App.GetSettingValue(App.GetSettingName("39321602")) Then
            ' The 39321602 password reaches Engineer only while the program is in test mode.
            ' Otherwise it grants OEM, the same as the 39321603 password.
            If App.ProgramData.InTestMode Then
                Me.UpdatePortAccess(DeviceLibrary.ISecurity.AccessLevels.Engineer, Port)
            Else
                Me.UpdatePortAccess(DeviceLibrary.ISecurity.AccessLevels.OEM, Port)
            End If
        Else
            failed = False
        End If
        Return failed
    End Function

End Class
