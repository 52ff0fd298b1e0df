''' <summary>
''' Loads a batch of setting values named by the public constant strings of a given type, then
''' serves them by name. LoadData picks the read source, collects the constants with GetConstants,
''' fetches them through GetSettingValues and replaces the cached _dataItems list. Each item is
''' given a title and program-data text by GetDataItemAdditionalData. GetLoadedData reads only that
''' cache, so LoadData must run first, while GetDataItem and GetData skip the cache and read from
''' memory on every call.
''' </summary>
Public Class ReportDataReader
    Inherits BaseReportDataReader
    Private ReadOnly log As Basler.TracerX.Logger = Basler.TracerX.Logger.GetLogger("Basler.IXSATRO.MainLibrary.ReportDataReader")

    Public Property ItemNotFoundTxt As String = String.Empty

    Private _dataItems As New List(Of DataItem)

    'This is this default ctor that MUST be used
    Public Sub New(ByVal app As IApplication, ByVal viewName As String, ByVal viewNameSuffix As String)
        MyBase.New(app, viewName, viewNameSuffix)
    End Sub

    Public Sub LoadData(ByVal settingsType As Type, Optional ByVal readType As BaseReportDataReader.ReadType = ReadType.Default)
        Try
            If (readType = ReadType.Default) Then
                readType = If(App.IsConnected And App.IsLiveMode, ReadType.FromDevice, ReadType.FromMemory)
            End If

            Dim lsttgtDataItem As New List(Of DataItem)
            Dim keys As New List(Of String)

            Dim fields() As Reflection.FieldInfo = GetConstants(settingsType)

            For Each field In fields
                ' For a static field the object argument is ignored, so this yields the constant's
                ' string value, which is a screen control name or a numeric key.
                keys.Add(CType(field.GetValue(field.Name), String))
            Next

            ' find values
            Dim dict As Dictionary(Of String, KeyValue) = GetSettingValues(keys.ToArray(), readType)
            ' The dictionary comes back short when no values were read, or when an exception
            ' stopped it early, as a repeated constant value does at the Add. The message is
            ' shown, but the partial result is still stored.
            If (dict.Count <> keys.Count) Then
                MsgBox(MLString.ml_string(4860, "Error Retrieving Data"))
            End If

            ' store the data
            _dataItems.Clear()
            For Each kvp In dict
                Dim di As DataItem = ToDataItem(kvp)
                _dataItems.Add(di)
            Next
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    Private Function ToDataItem(ByVal kvp As KeyValuePair(Of String, KeyValue)) As DataItem
        ' Name is the requested control name, while Key is the resolved memory key, empty for
        ' names that were not found.
        Dim di As New DataItem() With {.Name = kvp.Key, .Value = kvp.Value.Value, .Key = kvp.Value.Key}
        GetDataItemAdditionalData(di)
        Return di
    End Function

    <DebuggerDisplay("Key:{Key} Name:{Name} Value:{Value} PrgData:{ValuePrgData}")> _
    Public Class DataItem
        Public Sub New()
            Me.Value = String.Empty
            Me.ValuePrgData = String.Empty
            Me.Key = String.Empty
            Me.Valid = True
        End Sub

        Public Property Name() As String
        Public Property Title() As String
        Public Property Value() As String
        Public Property ValuePrgData() As String
        Public Property Key() As String
        Public Property Valid() As Boolean

        Public Overrides Function ToString() As String
            Return String.Format("Key: {0}.  Name: {1}.  Value: {2}.  ValuePrgData: {3}.", Key, Name, Value, ValuePrgData)
        End Function

    End Class

    Public Function DataExists() As Boolean
        Return _dataItems.Count > 0
    End Function

    Public Function GetLoadedData(ByVal name As String) As DataItem
        Dim di As DataItem = _dataItems.Find(Function(n As DataItem) n.Name = name)
        ' A name missing from the cache gets a placeholder marked invalid rather than Nothing, so
        ' callers can read Value without a null check.
        Return If(di IsNot Nothing, di, New DataItem() With {.Name = name, .Value = ItemNotFoundTxt, .Valid = False})
    End Function

    Public Function GetDataItem(ByVal name As String) As DataItem
        Dim kvp = GetSettingValue(name, ReadType.FromMemory)
        ' The lookup returns an empty key only when it produced no entry at all, for example when
        ' no values were read.
        If kvp.Key = String.Empty Then
            Return New DataItem() With {.Name = name, .Value = ItemNotFoundTxt, .Valid = False}
        End If
        Return ToDataItem(kvp)
    End Function

    ' just get the value
    Public Function GetData(ByVal name As String) As String
        Dim kvp = GetSettingValue(name, ReadType.FromMemory)
        If kvp.Key = String.Empty Then
            Return String.Empty
        End If
        Return ToDataItem(kvp).Value
    End Function

    Protected Function GetDataItemAdditionalData(ByVal di As DataItem) As Boolean
        Try
            Dim si As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(ViewName, di.Name, ViewNameSuffix)
            If Not (si Is Nothing) Then
                Dim progData As String = String.Empty
                ' ComboDeviceData and ComboProgramData are parallel arrays. If ComboDeviceData is
                ' {"0","1"} and the value is "1", ValuePrgData becomes ComboProgramData(1).
                Dim idx As Integer = Array.IndexOf(si.ComboDeviceData, di.Value)
                progData = If(idx <> -1, si.ComboProgramData(idx), String.Empty)
                di.ValuePrgData = progData
                di.Title = si.Description
                Return True
            End If
        Catch ex As Exception
            log.Error(ex)
        End Try
        ' This is reached both when the screen object is missing and after a logged exception.
        log.WarnFormat("MyDataItemSettings unable to find item: view:{0} viewsuffix{1} name{2}", ViewName, ViewNameSuffix, di.Name)
        Return False
    End Function

End Class
