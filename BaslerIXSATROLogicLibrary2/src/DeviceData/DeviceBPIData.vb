' Reads the binary point rows from a device's database and keeps them as a flat, ordered list of
' immutable DeviceBPIItem records, which BPICollection merges by embedded point name. The
' constructor does all the work. It reads LogicInputsOutputs ordered by TreeAddress, then
' LogicElementDefinitions ordered by ID, appending matching rows in that order. For an embedded
' name present in both tables, the row from the first table therefore comes first, and
' BPICollection keeps the row it sees first.
Option Strict On
Option Explicit On

Imports System

Imports Basler.TracerX

Namespace DeviceData

  <Serializable()>
  Public Class DeviceBPIData

    <NonSerialized()> Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.LogicLibrary2.DeviceData.DeviceBPIData")

    ''' <summary>
    ''' Keeps read order and allows repeated embedded names; duplicates are resolved only when
    ''' BPICollection consumes the list.
    ''' </summary>
    Private ReadOnly _deviceBPIData As List(Of DeviceBPIItem)

#Region " Properties "

    ''' <summary>
    ''' A read-only wrapper over the live list, so callers can enumerate it but cannot add or remove
    ''' items.
    ''' </summary>
    Public ReadOnly Property BPIDataItems() As ICollection
      Get
        Return _deviceBPIData.AsReadOnly
      End Get
    End Property

#End Region

#Region " Commands "

    Friend Sub New(ByVal mainDatabase As DataLibrary.MainDatabase)
      _deviceBPIData = New List(Of DeviceBPIItem)

      Call ReadBPIDataFromDatabase(mainDatabase)
    End Sub

    Private Sub AddDatabaseData(ByVal embeddedPointName As String, ByVal pointName As String, ByVal binaryPointIndex As Integer, ByVal description As String, ByVal isOutput As Boolean)
      Dim BPIItem As New DeviceBPIItem(pointName, embeddedPointName, binaryPointIndex, description, isOutput)
      _deviceBPIData.Add(BPIItem)
    End Sub

    ''' <summary>
    ''' Any read or conversion error is rethrown wrapped in "Error Loading BPI numbers." Items added
    ''' before the error stay in the list.
    ''' </summary>
    Private Sub ReadBPIDataFromDatabase(ByVal mainDatabase As DataLibrary.MainDatabase)
      Try
        Using reader As IDataReader = mainDatabase.ReadData(mainDatabase.ReadAllDataFromTableOrderedCommand("LogicInputsOutputs", "TreeAddress"))
          While reader.Read()
            ' Rows whose GoObjectName is exactly "NA" or "OffPageOutput" are skipped, with a
            ' case-sensitive comparison. Every row kept from this table is stored with isOutput
            ' False.
            If reader("GoObjectName").ToString <> "NA" And reader("GoObjectName").ToString <> "OffPageOutput" Then
              Dim EmbeddedPointName As String = reader("EmbeddedPointName").ToString
              Dim PointName As String = reader("PointName").ToString
              ' The index is parsed from its text form, so "12" gives 12, while an empty or
              ' non-numeric value throws and ends the whole load.
              Dim BinaryPointIndex As Integer = CInt(reader("BinaryPointIndex").ToString)
              Dim Description As String = reader("Description").ToString
              Call AddDatabaseData(EmbeddedPointName, PointName, BinaryPointIndex, Description, False)
            End If
          End While
        End Using

        Using reader As IDataReader = mainDatabase.ReadData(mainDatabase.ReadAllDataFromTableOrderedCommand("LogicElementDefinitions", "ID"))
          While reader.Read()
            ' CBool on text accepts "True" or "False" and numeric strings, so "1" gives True and
            ' "0" gives False.
            Dim hasGoPort As Boolean = CBool(reader("HasGoPort").ToString())
            If hasGoPort = True Then
              Dim EmbeddedPointName As String = reader("EmbeddedPointName").ToString()
              Dim PointName As String = reader("PointName").ToString()
              Dim BinaryPointIndex As Integer = CInt(reader("BinaryPointIndex").ToString())
              Dim Description As String = reader("Description").ToString()

              ' PointType is converted straight from the column object, not parsed from text like
              ' the other columns.
              Dim pointType As Integer = CType(reader("PointType"), Integer)
              Dim isOutput As Boolean = False

              ' Only ElementPointType.Output marks a row as an output; every other point type
              ' stays False.
              If pointType = LogicElementData.ElementPointType.Output Then
                isOutput = True
              End If

              Call AddDatabaseData(EmbeddedPointName, PointName, BinaryPointIndex, Description, isOutput)
            End If
          End While
        End Using
      Catch e As Exception
        Throw New Exception("Error Loading BPI numbers.", e)
      End Try
    End Sub

#End Region

    ''' <summary>
    ''' Immutable record of one database row. Its constructor is Friend, so only this assembly
    ''' creates instances.
    ''' </summary>
    <Serializable()>
    Public Class DeviceBPIItem

#Region " Properties "

      Private ReadOnly _binaryPointIndex As Integer
      Public ReadOnly Property BinaryPointIndex() As Integer
        Get
          Return _binaryPointIndex
        End Get
      End Property

      Private ReadOnly _description As String
      Public ReadOnly Property Description() As String
        Get
          Return _description
        End Get
      End Property

      Private ReadOnly _embeddedPointName As String
      Public ReadOnly Property EmbeddedPointName() As String
        Get
          Return _embeddedPointName
        End Get
      End Property

      Private ReadOnly _isOutput As Boolean
      Public ReadOnly Property IsOutput() As Boolean
        Get
          Return _isOutput
        End Get
      End Property

      Private ReadOnly _pointName As String
      Public ReadOnly Property PointName() As String
        Get
          Return _pointName
        End Get
      End Property

#End Region

      Friend Sub New(ByVal pointName As String, ByVal embeddedPointName As String, ByVal binaryPointIndex As Integer, ByVal description As String, ByVal isOutput As Boolean)
        _pointName = pointName
        _embeddedPointName = embeddedPointName
        _binaryPointIndex = binaryPointIndex
        _description = description
        _isOutput = isOutput
      End Sub

    End Class

  End Class

End Namespace
