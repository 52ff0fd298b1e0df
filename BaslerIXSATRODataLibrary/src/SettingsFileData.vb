''' <summary>
''' Class holds Settings data loaded from the Setting File
''' </summary>
''' <remarks></remarks>
<Serializable()> _
Public Class SettingsFileData

#Region "Properties"

    ''' <summary>
    ''' Logic data collection held in the Setting File
    ''' </summary>
    ''' <remarks></remarks>
    Public Property LogicData() As LogicDataCollection
        Get
            Return _logicData
        End Get
        Set(ByVal value As LogicDataCollection)
            _logicData = value
        End Set
    End Property

    ''' <summary>
    ''' Settings held in the Settings File
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Settings() As SettingsCollection
        Get
            Return _settings
        End Get
        Set(ByVal value As SettingsCollection)
            _settings = value
        End Set
    End Property

    ''' <summary>
    ''' Settings File Info
    ''' </summary>
    ''' <remarks></remarks>
    Public Property SettingsFileInfo() As DataFileInfo
        Get
            Return _settingsFileInfo
        End Get
        Set(ByVal value As DataFileInfo)
            _settingsFileInfo = value
        End Set
    End Property

#End Region
#Region "Fields"

    Private _logicData As LogicDataCollection
    Private _settings As SettingsCollection
    Private _settingsFileInfo As DataFileInfo

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Creates a New instance of Settings File Data
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Each part starts as an empty instance, so the properties are never Nothing unless a
        ' setter assigns Nothing.
        _logicData = New LogicDataCollection()
        _settings = New SettingsCollection()
        _settingsFileInfo = New DataFileInfo()
    End Sub

#End Region

End Class
