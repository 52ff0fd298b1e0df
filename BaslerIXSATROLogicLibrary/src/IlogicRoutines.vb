' Extends ILogicLibraryUpdater to update and save logic library settings, give the library file
' name and last MRU path, and update the device MRU.
Imports Basler.IXSATRO.DataLibrary

Public Interface IlogicRoutines
    Inherits ILogicLibraryUpdater

    Sub UpdateLogicLibrarySettings(ByVal settingList As List(Of LogicLibraryUserSetting))
    Sub SaveLogicLibrarySettings(ByVal settings As SettingsCollection)
    Function GetLogicLibraryFileName() As String
    Function GetLastMRUPath() As String
    Sub UpdateDeviceMRU(ByVal fileName As String)

End Interface
