Imports DevExpress.XtraPrinting

''' <summary>
''' Print preview embedded in a screen: shows the pages of a printing system, with print, page
''' setup, zoom, paging and export.
''' </summary>
Public Class PrintPreviewControl
    Inherits DevExpress.XtraPrinting.Control.PrintControl

    ''' <summary>Shows the document of the printing system (create its document first).</summary>
    Public Sub ShowPreview(ByVal printingSystem As PrintingSystem)
        Me.PrintingSystem = printingSystem
    End Sub
End Class
