Namespace LogicCompiler

    ''' <summary>
    ''' Values of a sketched node's CntTimType: Cxxx marks a node whose port carries a counter or
    ''' timer number rather than a buffer index.
    ''' </summary>
    Public Enum lxValueFlagMarkers As Integer
        None = 0
        Cxxx = 1
    End Enum

End Namespace
