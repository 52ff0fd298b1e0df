Imports DevExpress.XtraPrinting

''' <summary>
''' Modal preview of a printing system's document, with print, page setup, zoom and export on the
''' preview control. Forms that add print options inherit it and place them beside PrintControl1.
''' </summary>
Public Class PrintPreview

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Shows the document and returns when the preview is closed.
    ''' </summary>
    Public Sub ShowPreview(ByVal ps As PrintingSystem)
        PrintControl1.PrintingSystem = ps
        Me.ShowDialog()
    End Sub

End Class
