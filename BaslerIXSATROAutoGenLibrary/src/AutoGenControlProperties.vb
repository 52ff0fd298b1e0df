''' <summary>
''' Defines five lowercase string constants, so any code naming or matching these property keys
''' shares one fixed spelling.
''' </summary>
Friend Class AutoGenControlProperties

#Region "Constants"
    Public Const ControlBreak As String = "controlbreak"
    Public Const FlowBreak As String = "flowbreak"
    Public Const ColumnNumber As String = "columnnumber"
    Public Const IsHorizontalAlignment As String = "ishorizontalalignment"
    Public Const ExistingContainer As String = "existingcontainer"
#End Region

End Class
