Imports System.IO
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.LogicLibrary2
Imports Basler.IXSATRO.LogicLibrary2.DeviceData
Imports Basler.TracerX

''' <summary>
''' Base for device-specific logic rules. Initialize must run before most members are used,
''' because App and the temp file list stay Nothing until it does.
''' </summary>
Public MustInherit Class BaseDeviceLogicRules
    Implements IDeviceLogicRules, IDisposable

#Region "Private Data"

    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.MainLibrary.BaseDeviceLogicRules")

    Private _plcCode As LogicPLCCodeDataItem
    Private _tempFileNames As List(Of String)
    Private _app As IApplication
    Private _fdApp As IFunctionDisabledApp
    Private disposedValue As Boolean ' To detect redundant calls

#End Region

#Region "IDeviceLogicRules Implementation"

#Region "Protected Methods"

    ''' The Application object to provide access to the IXSATROPLUS® application
    Protected ReadOnly Property App As IApplication
        Get
            Return _app
        End Get
    End Property

    ''' The FDApp object to provide access to Function Disabled information (for viewing reasons ONLY)
    Protected ReadOnly Property FDApp As IFunctionDisabledApp
        Get
            Return _fdApp
        End Get
    End Property

    ''' Dispose(Boolean) method is called from two locations - Dispose() and from Finalize.
    ''' If this method is called from Finalize, do not attempt to touch the managed objects 
    ''' that might already have been finalized. In Finalize, the boolean parameter will be
    ''' set to false; Dispose(), it will be true.
    '''
    ''' This Dispose(Boolean) method is recommended by Microsoft. Thus, it is implemented here
    ''' in the base class of the inherited objects. This means that the inherited objects will
    ''' automatically get this implementation of Dispose(), so the Dispose(disposing As Boolean)
    ''' method does not have to be implemented in the inherited objects. (Actually, these inherited
    ''' objects do not have to be disposable at all.) This also means that inherited objects must
    ''' be very careful when implementing Dispose(disposing As Boolean) or Protected Overrides 
    ''' Sub Finalize(), since these, if implemented, would bypass the implementation here in the
    ''' base class, creating a changed behavior for the inherited objects. These objects should
    ''' normally conform to the documented and Microsoft recommended behavior.
    '''
    ''' Basically, inherited bojects that wish to do something MUST override
    ''' only the DISPOSE(DISPOSIN As boolean) method here.
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' DeleteTempFiles needs the temp file list that Initialize loads. disposedValue is set
        ' on every call, so later calls do nothing.
        If Not Me.disposedValue Then
            If disposing Then

                ' Dispose of all other managed or unmanaged resources.

                'First: Cleanup all temp files and temp file name strings.
                DeleteTempFiles()

            End If

        End If
        Me.disposedValue = True
    End Sub

#End Region

#Region "Public Conversion Read Only Properties"

    Public ReadOnly Property PLCCode As LogicPLCCodeDataItem Implements IDeviceLogicRules.PLCCode
        Get
            Return _plcCode
        End Get
    End Property

    ''' <summary>
    ''' This is the first pic file name returned by GetPicFiles when the logic data was loaded.
    ''' </summary>
    Public ReadOnly Property XMLPicFile_FileName As String Implements IDeviceLogicRules.XMLPicFile_FileName
        Get
            Return _tempFileNames(0)
        End Get
    End Property

    Public ReadOnly Property CurrentSettingGroup As Integer Implements IDeviceLogicRules.CurrentSettingGroup
        Get
            Return App.SettingGroup()
        End Get
    End Property

    Public ReadOnly Property DeviceName As String Implements IDeviceLogicRules.DeviceName
        Get
            Return App.ProgramData.DeviceName
        End Get
    End Property


    Public ReadOnly Property LogicApplicationOption As String Implements IDeviceLogicRules.LogicApplicationOption
        Get
            Return App.ApplicationOption()
        End Get
    End Property

    Public ReadOnly Property LogicCCValue As Integer Implements IDeviceLogicRules.LogicCCValue
        Get
            Return App.LogicPLCCodeCCValue
        End Get
    End Property

    Public ReadOnly Property LogicLibraryFileVersion As String Implements IDeviceLogicRules.LogicLibraryFileVersion
        Get
            Return App.ProgramData.LogicLibraryFileVersion
        End Get
    End Property

    Public ReadOnly Property LogicPLCCodeVersion As String Implements IDeviceLogicRules.LogicPLCCodeVersion
        Get
            Return App.ProgramData.LogicPLCCodeVersion
        End Get
    End Property

    Public ReadOnly Property LogicXMLFileVersion As String Implements IDeviceLogicRules.LogicXMLFileVersion
        Get
            Return App.ProgramData.LogicXMLFileVersion
        End Get
    End Property

    Public ReadOnly Property ViewLogicLibraryEnabled As Boolean Implements IDeviceLogicRules.ViewLogicLibraryEnabled
        Get
            Return App.ProgramData.ViewLogicLibraryEnabled
        End Get
    End Property

    Public Enum ChangeableDescriptionEnum
        CustomSettingName
        TranslatedString
        LogicTimer = CustomSettingName
        LogicTimers = CustomSettingName
        ' BaslerIXSATRODECS250's name for its fixed threshold names, given as translated strings.
        ThresholdEnum = TranslatedString
    End Enum

#End Region

#Region "Public Conversion Methods"

    ''' <summary>
    ''' _app is assigned before the cast. If app does not implement IFunctionDisabledApp,
    ''' DirectCast throws and the logic data is not loaded.
    ''' </summary>
    Public Overridable Sub Initialize(app As IApplication)
        _app = app
        _fdApp = DirectCast(app, IFunctionDisabledApp)
        LoadLogicDataFromSettingsFile()
    End Sub

    Public Overridable Function GetLogicLibraryFileName() As String Implements IDeviceLogicRules.GetLogicLibraryFileName
        Return String.Empty
    End Function

    Public Sub ReloadLogicData() Implements IDeviceLogicRules.ReloadLogicData
        ' The old temp files must be deleted before LoadLogicDataFromSettingsFile replaces the
        ' list. After that their names are no longer held anywhere and the files would remain.
        DeleteTempFiles()
        LoadLogicDataFromSettingsFile()
    End Sub


    ''' <summary>
    ''' Only the first LogicData entry is written. Any exception is logged and not rethrown, so
    ''' the caller gets no failure signal. _plcCode is replaced only if every step before it
    ''' succeeded.
    ''' </summary>
    Public Sub SaveLogicData(ByVal logicCode As String, ByVal logicPicFile As Byte(), ByVal logicCodeValid As Boolean, ByVal logicPLCCodeCCValue As Integer, ByVal logicPLCCodeApplicationOption As String, ByVal errorMessageID As Integer) Implements IDeviceLogicRules.SaveLogicData
        Try
            Dim settingsFileData As SettingsFileData = App.Dac.SettingsFileData

            settingsFileData.LogicData(0).LogicPicFile = logicPicFile
            ' The stored code has trailing CR/LF removed, and _plcCode below is given
            ' the same trimmed code.
            settingsFileData.LogicData(0).PLCCode = VerifyPLCCodeEnding(logicCode)
            settingsFileData.LogicData(0).PLCCodeValid = logicCodeValid
            settingsFileData.LogicData(0).LogicPLCCodeCCValue = logicPLCCodeCCValue
            settingsFileData.LogicData(0).LogicPLCCodeApplicationOption = logicPLCCodeApplicationOption
            settingsFileData.LogicData(0).ErrorMessageID = errorMessageID

            ' Both dirty flags are set so the change counts as unsaved in offline and live
            ' mode alike.
            settingsFileData.Settings.DataDirty = True
            settingsFileData.Settings.DataDirtyLiveMode = True

            _plcCode = New LogicPLCCodeDataItem() With {
            .PLCCode = VerifyPLCCodeEnding(logicCode),
            .PLCCodeValid = logicCodeValid,
            .LogicPLCCodeCCValue = logicPLCCodeCCValue,
            .LogicPLCCodeApplicationOption = logicPLCCodeApplicationOption
           }

        Catch ex As Exception

            log.Error("Error saving logic data.")
            log.Error(ex)

        End Try

    End Sub

    Public Sub SaveLogicLibrarySettings(ByVal settings As SettingsCollection) Implements IDeviceLogicRules.SaveLogicLibrarySettings
        ' Each setting has its own Try, so one failure does not stop the rest. Only the name
        ' and data are logged, not the exception.
        For Each setting As SettingsCollection.SettingItem In settings.SettingItems
            Try
                App.Dac.SettingsFileData.Settings.SaveSetting(setting.Name, setting.Data)
            Catch ex As Exception
                log.WarnFormat("Logic Library Save Settings Warning: Error generated trying to save setting name ({0}) and setting data ({1})", setting.Name, setting.Data)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' The default implementation logs an error and reports failure. Device plugins are
    ''' expected to override it.
    ''' </summary>
    Public Overridable Function UpdateLogicPicFile(ByVal fileName As String, ByVal xmlFileVersion As String) As Boolean Implements IDeviceLogicRules.UpdateLogicPicFile
        log.Error("UpdateLogicPicFile routine was called and it has not been overridden by the plugin DeviceLogicRules.")
        Return False
    End Function

    Public Sub UpdateDeviceLogic(ByVal logicDeviceData As LogicDeviceData) Implements IDeviceLogicRules.UpdateDeviceLogic
        ' Everything is first enabled for the current CC value, and only then are the
        ' overridable hooks called. This way an override sees the full set and can disable
        ' items without being overwritten.
        logicDeviceData.LogicConstraints.SetupLogicConstraints(LogicCCValue, App.ApplicationOption())

        logicDeviceData.LogicComponents.EnableAllComponents(LogicCCValue)

        logicDeviceData.LogicElements.EnableAllElements(LogicCCValue)
        UpdateLogicElements(logicDeviceData.LogicElements)

        logicDeviceData.DeviceLogicVariables.EnableAllLogicVariables(LogicCCValue)
        UpdateLogicVariables(logicDeviceData.DeviceLogicVariables)

        UpdateLogicUserSettings(logicDeviceData.LogicUserSettings)
    End Sub

    ''' <summary>
    ''' Rewrites name markers. "#" expands to one entry per setting group: "Trip#" with 4 groups
    ''' becomes Trip0 to Trip3. "*" adds an extra custom-name entry before the plain entry.
    ''' Entries containing "$" are dropped with no replacement.
    ''' </summary>
    Public Sub UpdateLogicLibrarySettings(ByVal settingsList As List(Of LogicLibraryUserSetting)) Implements IDeviceLogicRules.UpdateLogicLibrarySettings
        Dim removeList As New List(Of LogicLibraryUserSetting)
        Dim addList As New List(Of LogicLibraryUserSetting)

        For Each setting As LogicLibraryUserSetting In settingsList

            Dim settingName As String = setting.SettingName

            ' "#" is tested first, so "#" combined with "*" gets both treatments. For example,
            ' "A#*" with 2 groups becomes custom(A0), A0, custom(A1), A1. In this branch a "$"
            ' stays in the name.
            If settingName.Contains("#") Then
                removeList.Add(setting)

                For index As Integer = 0 To App.NUM_SETTING_GROUPS - 1
                    Dim newSettingName As String
                    newSettingName = settingName.Replace("#", index.ToString())

                    If newSettingName.Contains("*") Then

                        ' Replace removes every "*" in the name, not only a leading one.
                        newSettingName = newSettingName.Replace("*", "")

                        Dim changeableCustomName As String = GetCustomChangeableSettingName(newSettingName)

                        Dim newSettingCustomName As New LogicLibraryUserSetting() With {
                        .SettingName = changeableCustomName,
                        .IsComboBoxString = False
                        }

                        UpdateLogicLibrarySetting(newSettingCustomName, changeableCustomName)
                        addList.Add(newSettingCustomName)
                    End If

                    Dim newSetting2 As New LogicLibraryUserSetting() With {
                    .SettingName = newSettingName,
                    .IsComboBoxString = setting.IsComboBoxString
                    }

                    UpdateLogicLibrarySetting(newSetting2, newSettingName)
                    addList.Add(newSetting2)
                Next

            ElseIf settingName.Contains("$") Then
                removeList.Add(setting)
            ElseIf settingName.Contains("*") Then
                removeList.Add(setting)

                Dim newSettingName As String = settingName.Replace("*", "")

                Dim changeableCustomName As String = GetCustomChangeableSettingName(newSettingName)

                Dim newSettingCustomName As New LogicLibraryUserSetting() With {
                .SettingName = changeableCustomName,
                .IsComboBoxString = False
                }
                UpdateLogicLibrarySetting(newSettingCustomName, changeableCustomName)
                addList.Add(newSettingCustomName)

                Dim newSetting2 As New LogicLibraryUserSetting() With {
                .SettingName = newSettingName,
                .IsComboBoxString = setting.IsComboBoxString
                }

                UpdateLogicLibrarySetting(newSetting2, newSettingName)
                addList.Add(newSetting2)
            Else
                UpdateLogicLibrarySetting(setting, settingName)
            End If

        Next

        ' Removing and adding are deferred until after the loop because changing the list
        ' inside For Each throws InvalidOperationException. New entries are appended at the
        ' end, so the original order is not kept.
        If removeList.Count > 0 Then
            For Each setting As LogicLibraryUserSetting In removeList
                settingsList.Remove(setting)
            Next
        End If

        If addList.Count > 0 Then
            addList.ForEach(AddressOf settingsList.Add)
        End If

    End Sub

    Public Overridable Function UpdateLogicLibraryFile() As Boolean Implements IDeviceLogicRules.UpdateLogicLibraryFile
        Return True
    End Function

    ''' <summary>
    ''' The default returns a placeholder. Plugins that use "*" names must override it.
    ''' </summary>
    Protected Overridable Function GetCustomChangeableSettingName(settingName As String) As String
        Return "*Data Missing*"
    End Function

    Protected Overridable Function UpdateCustomChangeableDescription(customType As ChangeableDescriptionEnum, settingName As String) As String
        Return "*Data Missing*"
    End Function

    Protected Overridable Sub UpdateLogicElements(logicElements As DeviceData.LogicElements)
    End Sub

    Protected Overridable Sub UpdateLogicVariables(logicVariables As DeviceLogicVariables)
    End Sub

#End Region

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' If _tempFileNames has not been set by LoadLogicDataFromSettingsFile, nothing is deleted.
    ''' The list itself is not cleared, only the files are removed.
    ''' </summary>
    Private Sub DeleteTempFiles()
        If _tempFileNames Is Nothing Then Return
        For index As Integer = 0 To _tempFileNames.Count - 1
            If File.Exists(_tempFileNames(index)) Then
                File.Delete(_tempFileNames(index))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Uses only the first LogicData entry, the same one SaveLogicData writes.
    ''' </summary>
    Private Sub LoadLogicDataFromSettingsFile()
        _tempFileNames = App.Dac.SettingsFileData.LogicData.GetPicFiles()

        _plcCode = New LogicPLCCodeDataItem() With {
           .PLCCode = App.Dac.SettingsFileData.LogicData(0).PLCCode,
           .PLCCodeValid = App.Dac.SettingsFileData.LogicData(0).PLCCodeValid,
           .LogicPLCCodeCCValue = App.Dac.SettingsFileData.LogicData(0).LogicPLCCodeCCValue,
           .LogicPLCCodeApplicationOption = App.Dac.SettingsFileData.LogicData(0).LogicPLCCodeApplicationOption
          }
    End Sub

    Private Sub UpdateLogicUserSettings(logicUserSettings As LogicUserSettings)
        For Each logicUserSetting As LogicUserSettings.LogicUserSetting In logicUserSettings.UserSettingItems
            Try
                Dim allSettingsName As String = "**Data Missing**"
                ' "#" is replaced by the current setting group. A leading "*" or "$" then
                ' selects the source, and Replace strips every occurrence of that character.
                Dim replacedSettingsName As String = logicUserSetting.UserSettingName.Replace("#", CurrentSettingGroup.ToString())

                If replacedSettingsName.StartsWith("*") Then   'Is a Custom Changeable Name
                    allSettingsName = UpdateCustomChangeableDescription(ChangeableDescriptionEnum.CustomSettingName, replacedSettingsName.Replace("*", ""))
                ElseIf replacedSettingsName.StartsWith("$") Then   'Is a Translated String
                    allSettingsName = UpdateCustomChangeableDescription(ChangeableDescriptionEnum.TranslatedString, replacedSettingsName.Replace("$", ""))
                ElseIf logicUserSetting.IsComboBoxString Then
                    Dim settingKey As String = _app.GetSettingKey(replacedSettingsName)
                    allSettingsName = _app.GetComboProgramString(settingKey)
                Else
                    allSettingsName = _app.Dac.SettingsFileData.Settings.GetSetting(replacedSettingsName)
                End If


                ' Every branch's result is passed through this lookup, including custom and
                ' translated names.
                allSettingsName = _app.GetDescFromSettingNameRef(allSettingsName, SettingsCollection.SettingCollectionTypeEnum.SettingsFile)

                logicUserSettings.UpdateLogicUserSetting(logicUserSetting.LogicStringID, allSettingsName)

            Catch
                ' Any failure, whether a missing setting or a failing override, becomes
                ' "**Data Missing**" for that string only. The loop continues with the next
                ' one.
                logicUserSettings.UpdateLogicUserSetting(logicUserSetting.LogicStringID, "**Data Missing**")
            End Try
        Next
    End Sub

    Private Sub UpdateLogicLibrarySetting(ByVal setting As LogicLibraryUserSetting, ByVal settingName As String)
        ' SettingValue always holds the raw setting. The display text is set only for
        ' combo-box settings.
        setting.SettingValue = App.Dac.SettingsFileData.Settings.GetSetting(settingName)

        If setting.IsComboBoxString Then
            Dim SettingKey As String = App.GetSettingKey(settingName)
            setting.SettingValueDisplay = App.GetComboProgramString(SettingKey)
        End If
    End Sub

    Private Function VerifyPLCCodeEnding(ByVal logicCode As String) As String
        ' Removes every trailing CR and LF in any order, so "X" & vbCrLf & vbCrLf becomes "X".
        ' Line breaks inside the code are kept. A Nothing logicCode throws, which
        ' SaveLogicData catches.
        Return logicCode.TrimEnd(New Char() {ChrW(&HD), ChrW(&HA)})
    End Function

#End Region

#Region "IDisposable Support"

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    '
    ' WARNING: Inherited classes MUST NOT OVERRIDE THIS Dispose()
    ' method. Inherited classes must only override the
    ' Dispose(disposing As Boolean) method, as implemeted above.
    Public Sub Dispose() Implements IDeviceLogicRules.Dispose, IDisposable.Dispose

        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        ' Do not attempt to override, polymorph, or change this
        ' non-overridable Dispose() procedure. If you want to do
        ' something more when this class / interface is disposed,
        ' then you must override Dispose(disposing As Boolean) 
        ' and do your cleanup there.
        Dispose(True)
        ' Cleanup already ran in Dispose(True), so the finalizer is not needed.
        GC.SuppressFinalize(Me)

    End Sub

#End Region

End Class
