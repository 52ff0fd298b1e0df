''' <summary>
''' What every device-data parser gives: settings, digital points, error codes and build
''' information taken from the archive named in Initialize.
''' </summary>
Public Interface ICommonDeviceData

    Event SettingAdded(ByVal setting As SettingProperties)

    Property ArchiveFileDateStamp() As String
    ReadOnly Property Settings() As ArrayList
    ReadOnly Property DigitalPoints() As DigitalPointCollection
    ReadOnly Property ErrorCodes() As ErrorCodeCollection
    ReadOnly Property BuildInfo() As BuildInformation
    ReadOnly Property ModbusParser() As ModbusParser
    ReadOnly Property DnpParser() As DnpParser

    Sub Initialize(ByVal archiveFileNameAndPath As String, ByVal productName As String)
    Sub Destroy()
    Function ParseArchive() As Boolean
    Function Serialize(ByVal fileName As String) As Boolean
    Function Deserialize(ByVal fileName As String) As Boolean
    Function GetPropertiesFromProductData(ByVal IXSATROPropertyName As String) As SettingProperties
    Function GetPropertiesFromProductData(ByVal objectName As String, ByVal objectElementName As String) As SettingProperties

End Interface
