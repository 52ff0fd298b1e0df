' Builds a print preview of a diagram in which each non-empty, non-links layer, together with the
' layer after it in the layer array, is rendered to its own metafile image and then laid out on
' pages. ShowPreview must run first: it stores the view and logic setup, fills the image
' collection, populates the view list and paper options, sets the initialized flag, and refreshes
' before showing the dialog modally. RefreshReport regenerates the document, and the detail-area
' handler places the checked images by scale mode and records a scale factor that RefreshReport
' applies afterwards. Option changes reach RefreshReport through PrintOptionsChanged, which does
' nothing until initialization is done.
Option Strict On

Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports Microsoft.Win32
Imports Northwoods.Go
Imports DevExpress.XtraPrinting
Imports DevExpress.Utils

Public Class LogicPrintPreview
    Inherits Basler.Utilities.PrintPreview

#Region "Data Members"
    Const FONT_TYPE As String = "Arial Unicode MS"
    ''' <summary>
    ''' Holds the rendered layer images, keyed by display name, and raises CreateDetailArea whenever
    ''' a document is created from it.
    ''' </summary>
    Private WithEvents _link As New Link
    Private WithEvents _ps As New PrintingSystem
    Private _logic As LogicSetup
    Private _view As GoView
    Private _initialized As Boolean
    ''' <summary>
    ''' Set on each layout pass, and set to -1 when no image was placed; RefreshReport applies it
    ''' only when it is positive, so the initial 0 is never applied.
    ''' </summary>
    Private _scaleFactor As Single
    ''' <summary>
    ''' Its height sets the caption row height when borders are shown; it is disposed in the
    ''' Disposed handler.
    ''' </summary>
    Private _titleFont As Font = New Font(FONT_TYPE, 10.0F, FontStyle.Bold)
#End Region

#Region "Public Methods"
    Public Sub ShowPreview(ByVal doc As GoDocument, ByVal logic As LogicSetup)
        _view = New GoView(doc)
        _logic = logic

        ' connect the Link object with a PrintingSystem
        _link.PrintingSystem = _ps

        _link.Margins.Left = 50
        _link.Margins.Right = 50
        _link.Margins.Top = 50
        _link.Margins.Bottom = 50
        _ps.SetCommandVisibility(CType(58, PrintingSystemCommand), CommandVisibility.None)

        ' Must run before the list is filled, because the list entries are the image keys; each
        ' entry starts checked, so every view prints at first.
        LoadImages()

        For Each key As String In _link.Images.Keys
            uiLogicDiagramViews.Items.Add(key, True)
        Next

        For Each kd As PaperKind In [Enum].GetValues(GetType(PaperKind))
            uiPaperSize.Properties.Items.Add(kd)
        Next

        ' These selections fire their change handlers, which write page settings, but
        ' PrintOptionsChanged ignores them because the initialized flag is still False.
        uiPaperSize.SelectedItem = PaperKind.Letter
        uiOrientationRadioGroup.SelectedIndex = 0
        uiScaleRadioGroup.SelectedIndex = 0

        PrintControl1.PrintingSystem = _ps

        _initialized = True

        RefreshReport()

        Me.ShowDialog()
    End Sub
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Strokes four lines to outline the rectangle from (x1, y1) to (x2, y2) in the given color and
    ''' width.
    ''' </summary>
    Private Sub DrawTableBorder(ByVal graph As BrickGraphics, ByVal color As Color, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal borderWidth As Integer)
        graph.BorderColor = color
        ' Top border
        graph.DrawLine(New PointF(x1, y1), New PointF(x2, y1), color, borderWidth)
        ' Bottom border
        graph.DrawLine(New PointF(x1, y2), New PointF(x2, y2), color, borderWidth)
        ' Right border
        graph.DrawLine(New PointF(x2, y1), New PointF(x2, y2), color, borderWidth)
        ' Left border
        graph.DrawLine(New PointF(x1, y1), New PointF(x1, y2), color, borderWidth)
    End Sub

    ''' <summary>
    ''' Hides every layer, then makes each qualifying layer visible together with the layer right
    ''' after it, records that state as one image, and hides both again so the next image shows only
    ''' its own pair.
    ''' </summary>
    Private Sub LoadImages()
        Dim doc As GoDocument = _view.Document
        Dim layers() As GoLayer = doc.Layers.CopyArray
        Dim layer As GoLayer
        Dim linkLayer As GoLayer

        Dim defaultLayer As GoLayer = doc.DefaultLayer
        Dim linksLayer As GoLayer = doc.LinksLayer
        ' The default and links layers are hidden up front so they don't show in every image; they
        ' are restored at the end.
        defaultLayer.AllowView = False
        linksLayer.AllowView = False

        For index As Integer = 0 To layers.Length - 1
            layer = layers(index)
            If layer.IsInDocument Then
                ' The layer's identifier, as a string, selects its marker, which tells whether it
                ' is a links layer and supplies its names.
                Dim lm As Basler.IXSATRO.LogicLibrary.BaslerMarkers.LayerMarker = _logic.LogicLayerMarkers(CStr(layer.Identifier))
                If Not lm.IsLinksLayer AndAlso layer.Count <> 0 Then
                    linkLayer = layers(index + 1)
                    Dim pageSize As SizeF = _ps.PageSettings.UsablePageSizeInPixels

                    Dim displayName As String
                    ' A user-given name is preferred; the chosen name becomes both the image key
                    ' and the caption printed above the image.
                    If lm.UserDisplayName <> String.Empty Then
                        displayName = lm.UserDisplayName
                    Else
                        displayName = lm.DisplayName
                    End If

                    layer.AllowView = True
                    linkLayer.AllowView = True
                    Dim bounds As RectangleF = doc.ComputeBounds
                    _link.Images.Add(GetMetafileFromCollection(doc, bounds), displayName)
                    layer.AllowView = False
                    linkLayer.AllowView = False

                End If
            End If
        Next

        defaultLayer.AllowView = True
        linksLayer.AllowView = True
    End Sub

    ''' <summary>
    ''' Records the objects into an EMF+ dual metafile framed by the given pixel bounds, using the
    ''' form's device context as reference, and then reloads the recording from memory as a
    ''' standalone metafile.
    ''' </summary>
    Private Function GetMetafileFromCollection(ByVal coll As IGoCollection, ByVal bounds As RectangleF) As Metafile
        Dim refg As Graphics = Me.CreateGraphics
        Dim hdc As IntPtr = refg.GetHdc

        Dim g As Graphics
        ' create a memory stream to temporarily hold the data created below
        Dim str As New System.IO.MemoryStream
        Dim meta As New Metafile(str, hdc, bounds, MetafileFrameUnit.Pixel, EmfType.EmfPlusDual)

        ' draw the collection into this metafile
        g = Graphics.FromImage(meta)
        g.PageUnit = GraphicsUnit.Pixel
        ' Rendering settings are copied from the view so the printed image matches the on-screen
        ' drawing.
        g.SmoothingMode = _view.SmoothingMode
        g.TextRenderingHint = _view.TextRenderingHint
        g.InterpolationMode = _view.InterpolationMode
        g.CompositingQuality = _view.CompositingQuality
        g.PixelOffsetMode = _view.PixelOffsetMode

        For Each obj As GoObject In coll
            ' Objects that cannot be viewed, such as those on hidden layers, are skipped, so only
            ' the visible layer pair is recorded.
            If obj.CanView = False Then
                ' Hidden Object
                Continue For
            End If
            obj.Paint(g, _view)
        Next

        ' The drawing surface and the recording metafile are disposed before the stream is read,
        ' so the recording is complete when it is reloaded.
        g.Dispose()
        refg.ReleaseHdc(hdc)
        refg.Dispose()

        meta.Dispose()

        ' create a new metafile pointing to the memory stream that contains previously serialized data
        Dim newMeta As New Metafile(New System.IO.MemoryStream(str.GetBuffer, False))
        Return newMeta
    End Function

    Private Sub RefreshReport()
        ' The percent box is enabled only for the custom mode (index 2); orientation index 1 is
        ' landscape, since Convert.ToInt32(True) is 1.
        uiScalePercentValue.Enabled = (uiScaleRadioGroup.SelectedIndex = 2)
        uiPaperSize.SelectedItem = _ps.PageSettings.PaperKind
        uiOrientationRadioGroup.SelectedIndex = Convert.ToInt32(_ps.PageSettings.Landscape)

        ' Creating the document raises CreateDetailArea, which sets the scale factor applied on
        ' the next lines.
        _link.CreateDocument(_ps)
        If _scaleFactor > 0.0 Then
            _ps.Document.ScaleFactor = _scaleFactor
        End If
    End Sub

    ''' <summary>
    ''' Lays checked images left to right with a 30-unit gap and wraps them into rows; with borders,
    ''' each frame gets 8 units of padding and a caption row.
    ''' </summary>
    Private Sub link_CreateDetailArea(ByVal sender As Object, ByVal e As CreateAreaEventArgs) Handles _link.CreateDetailArea
        Dim graph As BrickGraphics = e.Graph
        Dim pageSize As SizeF = e.Graph.ClientPageSize
        Dim font As Font = _titleFont
        Dim signWidth As Single = 30.0F
        Dim borderWidth As Single = 0.0F
        Dim rowHeight As Single = 0.0F
        Dim borderHeight As Single = 0.0F
        Dim leftOffset As Integer = 1
        Dim currentLeft As Single = 0.0F
        Dim currentTop As Single = 0.0F
        Dim sameSize As Boolean = (uiScaleRadioGroup.SelectedIndex = 0)
        Dim sameScale As Boolean = (uiScaleRadioGroup.SelectedIndex = 1)
        Dim customScale As Boolean = (uiScaleRadioGroup.SelectedIndex = 2)

        If uiShowBorders.Checked Then
            borderHeight = font.Height
            borderWidth = 8.0F

            graph.BorderColor = Color.Gray
            graph.Font = font
        End If

        For Each item As DevExpress.XtraEditors.Controls.CheckedListBoxItem In uiLogicDiagramViews.Items
            If item.CheckState = CheckState.Checked Then
                Dim controlName As String = item.Value.ToString
                Dim image As Image = _link.Images(controlName)
                Dim imageWidth As Single = CSng(image.Size.Width)
                Dim imageHeight As Single = CSng(image.Size.Height)
                Dim leftBorder As Single = borderWidth * 2.0F
                Dim topBorder As Single = borderHeight + borderWidth * 3.0F
                Dim nextLeftOffset As Single
                Dim nextTopOffset As Single

                ' Same-size mode shrinks an oversized image to fit the page, and its frame spans
                ' the whole page, so each image takes its own row. For a 700x900 page without
                ' borders, a 1400x600 image scales by min(0.5, 1.5) to 700x300.
                If sameSize Then
                    Dim availWidth As Single = pageSize.Width - leftBorder
                    Dim availHeight As Single = pageSize.Height - topBorder

                    If imageWidth > availWidth OrElse imageHeight > availHeight Then
                        Dim scale As Single = Math.Min(availWidth / imageWidth, availHeight / imageHeight)
                        imageWidth *= scale
                        imageHeight *= scale
                    End If

                    nextLeftOffset = CSng(pageSize.Width - leftOffset - 0.5)
                    nextTopOffset = CSng(pageSize.Height - leftOffset - 0.5)
                Else
                    nextLeftOffset = imageWidth + leftBorder
                    nextTopOffset = imageHeight + topBorder
                End If

                ' Wraps when the next image would pass the page edge, except for the first image
                ' of a row and in same-scale mode, which keeps one row and shrinks everything
                ' later. In custom mode the width is scaled first: at 50%, 500 + 600 + 1 = 1101
                ' becomes 550.5 and fits a 700-wide page.
                If Not sameScale AndAlso Not currentLeft = 0.0F AndAlso (currentLeft + imageWidth + leftOffset) * If(customScale, Convert.ToSingle((uiScalePercentValue.Value / New Decimal(100))), 1.0F) > pageSize.Width Then
                    currentLeft = 0.0F
                    ' The new row starts below the tallest frame of the previous row, plus the
                    ' gap.
                    currentTop = currentTop + rowHeight + signWidth
                End If
                If uiShowBorders.Checked Then
                    DrawTableBorder(e.Graph, Color.Gray, currentLeft, currentTop, currentLeft + nextLeftOffset, currentTop + nextTopOffset, leftOffset)
                    graph.DrawString(controlName, Color.Blue, New RectangleF(currentLeft + borderWidth, currentTop + borderWidth, imageWidth, borderHeight), BorderSide.None)
                End If
                ' The image sits below the caption row and two paddings, and is inset by one
                ' padding from the left.
                graph.DrawImage(image, New RectangleF(currentLeft + borderWidth, currentTop + borderHeight + borderWidth * 2.0F, imageWidth, imageHeight), BorderSide.None, Color.Transparent)

                currentLeft = currentLeft + nextLeftOffset + signWidth

                If nextTopOffset > rowHeight Then
                    rowHeight = nextTopOffset
                End If
            End If
        Next

        ' After any placement currentLeft is at least 30, so a value of 1 or less means nothing
        ' was checked.
        If currentLeft > leftOffset Then
            If sameSize Then
                _scaleFactor = 1
            ElseIf sameScale Then
                ' Drops the trailing gap to get the total extent; for an extent of 1400x600 on a
                ' 700x900 page the factor is min(0.5, 1.5) - 0.001 = 0.499, just under a full fit.
                currentLeft = currentLeft - signWidth + leftOffset
                currentTop = currentTop + rowHeight + leftOffset
                If currentLeft > pageSize.Width OrElse currentTop > pageSize.Height Then

                    _scaleFactor = CSng(Math.Min(pageSize.Width / currentLeft, pageSize.Height / currentTop) - 0.001)
                Else
                    _scaleFactor = 1
                End If
            ElseIf customScale Then
                ' A value of 75 percent gives 0.75.
                _scaleFactor = Convert.ToSingle((uiScalePercentValue.Value / New Decimal(100)))
            End If
        Else
            _scaleFactor = -1
        End If
    End Sub

    ''' <summary>
    ''' One handler serves every option that affects layout, so each change regenerates the preview.
    ''' </summary>
    Private Sub PrintOptionsChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uiScaleRadioGroup.SelectedIndexChanged, _ps.AfterMarginsChange, _ps.PageSettingsChanged, uiLogicDiagramViews.ItemCheck, uiScalePercentValue.ValueChanged, uiShowBorders.CheckedChanged
        If _initialized Then
            RefreshReport()
        End If
    End Sub

    Private Sub uiOrientationRadioGroup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiOrientationRadioGroup.SelectedIndexChanged
        ' Only updates the page settings; the refresh follows through the PageSettingsChanged
        ' event.
        _ps.PageSettings.Landscape = (uiOrientationRadioGroup.SelectedIndex = 1)
    End Sub

    Private Sub uiPaperSize_SelectedValueChanged(ByVal sender As System.Object, ByVal e As EventArgs) Handles uiPaperSize.SelectedValueChanged
        _ps.PageSettings.PaperKind = CType(uiPaperSize.SelectedItem, PaperKind)
    End Sub

    Private Sub LogicPrintPreview_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        _titleFont.Dispose()
    End Sub
#End Region
End Class
