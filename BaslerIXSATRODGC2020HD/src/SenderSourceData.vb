' Combo controller for the "SenderSource" key. It filters candidate items in DoCustomCheck by the
' configured sender type and requests a refresh on every check. Initialize casts the application
' to IAEMex and IDGC2020HD before the base initialization. Both casts throw if the application
' does not implement these interfaces. After each reload, ReloadCompleted records the four AEM
' module enable states and the sender type from protection data.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.DeviceLibrary
Imports Basler.TracerX

Public Class SenderSourceData
    Inherits BaseCustomComboDataController

#Region "Private Members"

    ''' <summary>
    ''' _aemApp and _plugin are two typed views of the same application object.
    ''' </summary>
    Private _aemApp As IAEMex

    Private _plugin As IDGC2020HD

    Private Const DB_SENDER_SOURCE_KEY As String = "SenderSource"

    ' The log.
    Private ReadOnly log As Logger = TracerX.Logger.GetLogger("DGC-2020HD.SenderSourceData")
#End Region

#Region "Construction and Finalization"

    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "Methods"

    ''' <summary>
    ''' Updated from protection data each time ReloadCompleted runs.
    ''' </summary>
    Private _savedAem1Enabled As Boolean = False
    Private _savedAem2Enabled As Boolean = False
    Private _savedAem3Enabled As Boolean = False
    Private _savedAem4Enabled As Boolean = False

    Private _savedSendersStyle As IDGC2020HD.Senders = IDGC2020HD.Senders.Unknown

#End Region

#Region "Overrides"

    Public Overrides Sub Initialize(ByVal app As IApplication)

        ' Both casts happen before MyBase.Initialize runs.
        _aemApp = CType(app, IAEMex)
        Me._plugin = CType(app, IDGC2020HD)
        MyBase.Initialize(app)

    End Sub


    ''' <summary>
    ''' Returns the custom combo key.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides ReadOnly Property CustomComboKeyName() As String
        Get
            Return DB_SENDER_SOURCE_KEY
        End Get
    End Property

    ''' <summary>
    ''' Returns True to keep an item. "Resistive…" items are dropped only for a CoolTemp or
    ''' OilPressure context when the sender is not Resistive. Example: context "CoolTempX" with an
    ''' Analog sender drops them. "Analog Input 3/4…" items need an Analog sender in any context;
    ''' every other item is kept.
    ''' </summary>
    Protected Overrides Function DoCustomCheck(item As CustomComboItem, Optional context As String = "") As Boolean

        Dim res As Boolean = True
        ' This is for combos 1-5.
        If item.Name.StartsWith("Resistive") Then
            If Not String.IsNullOrWhiteSpace(context) Then
                If context.StartsWith("CoolTemp") OrElse context.StartsWith("OilPressure") Then
                    res = _plugin.SenderType(SettingsCollection.SettingCollectionTypeEnum.ActiveProtectionData) = IDGC2020HD.Senders.Resistive

                End If
            End If

        ElseIf item.Name.StartsWith("Analog Input 3") Then
            'add Analog to list if Sender is Analog
            res = (_plugin.SenderType(SettingsCollection.SettingCollectionTypeEnum.ActiveProtectionData).Equals(IDGC2020HD.Senders.Analog))

        ElseIf item.Name.StartsWith("Analog Input 4") Then
            'add Analog to list if Sender is Analog
            res = (_plugin.SenderType(SettingsCollection.SettingCollectionTypeEnum.ActiveProtectionData).Equals(IDGC2020HD.Senders.Analog))

        End If

        Return res
    End Function

    ''' <summary>
    ''' Returns whether a refresh is required for you custom combo data.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function IsRefreshRequired() As Boolean
        ' Always True, so the list is rebuilt on every request.
        Return True
    End Function

    Protected Overrides Sub ReloadCompleted()

        ' The IAEMex indexer takes a module and a data type and gives that module's enable state.
        _savedAem1Enabled = _aemApp(IAEMex.AemModules.Aem1, SettingsCollection.SettingCollectionTypeEnum.ActiveProtectionData)
        _savedAem2Enabled = _aemApp(IAEMex.AemModules.Aem2, SettingsCollection.SettingCollectionTypeEnum.ActiveProtectionData)
        _savedAem3Enabled = _aemApp(IAEMex.AemModules.Aem3, SettingsCollection.SettingCollectionTypeEnum.ActiveProtectionData)
        _savedAem4Enabled = _aemApp(IAEMex.AemModules.Aem4, SettingsCollection.SettingCollectionTypeEnum.ActiveProtectionData)
        _savedSendersStyle = Me._plugin.SenderType(SettingsCollection.SettingCollectionTypeEnum.ActiveProtectionData)

        ' The base completion runs only after the snapshot is taken.
        MyBase.ReloadCompleted()
    End Sub

#End Region

End Class
