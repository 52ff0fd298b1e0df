Public Class DemandCurrentEditor
    ''' <summary>
    ''' Every control field stays Nothing until InitializeComponent creates it.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub
End Class
