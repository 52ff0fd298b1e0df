''' <summary>
''' The contents of one data file: its settings, logic data and file details.
''' </summary>
<Serializable> Public Class SettingsFileData

#Region " Constructors "

    ''' <summary>
    ''' All three parts are created empty here, so a new instance never returns Nothing from its
    ''' getters. Only a setter given Nothing can change that.
    ''' </summary>
    Public Sub New()
        _logicData = New LogicDataCollection
        _settings = New SettingsCollection
        _settingsFileInfo = New DataFileInfo
    End Sub

#End Region 'Constructors

#Region " Properties "

    Public Property LogicData() As LogicDataCollection
        Get
            Return _logicData
        End Get
        Set(ByVal value As LogicDataCollection)
            _logicData = value
        End Set
    End Property

    Public Property Settings() As SettingsCollection
        Get
            Return _settings
        End Get
        Set(ByVal value As SettingsCollection)
            ' The setter keeps the caller's SettingsCollection instance itself, so changes made
            ' through either reference are seen by both.
            _settings = value
        End Set
    End Property

    Public Property SettingsFileInfo() As DataFileInfo
        Get
            Return _settingsFileInfo
        End Get
        Set(ByVal value As DataFileInfo)
            _settingsFileInfo = value
        End Set
    End Property

#End Region 'Properties

#Region " Fields "

    Private _logicData As LogicDataCollection
    Private _settings As SettingsCollection
    Private _settingsFileInfo As DataFileInfo

#End Region 'Fields

End Class
