' Builds a print preview of a logic diagram in which each non-empty layer that is not a links
' layer is rendered alone into a metafile and stored in the link's image collection under its
' display name. ShowPreview captures those images with LoadImages, fills the option controls, then
' sets _initialized so that later option changes reach RefreshReport through PrintOptionsChanged.
' RefreshReport rebuilds the document, which raises CreateDetailArea; that handler lays the
' checked images out in rows and sets _scaleFactor. RefreshReport applies _scaleFactor only after
' the document is built.
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraPrinting
Imports Northwoods.Go
Imports DevExpress.XtraEditors.Controls

Friend Class LogicPrintPreview
    Inherits Basler.Utilities.PrintPreview
    Private Const FONT_TYPE As String = "Arial Unicode MS"
    ''' <summary>
    ''' Holds one metafile per captured layer, keyed by display name; its CreateDetailArea event
    ''' draws the report body.
    ''' </summary>
    Private WithEvents _link As Link = New Link()
    Private WithEvents _ps As PrintingSystem = New PrintingSystem()
    Private _diagramController As LogicDiagramController
    Private _view As GoView
    ''' <summary>
    ''' Stays False while ShowPreview sets the controls' defaults, so their change events do not
    ''' rebuild the report early.
    ''' </summary>
    Private _initialized As Boolean
    ''' <summary>
    ''' Set by link_CreateDetailArea on every build; -1 means no view was drawn, and RefreshReport
    ''' then leaves the document scale as it is.
    ''' </summary>
    Private _scaleFactor As Single
    Private _titleFont As Font = New Font(FONT_TYPE, 10.0F, FontStyle.Bold)

    Public Sub ShowPreview(ByVal doc As GoDocument, ByVal diagramController As LogicDiagramController)
        _view = New GoView(doc)
        _diagramController = diagramController
        _link.PrintingSystem = _ps
        _link.Margins.Left = 50
        _link.Margins.Right = 50
        _link.Margins.Top = 50
        _link.Margins.Bottom = 50
        _ps.SetCommandVisibility(PrintingSystemCommand.Background, CommandVisibility.None)

        LoadImages()
        ' List items carry the image keys, so link_CreateDetailArea can look each image up by the
        ' item value; every view starts checked.
        For Each displayName As String In _link.Images.Keys
            uiLogicDiagramViews.Items.Add(displayName, True)
        Next

        ' Load up a list of all known paper sizes.
        Dim paperKindType As Type = GetType(PaperKind)
        For Each kind As PaperKind In [Enum].GetValues(paperKindType)
            uiPaperSize.Properties.Items.Add(kind)
        Next

        ' Set initial (default) selections for all settings.
        uiPaperSize.SelectedItem = PaperKind.Letter
        uiOrientationRadioGroup.SelectedIndex = 0 ' Portrait
        uiScaleRadioGroup.SelectedIndex = 0 ' Single Page Per View

        ' Set only after the defaults so the change events raised by those assignments are
        ' ignored.
        _initialized = True

        ' Generate report, then show the preview dialog.
        RefreshReport()
        MyBase.ShowPreview(_ps)
    End Sub

    ''' <summary>
    ''' Draws a rectangle between corners (x1,y1) and (x2,y2) as four lines: top, bottom, right,
    ''' then left.
    ''' </summary>
    Private Sub DrawTableBorder(ByVal graph As BrickGraphics, ByVal lineColor As Color, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal borderWidth As Integer)
        graph.BorderColor = lineColor
        graph.DrawLine(New PointF(x1, y1), New PointF(x2, y1), lineColor, borderWidth)
        graph.DrawLine(New PointF(x1, y2), New PointF(x2, y2), lineColor, borderWidth)
        graph.DrawLine(New PointF(x2, y1), New PointF(x2, y2), lineColor, borderWidth)
        graph.DrawLine(New PointF(x1, y1), New PointF(x1, y2), lineColor, borderWidth)
    End Sub

    ''' <summary>
    ''' Turns off the default and links layers, then for each diagram layer turns on only it and the
    ''' layer after it, records the whole document, and turns both off again. Because only visible
    ''' objects are painted, each image holds one layer and its text. Both shared layers are turned
    ''' back on at the end.
    ''' </summary>
    Private Sub LoadImages()
        Dim doc As GoDocument = _view.Document
        Dim allLayers As GoLayer() = doc.Layers.CopyArray()
        Dim defaultLayer As GoLayer = doc.DefaultLayer
        Dim linksLayer As GoLayer = doc.LinksLayer

        defaultLayer.AllowView = False
        linksLayer.AllowView = False

        For i As Integer = 0 To allLayers.Length - 1
            Dim layer As GoLayer = allLayers(i)

            If Not layer.IsInDocument Then
                Continue For
            End If

            Dim layerMarker As BaslerMarkers.LayerMarker = _diagramController.LogicLayers(CType(layer.Identifier, String))

            ' Links layers and empty layers produce no image and no list entry.
            If layerMarker.IsLinksLayer OrElse layer.Count = 0 Then
                Continue For
            End If

            ' The next layer in the array is treated as the text layer that belongs to this one.
            Dim layerTextLayer As GoLayer = allLayers(i + 1)
            Dim pageSize As Size = _ps.PageSettings.UsablePageSizeInPixels

            Dim displayName As String
            ' A name entered by the user takes precedence over the built-in display name.
            If layerMarker.UserDisplayName <> String.Empty Then
                displayName = layerMarker.UserDisplayName
            Else
                displayName = layerMarker.DisplayName
            End If

            layer.AllowView = True
            layerTextLayer.AllowView = True
            _link.Images.Add(GetMetafileFromCollection(doc), displayName)
            layer.AllowView = False
            layerTextLayer.AllowView = False
        Next

        defaultLayer.AllowView = True
        linksLayer.AllowView = True
    End Sub

    ''' <summary>
    ''' Records the painting into an EMF+ dual metafile backed by a memory stream, using a screen
    ''' device context as reference. It then reopens the recorded bytes as a separate metafile that
    ''' does not depend on the disposed graphics objects.
    ''' </summary>
    Private Function GetMetafileFromCollection(ByVal coll As IGoCollection) As Metafile
        Dim screenGraphics As Graphics = CreateGraphics()
        Dim hdc As IntPtr = screenGraphics.GetHdc()
        Dim mstream As New System.IO.MemoryStream()
        Dim recordMetafile As New Metafile(CType(mstream, System.IO.Stream), hdc, Rectangle.Empty, MetafileFrameUnit.Pixel, EmfType.EmfPlusDual)
        Dim gr As Graphics = Graphics.FromImage(recordMetafile)

        gr.PageUnit = GraphicsUnit.Pixel
        gr.SmoothingMode = _view.SmoothingMode
        gr.TextRenderingHint = _view.TextRenderingHint
        gr.InterpolationMode = _view.InterpolationMode
        gr.CompositingQuality = _view.CompositingQuality
        gr.PixelOffsetMode = _view.PixelOffsetMode

        For Each obj As GoObject In coll
            ' Objects on layers hidden by LoadImages fail CanView and are skipped.
            If Not obj.CanView() Then
                Continue For
            End If
            obj.Paint(gr, _view)
        Next

        ' The recording is finished by disposing gr and recordMetafile before the stream bytes are
        ' read back.
        gr.Dispose()
        screenGraphics.ReleaseHdc(hdc)
        screenGraphics.Dispose()
        recordMetafile.Dispose()
        Dim buf As Byte() = mstream.GetBuffer()
        Dim stream As New System.IO.MemoryStream(buf, False)

        Return New Metafile(CType(stream, System.IO.Stream))
    End Function

    Private Sub RefreshReport()
        ' The percent box is enabled only in fixed-scale mode, index 2.
        uiScalePercentValue.Enabled = (uiScaleRadioGroup.SelectedIndex = 2)
        uiPaperSize.SelectedItem = _ps.PageSettings.PaperKind
        ' Convert.ToInt32 maps True to 1, which is the landscape index, and False to 0, which is
        ' portrait.
        uiOrientationRadioGroup.SelectedIndex = Convert.ToInt32(_ps.PageSettings.Landscape)
        _link.CreateDocument(_ps)

        ' CreateDocument has already run link_CreateDetailArea, so _scaleFactor reflects the
        ' current layout here.
        If _scaleFactor > 0 Then
            _ps.Document.ScaleFactor = _scaleFactor
        End If
    End Sub

    ''' <summary>
    ''' Lays each checked view in a cell that holds an optional title strip and the image, moving
    ''' left to right and wrapping rows. With borders on, the spacing is 8 and the inset is 16 wide.
    ''' If the text height is 16, the inset is 16+24=40 high, and the image sits 8 from the left and
    ''' 32 from the top of the cell. With borders off, both insets are 0.
    ''' </summary>
    Private Sub link_CreateDetailArea(ByVal sender As Object, ByVal e As CreateAreaEventArgs) Handles _link.CreateDetailArea
        Dim graph As BrickGraphics = e.Graph
        Dim clientPageSize As SizeF = e.Graph.ClientPageSize
        Dim textFont As Font = _titleFont
        Dim imageSpacingX As Single = 30.0F
        Dim imageSpacingY As Single = 0.0F
        Dim maxImageHeight As Single = 0.0F
        Dim maxImageTextHeight As Single = 0.0F
        Dim borderWidth As Integer = 1
        Dim currentPositionX As Single = 0.0F
        Dim currentPositionY As Single = 0.0F
        Dim singlePagePerView As Boolean = uiScaleRadioGroup.SelectedIndex = 0
        Dim onePageAtAScale As Boolean = uiScaleRadioGroup.SelectedIndex = 1
        Dim fixedScale As Boolean = uiScaleRadioGroup.SelectedIndex = 2

        If uiShowBorders.Checked Then
            maxImageTextHeight = textFont.Height
            imageSpacingY = 8.0F
            graph.BorderColor = Color.Gray
            graph.Font = textFont
        End If

        For Each item As CheckedListBoxItem In uiLogicDiagramViews.Items
            If item.CheckState <> Windows.Forms.CheckState.Checked Then
                Continue For
            End If

            Dim key As String = item.Value.ToString()
            Dim viewImage As Image = _link.Images(key)
            Dim imageWidth As Single = CType(viewImage.Size.Width, Single)
            Dim imageHeight As Single = CType(viewImage.Size.Height, Single)
            Dim imageCellWidth As Single
            Dim imageCellHeight As Single
            Dim imageCellTopLefttWidth As Single = 2.0F * imageSpacingY
            Dim imageCellTopLeftHeight As Single = maxImageTextHeight + 3.0F * imageSpacingY

            If singlePagePerView Then
                Dim maxWidth As Single = (clientPageSize.Width - imageCellTopLefttWidth)
                Dim maxHeight As Single = (clientPageSize.Height - imageCellTopLeftHeight)

                ' Shrinks but never enlarges the image. On a 700x900 page with borders off, an
                ' image of 1400x600 scales by min(0.5, 1.5)=0.5 to 700x300.
                If imageWidth > maxWidth OrElse imageHeight > maxHeight Then
                    Dim scale As Single = Math.Min((maxWidth / imageWidth), maxHeight / imageHeight)
                    imageWidth *= scale
                    imageHeight *= scale
                End If

                ' The cell spans the whole page, so after the first view the X position exceeds
                ' the page width and the wrap check starts a new row for each later view.
                imageCellWidth = CSng(clientPageSize.Width - borderWidth - 0.5)
                imageCellHeight = CSng(clientPageSize.Height - borderWidth - 0.5)
            Else
                imageCellWidth = (imageWidth + imageCellTopLefttWidth)
                imageCellHeight = (imageHeight + imageCellTopLeftHeight)
            End If

            ' A view wraps to a new row only if it is not first in its row and its right edge,
            ' scaled only at a fixed percent, passes the page. At 50%, an edge of 1200 is 600, which still fits a width of
            ' 700.
            If Not onePageAtAScale AndAlso currentPositionX <> 0.0F AndAlso (currentPositionX + imageWidth + borderWidth) * If(fixedScale, Convert.ToSingle(Decimal.Divide(uiScalePercentValue.Value, 100)), 1.0F) > clientPageSize.Width Then
                currentPositionX = 0.0F
                ' maxImageHeight is never reset, so each new row is placed below the tallest cell
                ' seen so far plus a gap of 30.
                currentPositionY = currentPositionY + maxImageHeight + imageSpacingX
            End If

            If uiShowBorders.Checked Then
                DrawTableBorder(e.Graph, Color.Gray, currentPositionX, currentPositionY, currentPositionX + imageCellWidth, currentPositionY + imageCellHeight, borderWidth)
                graph.DrawString(key, Color.Blue, New RectangleF(currentPositionX + imageSpacingY, currentPositionY + imageSpacingY, imageWidth, maxImageTextHeight), BorderSide.None)
            End If

            graph.DrawImage(viewImage, New RectangleF(currentPositionX + imageSpacingY, ((currentPositionY + maxImageTextHeight) + 2.0F * imageSpacingY), imageWidth, imageHeight), BorderSide.None, Color.Transparent)

            ' Advances past the cell plus a horizontal gap of 30.
            currentPositionX = currentPositionX + imageCellWidth + imageSpacingX

            If imageCellHeight > maxImageHeight Then
                maxImageHeight = imageCellHeight
            End If
        Next

        ' The X position passes borderWidth only after at least one view has been drawn.
        If currentPositionX > borderWidth Then
            If singlePagePerView Then
                _scaleFactor = 1
            ElseIf onePageAtAScale Then
                ' Removes the trailing gap and adds the border to get the used extent. For
                ' example, a used area of 1400x500 on a 700x900 page gives min(0.5,
                ' 1.8)-0.001=0.499.
                currentPositionX -= imageSpacingX
                currentPositionX += borderWidth
                currentPositionY = currentPositionY + maxImageHeight + borderWidth
                If currentPositionX > clientPageSize.Width OrElse currentPositionY > clientPageSize.Height Then
                    _scaleFactor = CSng(Math.Min(clientPageSize.Width / currentPositionX, (clientPageSize.Height / currentPositionY)) - 0.001)
                Else
                    _scaleFactor = 1
                End If
            ElseIf fixedScale Then
                _scaleFactor = Convert.ToSingle(Decimal.Divide(uiScalePercentValue.Value, 100))
            End If
        Else
            ' No checked views: -1 tells RefreshReport not to change the document scale.
            _scaleFactor = -1
        End If
    End Sub

    ''' <summary>
    ''' Any of these changes rebuilds the report, except during setup in ShowPreview.
    ''' </summary>
    Private Sub PrintOptionsChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _ps.PageSettingsChanged, _ps.AfterMarginsChange, uiShowBorders.CheckedChanged, uiLogicDiagramViews.ItemCheck, uiScaleRadioGroup.SelectedIndexChanged, uiScalePercentValue.ValueChanged
        If _initialized Then
            RefreshReport()
        End If
    End Sub

    Private Sub uiOrientationRadioGroup_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uiOrientationRadioGroup.SelectedIndexChanged
        ' Only updates the page settings; this handler does not call RefreshReport itself.
        _ps.PageSettings.Landscape = uiOrientationRadioGroup.SelectedIndex = 1
    End Sub

    Private Sub uiPaperSize_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uiPaperSize.SelectedValueChanged
        _ps.PageSettings.PaperKind = CType(uiPaperSize.SelectedItem, PaperKind)
    End Sub

    Private Sub LogicPrintPreview_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        ' Releases the title font created with the field when the form is disposed.
        _titleFont.Dispose()
    End Sub

End Class
