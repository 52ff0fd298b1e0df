''' <summary>
''' Brings an older logic library file up to the current version (DataFile.CheckLogicLibraryFileVersion).
''' </summary>
Public Interface ILogicLibraryUpdater
    ''' <summary>True when the file was updated.</summary>
    Function UpdateLogicLibraryFile() As Boolean
End Interface
