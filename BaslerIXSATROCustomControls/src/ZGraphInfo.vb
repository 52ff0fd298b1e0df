''' <summary>
''' Public fields holding a graph's Y and X limits, X zoom, the two axis labels and the title.
''' </summary>
Public Class ZGraphInfo
    Public Ymin As Single
    Public YMax As Single
    Public Xmin As Single
    Public XMax As Single
    Public XZoom As Single
    Public YAxisLabel As String
    Public XAxisLabel As String
    Public Title As String
End Class
