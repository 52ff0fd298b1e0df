''' <summary>
''' Declares a public class whose regions define no constructors, properties or methods.
''' </summary>
Public Class DemandVarEditor
#Region "Constructors"


#End Region

#Region "Properties"

#End Region

#Region "Methods"


#End Region

End Class
