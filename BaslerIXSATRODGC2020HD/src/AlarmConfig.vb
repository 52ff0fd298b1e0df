' Supplies the display texts and enum values for alarm-configuration combo boxes from the DAC list
' mappings. InitializeMappings builds two cached lists, a normal one and one without soft alarms,
' keeping only mappings whose CC field includes the active protection-data CC data, and rebuilds
' them only when that CC data changes. GetComboBoxItems and GetComboBoxValues each refresh the
' cache first and then pick the same list by whether a tie breaker is configured, so texts and
' values stay index-aligned.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.TracerX

Public Class AlarmConfig
    Inherits BaseCustomComboDataController

#Region "Constants"

    ''' <summary>
    ''' Each constant is both the mapping Name matched in the query and the key into both caches.
    ''' </summary>
    Private Const ALARMCONFIG As String = "AlarmConfig"
    Private Const ALARMCONFIG_NO_SOFT_ALARMS As String = "AlarmConfigNoSoftAlarms"

#End Region

#Region "Private Members"

    ' Used for checking if DB device has changed to re-initialize.
    Private _ccData As New DeviceCCData(-1)

    ''' <summary>
    ''' Both caches are keyed by list name; for one key, value i is the EnumValue of the mapping
    ''' whose text is item i.
    ''' </summary>
    Private _cachedComboValues As New Dictionary(Of String, String())
    Private _cachedComboItems As New Dictionary(Of String, String())

    ' The log.
    Private ReadOnly log As Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.DGC-2020HD.AlarmConfig")
#End Region

#Region "Construction and Finalization"

    Public Sub New()
        MyBase.New()

    End Sub

#End Region

#Region "Overrides"
    Public Overrides Sub Initialize(app As IApplication)
        MyBase.Initialize(app)

        ' Runs after MyBase.Initialize because it reads Me.App.
        InitializeMappings()

    End Sub
    ''' <summary>
    ''' Returns the custom combo key.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides ReadOnly Property CustomComboKeyName() As String
        Get
            ' Empty, because this class builds its lists itself in the overrides below.
            Return String.Empty
        End Get
    End Property

    Public Overrides Function GetComboBoxItems(Optional ByVal context As String = "") As String()
        InitializeMappings()
        ' The context argument is ignored; a tie breaker switches to the list without soft alarms.
        If CType(Me.App, IDGC2020HD).TieBreakerConfigured(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.ActiveProtectionData) Then
            Return _cachedComboItems(ALARMCONFIG_NO_SOFT_ALARMS)
        Else
            Return _cachedComboItems(ALARMCONFIG)
        End If
    End Function

    Public Overrides Function GetComboBoxValues(Optional ByVal context As String = "") As String()
        InitializeMappings()
        If CType(Me.App, IDGC2020HD).TieBreakerConfigured(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.ActiveProtectionData) Then
            Return _cachedComboValues(ALARMCONFIG_NO_SOFT_ALARMS)
        Else
            Return _cachedComboValues(ALARMCONFIG)
        End If

    End Function
#End Region

    ''' <summary>
    ''' DAC Mapping code to be used in DGC-2020HD Plugin... This code needs to be migrated into the BaseController for the DAC object
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeMappings()
        ' Both lists are rebuilt together only when the active protection-data CC data no longer
        ' equals the one saved at the end of the previous rebuild.
        If Not _ccData.Equals(Me.App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.ActiveProtectionData)) Then
            Dim lmTypes As String() = New String() {ALARMCONFIG, ALARMCONFIG_NO_SOFT_ALARMS}
            For Each lm In lmTypes
                ' A DescriptionID of 0 or more is looked up as a multi-language string; a negative
                ' ID falls back to the literal Description.
                Dim dataList As String() = (From item In Me.App.Dac.ScreenObjects.ListMappings
                                            Where item.Name = lm And Me.App.CustomAppRules.CCIsIncludedInCCField(item.CCField, App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.ActiveProtectionData), "")
                                            Select If(item.DescriptionID >= 0, Me.App.DatabaseStrings.GetMLString(item.DescriptionID), item.Description)).ToArray()
                ' Uses the same source, filter and order as the text query, so valueList(i)
                ' belongs to dataList(i); a name with no matches gives an empty array.
                Dim valueList As String() = (From item In Me.App.Dac.ScreenObjects.ListMappings
                                             Where item.Name = lm And Me.App.CustomAppRules.CCIsIncludedInCCField(item.CCField, App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.ActiveProtectionData), "")
                                             Select item.EnumValue).ToArray()
                _cachedComboItems(lm) = dataList
                _cachedComboValues(lm) = valueList
            Next
            ' Saved only after both lists are rebuilt, so the next call skips the rebuild while
            ' the CC data is unchanged.
            _ccData = Me.App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.ActiveProtectionData)
        End If

    End Sub

End Class
