' Root object of the plug-in. It owns the rules, security, program data, string table and main
' window controller, and answers base-class and interface queries with fixed device values. Its
' Ethernet key properties return AppCommonKeys constants, so shared Ethernet code works on this
' device's fields. The base class calls the Init overrides and DestroyObjects. InitSecurity hands
' Me to AppSecurity, and InitRules initializes the AppRules instance created as a field.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.DeviceLibrary
Imports Basler.Utilities


Public Class Domain

    Inherits BaseDomain
    Implements ILoadShareModule, IEthernetApp, IFunctionDisabledApp

#Region "Constructor and Overridden Subs"

    Public Sub New()

    End Sub

    Protected Overrides Sub InitAppSpecificTests()


    End Sub

    Protected Overrides Sub InitSecurity()
        ' AppSecurity takes this object as its IApplication, so security can reach settings and
        ' program data.
        _security = New AppSecurity(Me)
    End Sub

    Protected Overrides Sub InitVersionInfo()
        Dim appVersion As System.Version = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version
        ' Wraps the executing assembly's version; the second constructor argument is passed as 1.
        _version = New VersionUtils.BaslerVersion(appVersion, 1)
    End Sub

    Protected Overrides Sub InitRules()
        ' _rules is created by its field initializer, so it exists before this runs unless the
        ' Rules setter has replaced it.
        _rules.Initialize(Me)
    End Sub

#End Region

#Region " Class Level Variable Declarations "

    Private WithEvents _mainMDIViewController As New MainMDIViewController
    Private _version As VersionUtils.BaslerVersion
    Private _rules As New AppRules
    Private _security As AppSecurity
    Private _programData As New ProgramData
    Private _databaseStrings As New DatabaseStrings

    Public Const MAX_TX_PACKET_SIZE As Integer = 350

#End Region

    ''' <summary>
    ''' Rules and CustomAppRules both read _rules, so the setter changes what both return.
    ''' </summary>
    Public Property Rules() As AppRules Implements ILoadShareModule.Rules
        Get
            Return _rules
        End Get
        Set(ByVal Value As AppRules)
            _rules = Value
        End Set
    End Property

    Public ReadOnly Property NotApplicableString() As String Implements ILoadShareModule.NotApplicableString
        Get
            Return MLString.ml_string(2062, "NA")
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

    Public ReadOnly Property SaveKey() As String Implements IEthernetApp.SaveKey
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

    ''' <summary>
    ''' Returns Nothing rather than an empty array, so callers must test for Nothing.
    ''' </summary>
    Public ReadOnly Property GetDNSkeys() As String() Implements IEthernetApp.GetDNSkeys
        Get
            ' This product doesn't support this setup.
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property Activate_RebootKey() As String Implements IEthernetApp.Activate_RebootKey
        Get
            Return AppCommonKeys.Reboot
        End Get
    End Property

    ''' <summary>
    ''' The Select has only Case Else, so every function is reported as enabled (False), whatever
    ''' the arguments.
    ''' </summary>
    Public ReadOnly Property IsFunctionDisabledbyStyle(ByVal [function] As FunctionListEnum, Optional ByVal elementName As String = "", Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Calculated) As Boolean Implements IFunctionDisabledApp.IsFunctionDisabledbyStyle
        Get
            Dim retVal As Boolean = False
            Select Case [function]
                Case Else
                    retVal = False
            End Select
            Return retVal
        End Get
    End Property


#Region " Control Setup Overrides "

    ''' <summary>
    ''' Names the setting that holds the device ID.
    ''' </summary>
    Public Overrides ReadOnly Property DeviceIDSettingName() As String
        Get
            Return "UnitNameData"
        End Get
    End Property

#End Region

    Public ReadOnly Property DeviceNameWithApplication(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Calculated) As String Implements ILoadShareModule.DeviceNameWithApplication
        Get
            Return ""
        End Get
    End Property

    ' Number of specific HMI screens associated with the device. Each screen is unique for the purpose of add, remove, name change, label change, and tag change.
    Public Overrides ReadOnly Property NUM_SETTING_GROUPS() As Integer
        Get
            ' Reports no device-specific screens.
            Return 0
        End Get
    End Property

    Public Overrides ReadOnly Property MaxTxPacketSize() As Integer
        Get
            Return MAX_TX_PACKET_SIZE
        End Get
    End Property

    ''' <summary>
    ''' The same AppRules instance that Rules exposes.
    ''' </summary>
    Public Overrides ReadOnly Property CustomAppRules() As DeviceLibrary.ICustomAppRules
        Get
            Return _rules

        End Get
    End Property

    Public Overrides ReadOnly Property Security() As Basler.DeviceLibrary.ISecurity
        Get
            Return _security
        End Get
    End Property

    ''' <summary>
    ''' The getter ignores dataType and returns fixed text; the setter discards the value.
    ''' </summary>
    Public Overrides Property StyleNumber(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Calculated) As String
        Get
            Return "Default StyleNumber"
        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Overrides ReadOnly Property DatabaseStrings As IDatabaseStrings
        Get
            Return _databaseStrings

        End Get
    End Property

    Public Overrides ReadOnly Property SystemUnits(Optional ByVal settingType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Calculated) As MainLibrary.IApplication.SystemUnitModes
        Get
            Return MainLibrary.IApplication.SystemUnitModes.None

        End Get
    End Property

    Public Overrides ReadOnly Property ProgramData As IProgramData
        Get
            Return _programData
        End Get
    End Property

#Region " Clean Up Code "

#Region " Recommended Overrides "

    ' Set reference to objects to nothing during the BaseDomain.DestroyObjects call to properly clean up the plug-in.
    Protected Overrides Sub DestroyObjects()
        ' After this runs, Security, Rules, CustomAppRules, Version and DatabaseStrings return
        ' Nothing.
        _security = Nothing

        _rules = Nothing
        _mainMDIViewController = Nothing
        _version = Nothing
        _databaseStrings = Nothing
    End Sub

    Protected Overrides ReadOnly Property MainMDIViewController() As IMainMDIViewController
        Get
            Return _mainMDIViewController
        End Get
    End Property

    ' This is used to define the product version number at run time.
    Public Overrides ReadOnly Property Version() As VersionUtils.BaslerVersion
        Get
            ' The initial application version can be set in the Product tab of the project properties.
            Return _version
        End Get
    End Property

#End Region


#End Region
#Region "Save and Read Rules"

    ''' <summary>
    ''' Language and font information are both reported as not used, whatever forceRead is.
    ''' </summary>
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
