Namespace BaslerGoObjects

    ''' <summary>
    ''' What the shared diagram objects (nodes, links, ports and tools) read from the document they
    ''' sit in, so that they work in both generations' documents.
    ''' </summary>
    Public Interface ILogicDocument
        ReadOnly Property LogicDocumentProtected As Boolean
        ReadOnly Property LogicDocumentShowLockStatus As Boolean
        ReadOnly Property SimulationMode As Boolean
    End Interface

End Namespace
