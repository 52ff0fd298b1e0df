''' <summary>
''' Declares events raised when a compiler output file changes, passing its file name, or when BPI
''' data changes, passing the whole collection.
''' </summary>
Public Interface ILogicEvents

#Region "Events"


    Event NetListCalcFileChanged(ByVal filename As String)
    Event NetListPLFileChanged(ByVal filename As String)
    Event PLCDebugFileChanged(ByVal filename As String)
    Event PLCTextFileChanged(ByVal filename As String)
    Event BPIDataChanged(ByVal data As BPICollection)
    Event PLCCodeFileChanged(ByVal filename As String)
    Event PLCRawCodeFileChanged(ByVal filename As String)
    Event CalcListFileChanged(ByVal filename As String)
#End Region

End Interface
