Imports Basler.IXSATRO.Communications

''' <summary>
''' The identity of the connected device (versions, part numbers, model, serial and style number),
''' filled from the keys read at connect time, and the description of the connection shown in
''' messages.
''' </summary>
Public Class DeviceInfo

    Public ReadOnly Property Description As String = String.Empty
    Public ReadOnly Property AppProgFullVersionStr As String = String.Empty
    Public ReadOnly Property AppBuildInfo As String = String.Empty
    Public ReadOnly Property BootProgFullVersionStr As String = String.Empty
    Public ReadOnly Property SerialNum As String = String.Empty
    Public ReadOnly Property StyleNumber As String = String.Empty
    Public ReadOnly Property AppPartNum As String = String.Empty
    Public ReadOnly Property Model As String = String.Empty
    Public ReadOnly Property LangModuleFullVersionStr As String = String.Empty
    Public ReadOnly Property LangModulePartNum As String = String.Empty
    Public ReadOnly Property FontModuleFullVersionStr As String = String.Empty
    Public ReadOnly Property FontModulePartNum As String = String.Empty

    ''' <summary>True while a settings download runs against a unit that reports factory defaults.</summary>
    Public Property DefaultSettingsState As Boolean
    ''' <summary>Logon tries the default user name and password first when the unit has defaults loaded.</summary>
    Public Property TryDefaultUsernamePasswordFirst As Boolean
    Public Property UnitHasDefaultsLoaded As Boolean

    Public Sub SetDescription(ByVal description As String)
        _Description = If(description, String.Empty)
    End Sub

    ''' <summary>
    ''' Takes each value read from the device by its key. A pair whose key is not one of the
    ''' identity keys is ignored; a device that answered none of them fails.
    ''' </summary>
    Public Function Initialize(ByVal data As SendDataEventArgs.DeviceData(), ByVal keys As ICommonKeys) As Boolean
        If data Is Nothing OrElse keys Is Nothing Then Return False
        Dim found As Integer = 0
        For Each item As SendDataEventArgs.DeviceData In data
            If item Is Nothing OrElse String.IsNullOrEmpty(item.Key) Then Continue For
            Dim value As String = If(item.Value, String.Empty)
            found += 1
            Select Case item.Key
                Case keys.AppVersionInfo : _AppProgFullVersionStr = value
                Case keys.AppBuildInfo : _AppBuildInfo = value
                Case keys.BootVersionInfo : _BootProgFullVersionStr = value
                Case keys.SerialNum : _SerialNum = value
                Case keys.StyleNum : _StyleNumber = value
                Case keys.AppPartNum : _AppPartNum = value
                Case keys.ModelNum : _Model = value
                Case keys.LanguageModuleVersion : _LangModuleFullVersionStr = value
                Case keys.LanguageModulePartNum : _LangModulePartNum = value
                Case keys.FontModuleVersion : _FontModuleFullVersionStr = value
                Case keys.FontModulePartNum : _FontModulePartNum = value
                Case keys.UnitDefaultedSetting : UnitHasDefaultsLoaded = (value = "1")
                Case Else : found -= 1
            End Select
        Next
        Return found > 0
    End Function

    ''' <summary>Clears what an earlier connection read; the description stays.</summary>
    Public Sub InitializeOffline()
        _AppProgFullVersionStr = String.Empty
        _AppBuildInfo = String.Empty
        _BootProgFullVersionStr = String.Empty
        _SerialNum = String.Empty
        _StyleNumber = String.Empty
        _AppPartNum = String.Empty
        _Model = String.Empty
        _LangModuleFullVersionStr = String.Empty
        _LangModulePartNum = String.Empty
        _FontModuleFullVersionStr = String.Empty
        _FontModulePartNum = String.Empty
        UnitHasDefaultsLoaded = False
    End Sub

End Class
