' Serves as the module's application object, created by Startup.CreateDomain. The Init overrides
' create the security object, capture the assembly version and initialize the rules with this
' instance. The rules, security, program data and string tables are then served through the
' overriding properties. The class also supplies the Ethernet setting keys from AppCommonKeys, and
' fixed answers that turn off style, language, font and setting-group features. After
' DestroyObjects, Security, CustomAppRules and Version return Nothing.
Option Strict On
Option Explicit On
Option Infer Off

Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.DeviceLibrary

Public Class Domain

  Inherits BaseDomain

  Implements IRTDModule, MainLibrary.IEthernetApp, MainLibrary.IFunctionDisabledApp

  Public Const MAX_TX_PACKET_SIZE As Integer = 350

  Private WithEvents _mainMDIViewController As New MainMDIViewController
  Private _version As Utilities.VersionUtils.BaslerVersion
  Private _rules As AppRules = New AppRules
  Private _security As AppSecurity
  Private _programData As ProgramData = New ProgramData()
  Private _databaseStrings As DatabaseStrings = New DatabaseStrings()

#Region " Initialize App "

  Protected Overrides Sub InitAppSpecificTests()
  End Sub

  Protected Overrides Sub InitSecurity()
    ' Security returns Nothing until this runs, because _security has no initializer, unlike
    ' _rules and _programData.
    _security = New AppSecurity(Me)
  End Sub

  Protected Overrides Sub InitVersionInfo()

    Dim assyName As System.Reflection.AssemblyName = System.Reflection.Assembly.GetExecutingAssembly.GetName()
    ' GetExecutingAssembly gives this module's own assembly, so the version is the module's and
    ' not the shell's.
    Dim vers As New Utilities.VersionUtils.BaslerVersion(assyName.Version, 1)

    _version = vers

    assyName = Nothing
    vers = Nothing

  End Sub 'InitVersionInfo

  Protected Overrides Sub InitRules()
    _rules.Initialize(Me)
  End Sub

#End Region

  ''' <summary>
  ''' Setting Rules also changes what CustomAppRules returns, since both read _rules.
  ''' </summary>
  Public Property Rules As AppRules
    Get
      Return _rules
    End Get
    Set(ByVal Value As AppRules)
      _rules = Value
    End Set
  End Property

#Region " IEthernetApp Implementations "

  Public ReadOnly Property NotApplicableString As String
    Get
      Return "NA"
    End Get
  End Property

  Public ReadOnly Property GatewayKey() As String Implements IEthernetApp.GatewayKey
    Get
      Return AppCommonKeys.Gateway
    End Get
  End Property

  Public ReadOnly Property IPAddrKey() As String Implements IEthernetApp.IPAddrKey
    Get
      Return AppCommonKeys.IpAddress
    End Get
  End Property

  Public ReadOnly Property SaveKey As String Implements IEthernetApp.SaveKey
    Get
      Return CommonKeys.Save
    End Get
  End Property

  Public ReadOnly Property SubnetKey() As String Implements IEthernetApp.SubnetKey
    Get
      Return AppCommonKeys.Subnet
    End Get
  End Property

  Public ReadOnly Property UseDhcpKey() As String Implements IEthernetApp.UseDhcpKey
    Get
      Return AppCommonKeys.UseDhcp
    End Get
  End Property

  Public ReadOnly Property GetDNSkeys() As String() Implements IEthernetApp.GetDNSkeys
    Get
      ' There are no DNS settings, and Nothing is returned rather than an empty array.
      Return Nothing
    End Get
  End Property

  Public ReadOnly Property Activate_RebootKey() As String Implements IEthernetApp.Activate_RebootKey
    Get
      Return AppCommonKeys.Reboot
    End Get
  End Property

#End Region

#Region " IFunctionDisabledApp Implementation "

  Public ReadOnly Property IsFunctionDisabledbyStyle([function] As FunctionListEnum, Optional elementName As String = "", Optional dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.uDefaultWorking) As Boolean Implements IFunctionDisabledApp.IsFunctionDisabledByStyle
    Get
      Dim disabled As Boolean
      ' The Select Case has no cases, so disabled keeps its default of False, and no function is
      ' ever reported as disabled.
      Select Case [function]

      End Select
      Return disabled

    End Get
  End Property

#End Region

  Public ReadOnly Property DeviceNameWithApplication(Optional dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.uDefaultWorking) As String Implements IFunctionDisabledApp.DeviceNameWithApplication
    Get
      Return ""
    End Get
  End Property

  Public Overrides ReadOnly Property DeviceIDSettingName As String
    Get
      Return "UnitNameData"
    End Get
  End Property

  Public Overrides ReadOnly Property NUM_SETTING_GROUPS As Integer
    Get
      Return 0
    End Get
  End Property

  Public Overrides ReadOnly Property MaxTxPacketSize As Integer
    Get
      Return MAX_TX_PACKET_SIZE
    End Get
  End Property

  Public Overrides ReadOnly Property CustomAppRules As ICustomAppRules
    Get
      Return _rules
    End Get
  End Property

  Public Overrides ReadOnly Property Security As ISecurity
    Get
      Return _security
    End Get
  End Property

  ''' <summary>
  ''' The setter discards its value and the getter returns fixed text, so an assigned style number
  ''' is never kept.
  ''' </summary>
  Public Overrides Property StyleNumber(Optional dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.uDefaultWorking) As String
    Set(value As String)

    End Set
    Get
      Return "Default StyleNumber"
    End Get
  End Property

  Public Overrides ReadOnly Property DatabaseStrings As IDatabaseStrings
    Get
      Return _databaseStrings
    End Get
  End Property

  Public Overrides ReadOnly Property SystemUnits(Optional settingType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.uDefaultWorking) As MainLibrary.IApplication.SystemUnitModes
    Get
      ' Nothing converts to the enum's zero value.
      Return Nothing
    End Get
  End Property

  Public Overrides ReadOnly Property ProgramData As IProgramData
    Get
      Return _programData
    End Get
  End Property

  ''' <summary>
  ''' _programData is not cleared, so ProgramData still answers after teardown.
  ''' </summary>
  Protected Overrides Sub DestroyObjects()

    _security = Nothing
    _rules = Nothing
    _mainMDIViewController = Nothing
    _version = Nothing
    _databaseStrings = Nothing

  End Sub 'DestroyObjects

  Protected Overrides ReadOnly Property MainMDIViewController As IMainMDIViewController
    Get
      Return _mainMDIViewController
    End Get
  End Property

  Public Overrides ReadOnly Property Version As Utilities.VersionUtils.BaslerVersion
    Get
      Return _version
    End Get
  End Property

#Region " Menu Tree Font and Language "

  Public Overrides ReadOnly Property UseLanguageInfo(Optional ByVal forceRead As Boolean = False) As Boolean
    Get
      Return False
    End Get
  End Property

  Public Overrides ReadOnly Property UseFontInfo(Optional ByVal forceRead As Boolean = False) As Boolean
    Get
      Return False
    End Get
  End Property

#End Region

End Class
