''' <summary>
''' BreakerReportEditorView view class.
''' </summary>
Public Class BreakerReportEditorView

    '-----------------------Methods-------------------------

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

End Class
