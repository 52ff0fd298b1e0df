' Paints one shape in layers on each OnPaint: the shadow first, then the fill (gradient or solid),
' an optional texture or hatch, the border and the caption last. All the layers use one bounds
' rectangle, so they line up. The five option objects can be replaced through their setters, which
' move the PropertyChanged handler from the old object to the new one. As a result, only the
' current objects trigger repaints. When CaptureMouse is False, WndProc lets mouse input pass
' through the control to whatever lies under it.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

''' <summary>
''' A control that draws one shape (ellipse, rectangle or rounded rectangle) filled with a
''' colour or a gradient, optionally overlaid with a texture or hatch, with a border, a shadow
''' to the bottom right and a caption. The option objects may be changed in place
''' (for example GradiantOptions.StartColor); the control repaints when they change.
''' </summary>
Public Class ShapeEx
    Inherits Control

    ''' <summary>
    ''' Initial values match the DefaultValue attributes below, so the designer does not write them
    ''' out for an unchanged control.
    ''' </summary>
    Private _shape As Shapes = Shapes.Ellipse
    Private _fillColor As Color = Color.Gray
    ''' <summary>
    ''' The alpha is applied to the fill colours only; the shadow, hatch, texture and border keep
    ''' their own opacity.
    ''' </summary>
    Private _alphaBlend As Byte = 255
    Private _drawGradiant As Boolean = True
    Private _drawTexture As Boolean
    Private _backgroundTexture As Image
    Private _captureMouse As Boolean = True
    Private _smoothMode As SmoothingMode = SmoothingMode.AntiAlias
    Private _borderOptions As BorderProperties
    Private _gradiantOptions As GradiantProperties
    Private _hatchOptions As HatchProperties
    Private _shadowOptions As ShadowProperties
    Private _textOptions As TextProperties

    Public Sub New()
        ' UserPaint, AllPaintingInWmPaint and OptimizedDoubleBuffer keep painting flicker-free.
        ' ResizeRedraw is needed because the bounds depend on Width and Height.
        ' SupportsTransparentBackColor must be set before BackColor can be Transparent on the next
        ' line.
        SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint Or _
                 ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        BackColor = Color.Transparent
        ' The option objects are assigned through the properties, not the fields, so each one gets
        ' its PropertyChanged handler attached. A shadow width of 0 means no shadow by default.
        BorderOptions = New BorderProperties(1, Color.Silver, False, DashStyle.Solid, Border3DStyle.Flat, Color.Empty, Color.Empty, LinearGradientMode.Horizontal)
        GradiantOptions = New GradiantProperties(Color.WhiteSmoke, Color.Gray, LinearGradientMode.ForwardDiagonal)
        HatchOptions = New HatchProperties(Color.Empty, Color.Transparent, HatchStyle.Horizontal)
        ShadowOptions = New ShadowProperties(Color.DarkGray, Shadowpositions.BottomRight, 0)
        ' The caption's font is the control's Font at construction; a later change of Font does
        ' not update it.
        TextOptions = New TextProperties("", Font, Color.Black, ContentAlignment.TopCenter)
    End Sub

#Region "Properties"
    <Category("Shape"), DefaultValue(Shapes.Ellipse)> _
    Public Property Shape() As Shapes
        Get
            Return _shape
        End Get
        Set(ByVal value As Shapes)
            _shape = value
            Invalidate()
        End Set
    End Property

    <Category("Shape")> _
    Public Property FillColor() As Color
        Get
            Return _fillColor
        End Get
        Set(ByVal value As Color)
            _fillColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>Opacity (0-255) of the fill.</summary>
    <Category("Shape"), DefaultValue(GetType(Byte), "255")> _
    Public Property AlphaBlend() As Byte
        Get
            Return _alphaBlend
        End Get
        Set(ByVal value As Byte)
            _alphaBlend = value
            Invalidate()
        End Set
    End Property

    ''' <summary>True fills with GradiantOptions, False with FillColor.</summary>
    <Category("Shape"), DefaultValue(True)> _
    Public Property DrawGradiant() As Boolean
        Get
            Return _drawGradiant
        End Get
        Set(ByVal value As Boolean)
            _drawGradiant = value
            Invalidate()
        End Set
    End Property

    ''' <summary>True lays BackgroundTexture, or the hatch when there is no texture, over the fill.</summary>
    <Category("Shape"), DefaultValue(False)> _
    Public Property DrawTexture() As Boolean
        Get
            Return _drawTexture
        End Get
        Set(ByVal value As Boolean)
            _drawTexture = value
            Invalidate()
        End Set
    End Property

    <Category("Shape"), DefaultValue(GetType(Image), Nothing)> _
    Public Property BackgroundTexture() As Image
        Get
            Return _backgroundTexture
        End Get
        Set(ByVal value As Image)
            _backgroundTexture = value
            Invalidate()
        End Set
    End Property

    ''' <summary>False lets clicks and hovering pass through to the control underneath.</summary>
    <Category("Shape"), DefaultValue(True)> _
    Public Property CaptureMouse() As Boolean
        Get
            Return _captureMouse
        End Get
        Set(ByVal value As Boolean)
            ' No Invalidate is called here: this flag only changes hit testing in WndProc, not how
            ' the control looks.
            _captureMouse = value
        End Set
    End Property

    <Category("Shape"), DefaultValue(SmoothingMode.AntiAlias)> _
    Public Property SmoothMode() As SmoothingMode
        Get
            Return _smoothMode
        End Get
        Set(ByVal value As SmoothingMode)
            _smoothMode = value
            Invalidate()
        End Set
    End Property

    <Category("Shape"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Property BorderOptions() As BorderProperties
        Get
            Return _borderOptions
        End Get
        Set(ByVal value As BorderProperties)
            ' The handler is detached from the object being replaced; otherwise later edits to
            ' that object would still repaint this control.
            If _borderOptions IsNot Nothing Then RemoveHandler _borderOptions.PropertyChanged, AddressOf OptionsChanged
            _borderOptions = value
            If value IsNot Nothing Then AddHandler value.PropertyChanged, AddressOf OptionsChanged
            Invalidate()
        End Set
    End Property

    <Category("Shape"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Property GradiantOptions() As GradiantProperties
        Get
            Return _gradiantOptions
        End Get
        Set(ByVal value As GradiantProperties)
            If _gradiantOptions IsNot Nothing Then RemoveHandler _gradiantOptions.PropertyChanged, AddressOf OptionsChanged
            _gradiantOptions = value
            If value IsNot Nothing Then AddHandler value.PropertyChanged, AddressOf OptionsChanged
            Invalidate()
        End Set
    End Property

    <Category("Shape"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Property HatchOptions() As HatchProperties
        Get
            Return _hatchOptions
        End Get
        Set(ByVal value As HatchProperties)
            If _hatchOptions IsNot Nothing Then RemoveHandler _hatchOptions.PropertyChanged, AddressOf OptionsChanged
            _hatchOptions = value
            If value IsNot Nothing Then AddHandler value.PropertyChanged, AddressOf OptionsChanged
            Invalidate()
        End Set
    End Property

    <Category("Shape"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Property ShadowOptions() As ShadowProperties
        Get
            Return _shadowOptions
        End Get
        Set(ByVal value As ShadowProperties)
            If _shadowOptions IsNot Nothing Then RemoveHandler _shadowOptions.PropertyChanged, AddressOf OptionsChanged
            _shadowOptions = value
            If value IsNot Nothing Then AddHandler value.PropertyChanged, AddressOf OptionsChanged
            Invalidate()
        End Set
    End Property

    <Category("Shape"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Property TextOptions() As TextProperties
        Get
            Return _textOptions
        End Get
        Set(ByVal value As TextProperties)
            If _textOptions IsNot Nothing Then RemoveHandler _textOptions.PropertyChanged, AddressOf OptionsChanged
            _textOptions = value
            If value IsNot Nothing Then AddHandler value.PropertyChanged, AddressOf OptionsChanged
            Invalidate()
        End Set
    End Property
#End Region

    ''' <summary>
    ''' A single handler shared by all five option objects.
    ''' </summary>
    Private Sub OptionsChanged()
        Invalidate()
    End Sub

    ''' <summary>
    ''' The outline of the shape inside bounds. A shadow takes a strip of the control, at most a
    ''' quarter of its shorter side, so that small LEDs keep most of their area.
    ''' </summary>
    Private Function GetShapePath(ByVal bounds As RectangleF) As GraphicsPath
        Dim path As New GraphicsPath()
        Select Case _shape
            Case Shapes.Rectangle
                path.AddRectangle(bounds)
            Case Shapes.RoundRectangle
                ' The corner diameter is half the shorter side. For bounds of 40 by 20, d is 10,
                ' so each corner is a quarter circle of radius 5. The four arcs run clockwise from
                ' the top-left corner at 180, 270, 0 and 90 degrees.
                Dim d As Single = Math.Min(bounds.Width, bounds.Height) / 2.0F
                ' Degenerate bounds fall back to a plain rectangle instead of building arcs of no
                ' size.
                If d <= 0 Then
                    path.AddRectangle(bounds)
                Else
                    path.AddArc(bounds.X, bounds.Y, d, d, 180, 90)
                    path.AddArc(bounds.Right - d, bounds.Y, d, d, 270, 90)
                    path.AddArc(bounds.Right - d, bounds.Bottom - d, d, d, 0, 90)
                    path.AddArc(bounds.X, bounds.Bottom - d, d, d, 90, 90)
                    path.CloseFigure()
                End If
            Case Else
                path.AddEllipse(bounds)
        End Select
        Return path
    End Function

    Private Function ShadowOffset() As Integer
        ' No options, or a width of zero or less, means no shadow and no space reserved for one.
        If _shadowOptions Is Nothing OrElse _shadowOptions.ShadowWidth <= 0 Then Return 0
        ' The offset is capped at a quarter of the shorter side. For example, a ShadowWidth of 10
        ' on a 24 by 30 control gives Min(10, 24 \ 4) = 6.
        Return Math.Min(CInt(_shadowOptions.ShadowWidth), Math.Min(Width, Height) \ 4)
    End Function

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics
        g.SmoothingMode = _smoothMode
        ' The pen width is clamped to at least 0, and it is 0 when there are no border options. A
        ' later test of penWidth > 0 therefore also guarantees that _borderOptions is set.
        Dim penWidth As Single = If(_borderOptions Is Nothing, 0, Math.Max(0, CInt(_borderOptions.BorderWidth)))
        Dim offset As Integer = ShadowOffset()
        ' The bounds are inset by half the pen width, because a stroke is centred on the path.
        ' They are then shrunk by the shadow offset and by 1 so the right and bottom edge stays
        ' visible. For a 50 by 50 control with pen 2 and offset 4: X = Y = 1 and W = H = 50 - 4 -
        ' 2 - 1 = 43.
        Dim bounds As New RectangleF(penWidth / 2.0F, penWidth / 2.0F, Width - offset - penWidth - 1, Height - offset - penWidth - 1)
        ' If the control is too small for the shape, nothing is drawn at all, the caption
        ' included.
        If bounds.Width <= 0 OrElse bounds.Height <= 0 Then Return

        ' The shadow is the same outline moved down and right by the offset. It is painted first
        ' so the shape covers all of it except the visible strip.
        If offset > 0 Then
            Dim shadowBounds As RectangleF = bounds
            shadowBounds.Offset(offset, offset)
            Using shadowPath As GraphicsPath = GetShapePath(shadowBounds), shadowBrush As New SolidBrush(_shadowOptions.ShadowColor)
                g.FillPath(shadowBrush, shadowPath)
            End Using
        End If

        Using path As GraphicsPath = GetShapePath(bounds)
            Dim fill As Brush
            ' A gradient needs both DrawGradiant and GradiantOptions; otherwise the fill is solid
            ' FillColor.
            If _drawGradiant AndAlso _gradiantOptions IsNot Nothing Then
                ' Color.FromArgb replaces each colour's own alpha with AlphaBlend. The gradient
                ' spans exactly the shape's bounds.
                fill = New LinearGradientBrush(bounds, Color.FromArgb(_alphaBlend, _gradiantOptions.StartColor), _
                                               Color.FromArgb(_alphaBlend, _gradiantOptions.EndColor), _gradiantOptions.GradiantStyle)
            Else
                fill = New SolidBrush(Color.FromArgb(_alphaBlend, _fillColor))
            End If
            Using fill
                g.FillPath(fill, path)
            End Using

            ' The texture is laid over the fill and takes precedence over the hatch: the hatch is
            ' drawn only when there is no BackgroundTexture.
            If _drawTexture Then
                If _backgroundTexture IsNot Nothing Then
                    Using tb As New TextureBrush(_backgroundTexture)
                        g.FillPath(tb, path)
                    End Using
                ElseIf _hatchOptions IsNot Nothing Then
                    Using hb As New HatchBrush(_hatchOptions.HatchStyle, _hatchOptions.PenColor, _hatchOptions.BackColor)
                        g.FillPath(hb, path)
                    End Using
                End If
            End If

            ' The border is stroked on the same path, after the fill, so it sits on top of the
            ' fill and any texture.
            If penWidth > 0 Then
                Dim pen As Pen
                If _borderOptions.GradiantBorder Then
                    pen = New Pen(New LinearGradientBrush(bounds, _borderOptions.GradiantStartColor, _borderOptions.GradiantEndColor, _borderOptions.GradiantMode), penWidth)
                Else
                    pen = New Pen(_borderOptions.BorderColor, penWidth)
                End If
                Using pen
                    ' The dash style applies to both solid and gradient pens.
                    pen.DashStyle = _borderOptions.DashStyle
                    g.DrawPath(pen, path)
                End Using
                ' The 3D frame is drawn over the stroked outline, using bounds rounded to whole
                ' pixels.
                If _shape = Shapes.Rectangle AndAlso _borderOptions.Border3DStyle <> Border3DStyle.Flat Then
                    ControlPaint.DrawBorder3D(g, Rectangle.Round(bounds), _borderOptions.Border3DStyle)
                End If
            End If
        End Using

        ' The caption is drawn last, inside the shape bounds and not over the shadow strip.
        If _textOptions IsNot Nothing AndAlso Not String.IsNullOrEmpty(_textOptions.Text) Then
            Using sf As New StringFormat(), textBrush As New SolidBrush(_textOptions.TextColor)
                Dim a As Integer = CInt(_textOptions.TextAlignment)
                ' ContentAlignment uses one bit per cell: 0x1, 0x2, 0x4 for the top row, 0x10,
                ' 0x20, 0x40 for the middle and 0x100, 0x200, 0x400 for the bottom. The masks
                ' 0x444 and 0x222 pick the right and centre columns. For example, MiddleRight
                ' (0x40) gives Far.
                sf.Alignment = If((a And &H444) <> 0, StringAlignment.Far, If((a And &H222) <> 0, StringAlignment.Center, StringAlignment.Near))
                ' The row follows from the magnitude. MiddleRight (0x40) is at least 0x10 but
                ' below 0x100, so it is centred vertically.
                sf.LineAlignment = If(a >= &H100, StringAlignment.Far, If(a >= &H10, StringAlignment.Center, StringAlignment.Near))
                ' If TextFont is Nothing, the control's own Font is used.
                g.DrawString(_textOptions.Text, If(_textOptions.TextFont, Font), textBrush, bounds, sf)
            End Using
        End If
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' WM_NCHITTEST answered with HTTRANSPARENT passes the mouse to the window underneath.
        If Not DesignMode AndAlso Not _captureMouse AndAlso m.Msg = &H84 Then
            m.Result = New IntPtr(-1)
            Exit Sub
        End If
        MyBase.WndProc(m)
    End Sub
End Class
