Imports System.IO
Imports System.Reflection
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary2.DeviceData
Imports Basler.IXSATRO.LogicLibrary2.LogicComponents
Imports Basler.IXSATRO.LogicLibrary2.LogicInOuts
Imports Northwoods.Go

' Each diagram controller caches the device's logic data in one temp file per device name, as the
' program does for its one open device, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A device for the logic tests: its database (LogicTestDevice.sql), the logic rules a plug-in
''' supplies, and a diagram controller over them. Each instance works in its own folder.
''' </summary>
Public Class LogicTestDevice
    Implements IDeviceLogicRules, IDatabaseStrings, IDisposable

    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "LogicTests_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _databaseHandler As MainDatabaseFileHandler
    Friend ReadOnly Property DatabaseHandler As MainDatabaseFileHandler
        Get
            Return _databaseHandler
        End Get
    End Property
    Private ReadOnly _plcCode As New LogicPLCCodeDataItem
    Friend ReadOnly Controller As LogicDiagramController

    ''' <summary>What the library last handed to SaveLogicData.</summary>
    Public SavedCode As String
    Public SavedPicFile As Byte()
    Public SavedCodeValid As Boolean

    Public Sub New()
        Directory.CreateDirectory(Folder)
        Dim dbFile As String = Path.Combine(Folder, "LogicTestDevice.dat")
        Using source As Stream = GetType(LogicTestDevice).Assembly.GetManifestResourceStream("LogicTestDevice.dat"),
              target As New FileStream(dbFile, FileMode.Create)
            source.CopyTo(target)
        End Using
        _databaseHandler = New MainDatabaseFileHandler(dbFile, True)
        Controller = New LogicDiagramController(Me, _databaseHandler, Me)
        Controller.GraphDoc = XMLLogicFileRoutines.CreateBlankDocument(Controller)
        ' As the designer sets the diagram up: its node, link and port counts follow each transaction.
        Controller.GraphDoc.UndoManager = New BaslerGoUndoManager
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose, IDeviceLogicRules.Dispose
        Try
            Directory.Delete(Folder, True)
        Catch ex As IOException
        End Try
    End Sub

#Region " Building a diagram "

    Friend ReadOnly Property Doc As BaslerGoDocument
        Get
            Return Controller.GraphDoc
        End Get
    End Property

    ''' <summary>Drops a copy of a palette object onto the first logic page at the given place, as the view does.</summary>
    Friend Function Place(Of T As GoObject)(paletteNode As T, x As Single, y As Single) As T
        ' The palette shows each component with the status the device gives it.
        Dim status = TryCast(paletteNode, Basler.IXSATRO.LogicLibrary2.IObjectEnabledStatus)
        If status IsNot Nothing Then status.SetEnabledStatus(Controller.DeviceData.LogicComponents(status.GetKeyData().Split(","c)(0)).EnabledStatus, True)
        Dim coll As New GoCollection()
        coll.Add(paletteNode)
        Doc.StartTransaction()
        Dim env As GoCopyDictionary = Doc.CopyFromCollection(coll, False, False, New SizeF(x - paletteNode.Left, y - paletteNode.Top), Nothing)
        Doc.FinishTransaction("Drop")
        Return DirectCast(env(paletteNode), T)
    End Function

    ''' <summary>Adds a device input from the tree to the first logic page, as the view does.</summary>
    Friend Function PlaceInput(pointName As String, x As Single, y As Single) As PhysicalInput
        Dim input As New PhysicalInput(Controller.DeviceData.DeviceLogicVariables(pointName)) With {.Position = New PointF(x, y)}
        Doc.StartTransaction()
        Doc.Add(input)
        Doc.FinishTransaction("Insert from TreeView")
        Return input
    End Function

    ''' <summary>
    ''' Adds a device output from the tree to the first logic page, and its connector to the
    ''' physical outputs page (Layer4/Layer5), as the view does.
    ''' </summary>
    Friend Function PlaceOutput(pointName As String, x As Single, y As Single) As PhysicalOutput
        Dim variable = Controller.DeviceData.DeviceLogicVariables(pointName)
        Dim output As New PhysicalOutput(variable) With {.Position = New PointF(x, y)}
        Doc.StartTransaction()
        Doc.Add(output)
        Dim nodeLayer As GoLayer = Doc.DefaultLayer, linksLayer As GoLayer = Doc.LinksLayer
        Doc.DefaultLayer = Doc.Layers.Find("Layer4")
        Doc.LinksLayer = Doc.Layers.Find("Layer5")
        Doc.HardwareOutputs.AddOutputConnector(Basler.IXSATRO.LogicLibrary2.DiagramData.HardwareOutputTracker.OutputType.Physical, Doc, output, variable)
        Doc.DefaultLayer = nodeLayer
        Doc.LinksLayer = linksLayer
        Doc.FinishTransaction("Insert from TreeView")
        Return output
    End Function

    ''' <summary>Links an output port to an input port the way the linking tool does.</summary>
    Friend Sub Link(fromPort As GoPort, toPort As GoPort)
        Dim newLink As New GraphLink(GraphLink.GraphLinkType.Standard)
        Doc.StartTransaction()
        Assert.True(newLink.SetupLink(Doc, fromPort.PartID, toPort.PartID), "link refused")
        Doc.Add(newLink)
        Doc.FinishTransaction("New Link")
    End Sub

    Friend Shared Function OutPort(node As GoObject) As GoPort
        Return DirectCast(DirectCast(node, GoGroup).FindChild("OutputPort"), GoPort)
    End Function

    Friend Shared Function InPort(node As GoObject, Optional name As String = "InputPort") As GoPort
        Return DirectCast(DirectCast(node, GoGroup).FindChild(name), GoPort)
    End Function

#End Region

#Region " IDeviceLogicRules "

    Public ReadOnly Property CurrentSettingGroup As Integer Implements IDeviceLogicRules.CurrentSettingGroup
        Get
            Return 0
        End Get
    End Property

    Public ReadOnly Property DeviceName As String Implements IDeviceLogicRules.DeviceName
        Get
            Return "LOGICTEST"
        End Get
    End Property

    Public ReadOnly Property LogicCCValue As Integer Implements IDeviceLogicRules.LogicCCValue
        Get
            Return 1
        End Get
    End Property

    Public ReadOnly Property LogicApplicationOption As String Implements IDeviceLogicRules.LogicApplicationOption
        Get
            Return "*"
        End Get
    End Property

    Public ReadOnly Property LogicXMLFileVersion As String Implements IDeviceLogicRules.LogicXMLFileVersion
        Get
            Return "1.0"
        End Get
    End Property

    Public ReadOnly Property LogicPLCCodeVersion As String Implements IDeviceLogicRules.LogicPLCCodeVersion
        Get
            Return "1.0"
        End Get
    End Property

    Public ReadOnly Property LogicLibraryFileVersion As String Implements IDeviceLogicRules.LogicLibraryFileVersion
        Get
            Return "1.0"
        End Get
    End Property

    Public ReadOnly Property PLCCode As LogicPLCCodeDataItem Implements IDeviceLogicRules.PLCCode
        Get
            Return _plcCode
        End Get
    End Property

    Public ReadOnly Property ViewLogicLibraryEnabled As Boolean Implements IDeviceLogicRules.ViewLogicLibraryEnabled
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property XMLPicFile_FileName As String Implements IDeviceLogicRules.XMLPicFile_FileName
        Get
            Return Path.Combine(Folder, "LogicPic.xml")
        End Get
    End Property

    Public Function GetLogicLibraryFileName() As String Implements IDeviceLogicRules.GetLogicLibraryFileName
        Return Path.Combine(Folder, "Library.bslx")
    End Function

    Public Sub UpdateLogicLibrarySettings(settingsList As List(Of LogicLibraryUserSetting)) Implements IDeviceLogicRules.UpdateLogicLibrarySettings
    End Sub

    Public Sub ReloadLogicData() Implements IDeviceLogicRules.ReloadLogicData
    End Sub

    Public Sub SaveLogicLibrarySettings(settings As SettingsCollection) Implements IDeviceLogicRules.SaveLogicLibrarySettings
    End Sub

    ''' <summary>Enables everything the database allows for this device's CC value, as a plug-in does.</summary>
    Public Sub UpdateDeviceLogic(logicDeviceData As LogicDeviceData) Implements IDeviceLogicRules.UpdateDeviceLogic
        logicDeviceData.LogicConstraints.SetupLogicConstraints(LogicCCValue, LogicApplicationOption)
        logicDeviceData.LogicComponents.EnableAllComponents(LogicCCValue)
        logicDeviceData.LogicElements.EnableAllElements(LogicCCValue)
        logicDeviceData.DeviceLogicVariables.EnableAllLogicVariables(LogicCCValue)
    End Sub

    Public Sub SaveLogicData(logicCode As String, logicPicFile() As Byte, logicCodeValid As Boolean, logicPLCCodeCCValue As Integer, logicPLCCodeApplicationOption As String, errorMessageID As Integer) Implements IDeviceLogicRules.SaveLogicData
        SavedCode = logicCode
        SavedPicFile = logicPicFile
        SavedCodeValid = logicCodeValid
        _plcCode.PLCCode = logicCode
        _plcCode.PLCCodeValid = logicCodeValid
    End Sub

    Public Function UpdateLogicPicFile(fileName As String, xmlFileVersion As String) As Boolean Implements IDeviceLogicRules.UpdateLogicPicFile
        Return False
    End Function

    Public Function UpdateLogicLibraryFile() As Boolean Implements ILogicLibraryUpdater.UpdateLogicLibraryFile
        Return False
    End Function

#End Region

#Region " IDatabaseStrings "

    Public Function GetMLString(stringID As Integer) As String Implements IDatabaseStrings.GetMLString
        Return String.Format("String {0}", stringID)
    End Function

    Public Function GetComboProgramDataString(stringID As Integer, comboProgramData As String) As String Implements IDatabaseStrings.GetComboProgramDataString
        Return comboProgramData
    End Function

#End Region

End Class
