' Reads every row of the SenderSourceLookup table once, then turns the selected sender source
' setting into Y-axis labels, units, limits and value flags. Initialize stores the application and
' setting key, prepares SenderSourceData, loads the rows and runs Update, so it must come before
' CheckSenderSource or IsResistiveSource. Selection 0 is treated as resistive and uses the default
' limits in ohms. Any other selection searches the loaded rows for one whose source name, CC data
' and application option fit. The first row whose units setting equals its Value sets the axis.
Imports Basler.TracerX
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

' This was originally created for the specific Fuel Level Sender and Coolant Temperature Sender
' functions.  It will look up the options in the Sender Source Lookup table in the database.
' You can add new lookup tables as long as they include the features in the SenderSourceLookup Class
' and you create the same properties and call Update()
' Then code CheckSenderSource() to save the option in the database.

Public Class SenderSourceLookupHelper
    ''' <summary>
    ''' One lookup row. UnitsSetting, MinValueSetting and MaxValueSetting are setting keys whose
    ''' current values Update reads; Value is the units setting value that row applies to.
    ''' </summary>
    Private Class SenderSourceLookup
        Public ID As Integer
        Public SourceName As String
        Public UnitsSetting As String
        Public Value As Integer
        Public MinValueSetting As String
        Public MaxValueSetting As String
        Public ApplicationField As String
        Public CCField As String
        Public Properties As String

    End Class

    Private Const DB_SENDER_SOURCE_DATA_TABLE As String = "SenderSourceLookup"
    Private Const RESISTIVE_SENDER_VALUE As String = "Resistive Sender"

    Private _app As IApplication
    Private _currentSenderSourceValue As Integer = -1
    ''' <summary>
    ''' Stays True until an Update takes the non-zero branch.
    ''' </summary>
    Private _isResistiveSource As Boolean = True
    Private _senderData As SenderSourceData
    Private _senderSourceLookupList As List(Of SenderSourceLookup) = New List(Of SenderSourceLookup)()
    Private _senderSourceLookupKey As String
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.DGC-2020HD.SenderSourceLookupHelper")

    ' These properties are for the Y (or Secondary Y) axis.  They need to be set when Update() is called
    Public Property Default_Y_Max As Double
    ''' <summary>
    ''' Default_Y_Max and this value reach Y_Max and Y_Min only when the selection is 0, so they
    ''' must be set before Initialize runs the first Update.
    ''' </summary>
    Public Property Default_Y_Min As Double
    Public Property Y_Axis_Label As String
    Public Property Y_Col_Name As String
    Public Property Y_Max As Double
    Public Property Y_Min As Double
    Public Property Y_Units As String
    Public Property AllowNegativeValues As Boolean
    Public Property AllowFractionalValues As Boolean


    ''' <summary>
    ''' Database read errors are not caught here and propagate to the caller, unlike errors inside
    ''' Update.
    ''' </summary>
    Public Sub Initialize(app As IApplication, senderSourceLookupKey As String)
        _app = app
        _senderSourceLookupKey = senderSourceLookupKey
        _senderData = New SenderSourceData()
        _senderData.Initialize(app)
        LoadFromDatabase(_app.DatabaseFileNamenPath)
        Update()
    End Sub

    ''' <summary>
    ''' Call this after the source or units settings change, so the axis properties are recomputed
    ''' from the already loaded rows.
    ''' </summary>
    Public Sub CheckSenderSource()
        Update()
    End Sub

    Public Function IsResistiveSource() As Boolean
        Return _isResistiveSource
    End Function

    Private Sub LoadFromDatabase(databaseNameAndPath As String)
        Using database = New MainDatabase(databaseNameAndPath)

            ' Clearing the list first keeps a repeated load from duplicating rows.
            _senderSourceLookupList.Clear()
            Using dataReader = database.ReadData(database.ReadAllDataFromTableCommand(DB_SENDER_SOURCE_DATA_TABLE))
                While dataReader.Read()
                    Dim id As Integer = dataReader("ID")
                    Dim sourceName As String = dataReader("SourceName")
                    Dim unitsSetting As String = dataReader("UnitsSetting")
                    Dim value As Integer = dataReader("Value")
                    Dim valueCurrent As String = dataReader("MinValueSetting")
                    Dim valueVoltage As String = dataReader("MaxValueSetting")
                    Dim ccField As String = dataReader("CCField")
                    Dim appField As String = dataReader("ApplicationField")
                    Dim options As String = dataReader("Properties")

                    Dim senderData = New SenderSourceLookup With {.ID = id, .SourceName = sourceName, .UnitsSetting = unitsSetting,
                        .Value = value, .MinValueSetting = valueCurrent, .MaxValueSetting = valueVoltage,
                        .CCField = ccField, .ApplicationField = appField, .Properties = options}
                    _senderSourceLookupList.Add(senderData)
                End While
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' The CC check comes first, and AndAlso skips the application option check when it fails.
    ''' Passing ignoreAppOption as True makes the CC field the only test.
    ''' </summary>
    Private Function IncludeThisItem(setting As SenderSourceLookup, appOption As String, ccData As DeviceCCData, Optional ignoreAppOption As Boolean = False) As Boolean
        Return _app.CustomAppRules.CCIsIncludedInCCField(setting.CCField, ccData, "") AndAlso
               (ignoreAppOption OrElse _app.CustomAppRules.ApplicationOptionCheck(appOption, setting.ApplicationField))
    End Function

    ''' <summary>
    ''' Any exception is logged and swallowed, so properties assigned before the failure keep their
    ''' new values.
    ''' </summary>
    Private Sub Update()
        Try
            Dim selectedItem As Integer = _app.GetSettingValueByKey(_senderSourceLookupKey)
            If selectedItem = 0 Then
                Y_Max = Default_Y_Max
                Y_Min = Default_Y_Min
                Y_Axis_Label = ml_string(534, "Ohms")
                Y_Col_Name = ml_string(536, "Resistance")
                Y_Units = ml_string(534, "Ohms")
                _isResistiveSource = True
                AllowNegativeValues = False
                AllowFractionalValues = False
            Else
                _isResistiveSource = False
                ' The selected numeric value becomes a name, which is matched against each row's
                ' SourceName.
                Dim fieldName = _senderData.GetFieldName(selectedItem)

                ' Rows are tried in the order they were read, and Exit For stops at the first row
                ' that qualifies.
                For Each item In _senderSourceLookupList.Where(Function(lookup) lookup.SourceName = fieldName AndAlso IncludeThisItem(lookup, _app.ApplicationOption, _app.ActiveCCData)).Select(Function(lookup) lookup)
                    If item IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(item.UnitsSetting) Then
                        Dim selected As Integer = _app.GetSettingValue(item.UnitsSetting)
                        ' For example, if the units setting reads 1 and the row's Value is 1, the
                        ' mA labels apply. A match with any value other than 0 or 1 keeps the
                        ' previous labels but still updates the limits.
                        If selected.Equals(item.Value) Then
                            If selected = 0 Then
                                Y_Axis_Label = ml_string(11218, "Volts")
                                Y_Col_Name = ml_string(11219, "Voltage (V)")
                                Y_Units = ml_string(11218, "Volts")
                            ElseIf selected = 1 Then
                                Y_Axis_Label = ml_string(11217, "milliAmps")
                                Y_Col_Name = ml_string(11216, "Current (mA)")
                                Y_Units = ml_string(11215, "mAmps")
                            End If
                            ' A blank setting name keeps the previous limit, so the limit may come
                            ' from an earlier source. If no row matches, every axis property keeps
                            ' its previous value.
                            If Not String.IsNullOrWhiteSpace(item.MaxValueSetting) Then Y_Max = _app.GetSettingValue(item.MaxValueSetting)
                            If Not String.IsNullOrWhiteSpace(item.MinValueSetting) Then Y_Min = _app.GetSettingValue(item.MinValueSetting)
                            ' For example, a minimum of -5 allows negatives, while a minimum of 0
                            ' does not.
                            AllowNegativeValues = (Y_Min < 0)
                            AllowFractionalValues = True
                            Exit For
                        End If
                    End If

                Next

            End If
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub
End Class
