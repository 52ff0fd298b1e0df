''' <summary>
''' Gives code inside this assembly read-only access to compiler results: path-finder data, diagrams
''' and PLC code.
''' </summary>
Friend Interface ICompilerData

    ReadOnly Property PathFinderData() As String

    ReadOnly Property PathDiagram() As DiagramData.PathDiagram
    ReadOnly Property PLCDiagram() As LogicCompiler2.PLCDiagram

    ReadOnly Property PLCCode() As String


End Interface
