''' <summary>
''' Holds a list of device strings and persists it per user through UserConfigurationData, keyed by
''' an application name. Initialize must be called first: it creates the storage object and restores
''' saved data into this instance. After that, Save writes the current Devices and Destroy releases
''' the storage. Restore and Save would have no storage object to use before Initialize or after
''' Destroy.
''' </summary>
<Serializable()> _
Public Class DeviceDirectoryConfigSettings

#Region "Constructors"

    Public Sub New(ByVal appName As String)
        ' The "*EMPTY*" sentinel, passed by the parameterless constructor, keeps the field's
        ' default of Application.ProductName.
        If appName <> "*EMPTY*" Then
            _appName = appName
        End If
    End Sub

    Public Sub New()
        Me.New("*EMPTY*")
    End Sub

#End Region

#Region "Functions/Methods"

    Public Sub Initialize()
        _userConfig = New Utilities.UserConfigurationData(Of DeviceDirectoryConfigSettings)(Me, _appName, Application.CompanyName, 2, False)


        Restore()
    End Sub

    Public Sub Destroy()
        _userConfig.Destroy()
        _userConfig = Nothing
    End Sub

    <Xml.Serialization.XmlIgnore()> Private WithEvents _userConfig As Utilities.UserConfigurationData(Of DeviceDirectoryConfigSettings)
    ' -----------------------------------------------------------------------------
    ' Restores general Device Directory properties
    ' -----------------------------------------------------------------------------
    Public Function Restore() As Boolean
        Dim dataRestored As Boolean = False
        Dim conData As DeviceDirectoryConfigSettings = Nothing
        ' Only Devices is copied back. A failed restore or a Nothing result leaves the current
        ' list unchanged and returns False.
        If _userConfig.Restore(conData) Then
            If conData IsNot Nothing Then
                With conData
                    _devices = .Devices
                End With
                dataRestored = True
            End If
        End If
        Return dataRestored
    End Function
    ' -----------------------------------------------------------------------------
    ' Saves general Device Directory properties
    ' -----------------------------------------------------------------------------
    Public Function Save() As Boolean
        Return _userConfig.Save(Me)
    End Function

#End Region

    Public Property Devices() As String()
        Get
            Return _devices
        End Get
        Set(ByVal value As String())
            _devices = value
        End Set
    End Property

#Region "Fields"
    <Xml.Serialization.XmlIgnore()> Private _appName As String = Application.ProductName
    Private _devices As String() = Nothing

#End Region

End Class
