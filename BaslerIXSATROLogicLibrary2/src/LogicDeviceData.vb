' Holds one device's logic configuration, read from the main database into nine component objects.
' It also keeps three strings: the device name, the database file time stamp and the UI culture in
' use when it was built. The Friend constructor opens the database once and builds every component
' from it. The protected constructor and GetObjectData read and write the same twelve keys, so a
' built instance can be cached to disk and restored. LogicDiagramController.LoadDeviceData
' compares the stored time stamp and culture with current values to decide whether a cached copy
' can be reused.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.LogicLibrary2.DeviceData
Imports Basler.TracerX

<Serializable()>
Public Class LogicDeviceData
  Implements Runtime.Serialization.ISerializable

#Region " Logger "
  Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.LogicLibrary2.LogicDeviceData")

#End Region

#Region " LogicDeviceData Properties "
  ''' <summary>
  ''' These ReadOnly auto-properties get their values only through their backing fields, in the two
  ''' constructors, so an instance never changes after it is built.
  ''' </summary>
  Public ReadOnly Property DeviceLogicVariables As DeviceLogicVariables

  Public ReadOnly Property LogicComponents As DeviceData.LogicComponents

  Public ReadOnly Property LogicConstraints As LogicConstraints

  Public ReadOnly Property LogicElements As LogicElements

  Public ReadOnly Property LogicUserSettings As LogicUserSettings
#End Region

#Region " Friend LogicDeviceData Properties "
  ''' <summary>
  ''' The Friend members are used inside the assembly. LogicDiagramController builds its layers from
  ''' LogicViews and its digital point collection from DeviceBPIData.
  ''' </summary>
  Friend ReadOnly Property DeviceBPIData As DeviceBPIData

  Friend ReadOnly Property HardwareOutputs As HardwareOutputs

  Friend ReadOnly Property LogicIOData As LogicIOData

  Friend ReadOnly Property LogicViews As LogicViews

  ''' <summary>
  ''' Copied from databaseHandler.DatabaseFileTimeStamp at build time. A restored cache whose stamp
  ''' differs from the current database stamp is discarded and rebuilt.
  ''' </summary>
  Friend ReadOnly Property DatabaseFileDateStamp As String

  Friend ReadOnly Property DeviceName As String

  ''' <summary>
  ''' Captured from the current thread's UI culture. A cache built under a different culture name is
  ''' rebuilt rather than reused.
  ''' </summary>
  Friend ReadOnly Property SelectedUICulture As String

#End Region

#Region " Contructors "

  ''' <summary>
  ''' The three strings are set before the database is opened. The nine components then share one
  ''' open MainDatabase, which the Using block disposes even if a component constructor throws.
  ''' </summary>
  Friend Sub New(databaseHandler As MainDatabaseFileHandler, databaseStrings As IDatabaseStrings, deviceName As String)
    Using log.DebugCall()
      _deviceName = deviceName
      _databaseFileDateStamp = databaseHandler.DatabaseFileTimeStamp
      _selectedUICulture = Threading.Thread.CurrentThread.CurrentUICulture.ToString()

      Using database As New MainDatabase(databaseHandler.DatabaseNamenPath)

        Try
          ' Each component reads from the same open database. Those that take databaseStrings also
          ' receive the caller's string source.
          _deviceBPIData = New DeviceBPIData(database)
          _deviceLogicVariables = New DeviceLogicVariables(database, databaseStrings)
          _hardwareOutputs = New HardwareOutputs(database)
          _logicComponents = New DeviceData.LogicComponents(database)
          _logicConstraints = New LogicConstraints(database)
          _logicElements = New LogicElements(database, databaseStrings)
          _logicIOData = New LogicIOData(database, databaseStrings)
          _logicUserSettings = New LogicUserSettings(database)
          _logicViews = New LogicViews(database, databaseStrings)

        Catch ex As Exception
          ' The original exception is only logged. Callers receive a new Exception with a fixed
          ' message and no inner exception, so the cause is visible only in the log.
          log.Error(ex)
          Throw New Exception("Logic Setup Initialization Error")
        End Try

      End Using

    End Using
  End Sub

#End Region

#Region " Serialzation "

  ''' <summary>
  ''' Initializes a new instance of the LogicDeviceData class based on serialization
  ''' </summary>
  ''' <param name="info"></param>
  ''' <param name="context"></param>
  ''' <remarks>Used for deserialization</remarks>
  Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
    ' Each key read here must match a name written by GetObjectData. The component objects are
    ' restored along with this one, and no database access happens on this path.
    Using log.DebugCall()
      _deviceBPIData = DirectCast(info.GetValue("DeviceBPIData", GetType(DeviceBPIData)), DeviceBPIData)
      _deviceLogicVariables = DirectCast(info.GetValue("DeviceLogicVariables", GetType(DeviceLogicVariables)), DeviceLogicVariables)
      _hardwareOutputs = DirectCast(info.GetValue("HardwareOutputs", GetType(HardwareOutputs)), HardwareOutputs)
      _logicComponents = DirectCast(info.GetValue("LogicComponents", GetType(DeviceData.LogicComponents)), DeviceData.LogicComponents)
      _logicConstraints = DirectCast(info.GetValue("LogicConstraints", GetType(LogicConstraints)), LogicConstraints)
      _logicElements = DirectCast(info.GetValue("LogicElements", GetType(LogicElements)), LogicElements)
      _logicIOData = DirectCast(info.GetValue("LogicIOData", GetType(LogicIOData)), LogicIOData)
      _logicUserSettings = DirectCast(info.GetValue("LogicUserSettings", GetType(LogicUserSettings)), LogicUserSettings)
      _logicViews = DirectCast(info.GetValue("LogicViews", GetType(LogicViews)), LogicViews)
      ' The three strings use GetString, while the components use GetValue with their declared
      ' types and a DirectCast.
      _databaseFileDateStamp = info.GetString("DatabaseFileDateStamp")
      _deviceName = info.GetString("DeviceName")
      _selectedUICulture = info.GetString("SelectedUICulture")
    End Using
  End Sub

  ''' <summary>
  ''' Method that is called during serialization
  ''' </summary>
  ''' <param name="info"></param>
  ''' <param name="context"></param>
  ''' <remarks>Used for serialization</remarks>
  <Security.Permissions.SecurityPermission(Security.Permissions.SecurityAction.Demand, SerializationFormatter:=True)>
  Private Sub ISerializable_GetObjectData(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext) Implements Runtime.Serialization.ISerializable.GetObjectData
    ' These key names must stay identical to those in the protected constructor. If a key changes,
    ' reading an existing cache file throws, and LoadDeviceData catches that and rebuilds from the
    ' database.
    Using log.DebugCall()
      info.AddValue("DeviceBPIData", _deviceBPIData)
      info.AddValue("DeviceLogicVariables", _deviceLogicVariables)
      info.AddValue("HardwareOutputs", _hardwareOutputs)
      info.AddValue("LogicComponents", _logicComponents)
      info.AddValue("LogicConstraints", _logicConstraints)
      info.AddValue("LogicElements", _logicElements)
      info.AddValue("LogicIOData", _logicIOData)
      info.AddValue("LogicUserSettings", _logicUserSettings)
      info.AddValue("LogicViews", _logicViews)
      info.AddValue("DatabaseFileDateStamp", _databaseFileDateStamp)
      info.AddValue("DeviceName", _deviceName)
      info.AddValue("SelectedUICulture", _selectedUICulture)
    End Using
  End Sub

#End Region

End Class
