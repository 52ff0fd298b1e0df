' Loads the CustomComboData rows for one combo key and serves them as parallel description and
' value arrays for a combo box, filtered by the active CC data and application option. Initialize
' reads the rows once. GetComboBoxItems and GetComboBoxValues then rebuild a per-context cache
' only when it is stale. Subclasses steer the result through CustomComboKeyName, DoCustomCheck,
' IsRefreshRequired and ReloadCompleted. Initialize must run before the getters, because the
' filters read the stored application.
Imports System.Collections.Generic
Imports Basler.IXSATRO.DataLibrary
Imports Basler.TracerX

Public MustInherit Class BaseCustomComboDataController
    Private Const DB_CUSTOM_COMBO_DATA_TABLE As String = "CustomComboData"
    Private Const DEFAULT_CONTEXT As String = "Default"

    Public Structure CustomComboItem
        Public ID As Integer
        Public Name As String
        Public Description As String
        Public DescriptionID As Integer
        Public Value As Integer
        Public ApplicationField As String
        Public CCField As String
        Public Properties As String
    End Structure

    Private _app As IApplication
    Private _customComboList As List(Of CustomComboItem) = New List(Of CustomComboItem)
    Private _initialized As Boolean = False
    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger(GetType(BaseCustomComboDataController).FullName)
    Private _appField As String
    ''' <summary>
    ''' Records which CC data the cached arrays were built for; the -1 instance is only a starting
    ''' value and is replaced after the first rebuild.
    ''' </summary>
    Private _ccData As DeviceCCData = New DeviceCCData(-1)
    ''' <summary>
    ''' Both caches are keyed by context name, with a blank context stored under Default, and they
    ''' are always written together.
    ''' </summary>
    Private _cachedComboValues As Dictionary(Of String, String()) = New Dictionary(Of String, String())()
    Private _cachedComboItems As Dictionary(Of String, String()) = New Dictionary(Of String, String())()

    Protected MustOverride ReadOnly Property CustomComboKeyName() As String

    Public Overridable Sub Initialize(ByVal app As IApplication)
        Try
            _app = app
            ' If loading throws, the error is logged and Initialized stays False, although App is
            ' already set.
            LoadFromDatabase(_app.DatabaseFileNamenPath, _app.DatabaseStrings)

            ' We have initialized the object
            _initialized = True
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    Protected ReadOnly Property App() As IApplication
        Get
            Return _app
        End Get
    End Property

    Public ReadOnly Property Initialized() As Boolean
        Get
            Return _initialized
        End Get
    End Property

    ''' <summary>
    ''' Element i of the returned descriptions matches element i of GetComboBoxValues for the same
    ''' context, because both arrays come from one rebuild with the same filter and SortOrder.
    ''' </summary>
    Public Overridable Function GetComboBoxItems(Optional ByVal context As String = "") As String()
        ReloadCacheData(context)

        If (String.IsNullOrWhiteSpace(context)) Then
            Return _cachedComboItems(DEFAULT_CONTEXT)
        Else
            Return _cachedComboItems(context)
        End If
    End Function

    Public Overridable Function GetComboBoxValues(Optional ByVal context As String = "") As String()
        ReloadCacheData(context)

        If (String.IsNullOrWhiteSpace(context)) Then
            Return _cachedComboValues(DEFAULT_CONTEXT)
        Else
            Return _cachedComboValues(context)
        End If
    End Function

    ''' <summary>
    ''' Get the name of the CC field for the given value
    ''' </summary>
    Public Function GetFieldName(ByVal value As Integer) As String
        ' Searches the loaded rows directly, bypassing the cache and DoCustomCheck. Returns the
        ' Name of the first row in SortOrder that has this value and passes the CC and
        ' application-option filter, or Nothing when no row does.
        Dim list = From item In _customComboList Where item.Value = value And IncludeThisItem(item, _app.ApplicationOption, _app.ActiveCCData)

        Return (From item In list Select item.Name).FirstOrDefault()
    End Function

    ''' <summary>
    ''' Receives the context exactly as the caller passed it, so a blank context arrives blank
    ''' rather than as Default.
    ''' </summary>
    Protected Overridable Function DoCustomCheck(ByVal item As CustomComboItem, Optional ByVal context As String = "") As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Returning True makes every getter call rebuild the current context's arrays.
    ''' </summary>
    Protected Overridable Function IsRefreshRequired() As Boolean
        Return False
    End Function

    Protected Overridable Sub ReloadCompleted()
    End Sub

    #Region "Update Combo Box Data"
    Private Sub LoadFromDatabase(ByVal databaseNameAndPath As String, ByVal databaseStrings As IDatabaseStrings)
        ' With a blank key nothing is read, and the list keeps whatever it already held.
        If Not String.IsNullOrWhiteSpace(CustomComboKeyName) Then
            Using db = New MainDatabase(databaseNameAndPath)
                ' Clear out any previously loaded data
                _customComboList.Clear()
                ' Read the combo box information from the database
                With db
                    ' SortOrder fixes the order that every combo array later follows.
                    Dim command As String = String.Format("ComboKey='{0}' Order By SortOrder", CustomComboKeyName)

                    Using reader = .ReadData(.ReadAllDataFromTableWhereCommand(DB_CUSTOM_COMBO_DATA_TABLE, command))
                        While reader.Read()
                            Dim id = CType(reader("ID"), Integer)
                            Dim name = CType(reader("Name"), String)
                            Dim value = CType(reader("Value"), Integer)
                            Dim ccField = CType(reader("CCField"), String)
                            Dim applicationField = CType(reader("ApplicationField"), String)
                            Dim properties = CType(reader("Properties"), String)
                            Dim description = CType(reader("Description"), String)
                            Dim descriptionID = CType(reader("DescriptionID"), Integer)

                            ' A non-negative DescriptionID replaces the database description with
                            ' the multilingual text; a negative id, or no string source, keeps the
                            ' database text.
                            If databaseStrings IsNot Nothing AndAlso descriptionID >= 0 Then
                                description = databaseStrings.GetMLString(descriptionID)
                            End If

                            Dim settingItem As New CustomComboItem With {.ID = id, .Name = name, .Description = description, .Value = value, .CCField = ccField, .ApplicationField = applicationField, .Properties = properties}
                            _customComboList.Add(settingItem)
                        End While
                    End Using
                End With
            End Using
        End If
    End Sub

    Private Function IncludeThisItem(ByVal setting As CustomComboItem, ByVal appOption As String, ByVal ccData As DeviceCCData, Optional ByVal ignoreAppOption As Boolean = False) As Boolean
        ' The row's CCField must include the given CC data, and, unless ignoreAppOption is set,
        ' its ApplicationField must pass the application-option check.
        If (_app.CustomAppRules.CCIsIncludedInCCField(setting.CCField, ccData, "")) Then
            If (ignoreAppOption OrElse _app.CustomAppRules.ApplicationOptionCheck(appOption, setting.ApplicationField)) Then
                Return True
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' Example: a first call with an empty context maps to Default, finds no entry and builds one.
    ''' A later call with the context Filter builds a second entry beside it. After ActiveCCData
    ''' changes, the next call rebuilds its own context and drops the others, which are rebuilt when
    ''' next requested.
    ''' </summary>
    Private Sub ReloadCacheData(Optional ByVal context As String = "")
        Dim ctx As String = DEFAULT_CONTEXT

        If (Not String.IsNullOrWhiteSpace(context)) Then
            ctx = context
        End If

        ' A context is stale when it has no arrays, when the CC data or application option differs
        ' from the recorded ones, or when the subclass asks for a refresh. Because of the
        ' short-circuit, _appField is compared only after it has been set.
        If (Not _cachedComboItems.ContainsKey(ctx) OrElse Not _cachedComboValues.ContainsKey(ctx) OrElse Not _ccData.Equals(_app.ActiveCCData) OrElse Not _appField.Equals(_app.ApplicationOption) OrElse IsRefreshRequired()) Then
            Dim list = From item In _customComboList Where IncludeThisItem(item, _app.ApplicationOption, _app.ActiveCCData) And DoCustomCheck(item, context)
            Dim comboBoxItemArray() As String = (From item In list Select item.Description).ToArray()

            ' Running the same filter again keeps the values in the same count and order as the
            ' descriptions.
            list = From item In _customComboList Where IncludeThisItem(item, _app.ApplicationOption, _app.ActiveCCData) And DoCustomCheck(item, context)
            Dim comboBoxValueArray() As String = (From item In list Select CType(item.Value, String)).ToArray()

            ' Other contexts were built for the old CC data or application option
            If (Not _ccData.Equals(_app.ActiveCCData) OrElse Not String.Equals(_appField, _app.ApplicationOption)) Then
                _cachedComboItems.Clear()
                _cachedComboValues.Clear()
            End If

            ' Store the values in the cache
            _cachedComboItems(ctx) = comboBoxItemArray
            _cachedComboValues(ctx) = comboBoxValueArray

            ' Make the cache valid
            _ccData = _app.ActiveCCData
            _appField = _app.ApplicationOption

            ReloadCompleted()
        End If
    End Sub
    #End Region
End Class
