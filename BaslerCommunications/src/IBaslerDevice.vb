''' <summary>
''' Contract for a device whose settings travel as a Parameters object: ReadParams and WriteParams
''' take it by reference and report success as a Boolean, and ValueChanged names the changed key.
''' </summary>
Public Interface IBaslerDevice
    Function ReadParams(ByRef params As Parameters) As Boolean
    Function WriteParams(ByRef params As Parameters) As Boolean
    Event ValueChanged(ByVal key As String)

    Structure Types
        Public Count As Integer
        Public Const TYPE_BYTE As String = "Byte"
        Public Const TYPE_INT16 As String = "Int16"
        Public Const TYPE_INT32 As String = "Int32"
        Public Const TYPE_FLOAT As String = "Float"
        Public Const TYPE_STRING As String = "String"
        Public Const TYPE_BITMAP As String = "Bitmap"
    End Structure

End Interface
