' Supplies texts and enum values for analog-parameter combo boxes from the DAC list mappings. It
' can read either stored protection data or real-time data. A context of "RT" while connected
' switches to the real-time collection. That collection's CC data then filters the mappings and
' decides whether the tie-breaker list is used. InitializeMappings rebuilds both cached lists,
' normal and tie-breaker, whenever that CC data differs from the last one cached. Both getters
' follow the same steps, so items and values come from one list and stay aligned.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.TracerX

Public Class AnalogParmSelection
    Inherits BaseCustomComboDataController

#Region "Constants"

    ''' <summary>
    ''' Context text that selects real-time data, compared case-sensitively.
    ''' </summary>
    Private Const RT_CONTEXT As String = "RT"
    Private Const ANALOG_PARMS As String = "AnalogParms"
    ''' <summary>
    ''' Each name is both the mapping Name matched in the query and the cache key.
    ''' </summary>
    Private Const ANALOG_PARMS_TIE_BRK As String = "AnalogParmsTieBkr"

#End Region

#Region "Private Members"

    ' Used for checking if DB device has changed to re-initialize.
    Private _ccData As New DeviceCCData(-1)

    ''' <summary>
    ''' Keyed by list name; for one key, value i is the EnumValue of the mapping whose text is item
    ''' i.
    ''' </summary>
    Private _cachedComboValues As New Dictionary(Of String, String())
    Private _cachedComboItems As New Dictionary(Of String, String())

    ' The log.
    Private ReadOnly log As Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.DGC-2020HD.AnalogParmSelection")
#End Region

#Region "Construction and Finalization"

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Overrides"
    Public Overrides Sub Initialize(app As IApplication)
        MyBase.Initialize(app)

        ' The first build always uses stored protection data.
        Me.InitializeMappings(SettingsCollection.SettingCollectionTypeEnum.ActiveProtectionData)
    End Sub

    Protected Overrides ReadOnly Property CustomComboKeyName() As String
        Get
            Return String.Empty
        End Get
    End Property

    Public Overrides Function GetComboBoxItems(Optional ByVal context As String = "") As String()
        Dim dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.ActiveProtectionData
        ' Example: context "RT" while connected gives ActiveProtectionRT. "RT" while disconnected,
        ' an empty context or any other text keeps ActiveProtectionData.
        If Not String.IsNullOrEmpty(context) AndAlso (context.Equals(RT_CONTEXT) AndAlso Me.App.IsConnected) Then
            dataType = SettingsCollection.SettingCollectionTypeEnum.ActiveProtectionRT
        End If
        ' The tie-breaker check uses the same data type as the cache refresh below.
        Dim tieBrk = CType(Me.App, IDGC2020HD).TieBreakerConfigured(dataType)

        ' Refreshes the cache before it is read, so the returned list matches the chosen data
        ' type's CC data.
        InitializeMappings(dataType)

        If tieBrk Then
            Return _cachedComboItems(ANALOG_PARMS_TIE_BRK)
        Else
            Return _cachedComboItems(ANALOG_PARMS)
        End If

    End Function

    Public Overrides Function GetComboBoxValues(Optional ByVal context As String = "") As String()
        Dim dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.ActiveProtectionData
        ' Same selection as GetComboBoxItems; the two must agree or values would not line up with
        ' texts.
        If Not String.IsNullOrEmpty(context) AndAlso (context.Equals(RT_CONTEXT) AndAlso Me.App.IsConnected) Then
            dataType = SettingsCollection.SettingCollectionTypeEnum.ActiveProtectionRT
        End If

        Dim tieBrk = CType(Me.App, IDGC2020HD).TieBreakerConfigured(dataType)

        InitializeMappings(dataType)

        If tieBrk Then
            Return _cachedComboValues(ANALOG_PARMS_TIE_BRK)
        Else
            Return _cachedComboValues(ANALOG_PARMS)
        End If

    End Function

#End Region

    ''' <summary>
    ''' DAC Mapping code to be used in DGC-2020HD Plugin... This code needs to be migrated into the BaseController for the DAC object
    ''' </summary>
    ''' <param name="dataType"></param>
    ''' <remarks></remarks>
    Private Sub InitializeMappings(dataType As SettingsCollection.SettingCollectionTypeEnum)
        ' One saved CC data serves both data types, so switching between RT and stored data
        ' rebuilds the cache each time their CC data differ.
        If Not _ccData.Equals(Me.App.ActiveCCData(dataType)) Then
            Dim lmTypes As String() = New String() {ANALOG_PARMS, ANALOG_PARMS_TIE_BRK}
            For Each lm In lmTypes
                ' A DescriptionID of 0 or more is looked up as a multi-language string; a negative
                ' ID uses the literal Description.
                Dim dataList As String() = (From item In Me.App.Dac.ScreenObjects.ListMappings
                                            Where item.Name = lm And Me.App.CustomAppRules.CCIsIncludedInCCField(item.CCField, App.ActiveCCData(dataType), "")
                                            Select If(item.DescriptionID >= 0, Me.App.DatabaseStrings.GetMLString(item.DescriptionID), item.Description)).ToArray()
                ' Same source, filter and order as the text query, keeping valueList(i) paired
                ' with dataList(i).
                Dim valueList As String() = (From item In Me.App.Dac.ScreenObjects.ListMappings
                                             Where item.Name = lm And Me.App.CustomAppRules.CCIsIncludedInCCField(item.CCField, App.ActiveCCData(dataType), "")
                                             Select item.EnumValue).ToArray()
                _cachedComboItems(lm) = dataList
                _cachedComboValues(lm) = valueList
            Next
            ' Recorded only after both lists are rebuilt.
            _ccData = Me.App.ActiveCCData(dataType)
        End If

    End Sub
End Class
