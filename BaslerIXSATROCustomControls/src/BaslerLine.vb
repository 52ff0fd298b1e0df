' A user control that draws a single vertical or horizontal line, optionally with arrowheads at
' both ends, in its fore colour. DrawLine draws on a Graphics from CreateGraphics and is called
' from OnPaint, OnResize, colour changes and every property setter. DrawLine also sets the
' control's size from the line length and pen width, while OnResize derives the length from the
' size, so the two stay consistent. With arrows, the line is 9 pixels shorter than the control
' along its length.
Imports System.ComponentModel

Public Class BaslerLine

    ''' <summary>
    ''' Logger for GDI+ failures caught in DrawLine.
    ''' </summary>
    Private ReadOnly log As Basler.TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.CustomControl")

    'Required for designer
    Public Sub New()
        MyBase.New()

        'This call is required for designer
        InitializeComponent()

        'Add any initialization after the InitializeComponent() statement
    End Sub

#Region "Private Class Level Variables"
    Private _isHorizontal As Boolean = False
    ''' <summary>
    ''' Line length in pixels, excluding the 9-pixel arrow margin; OnResize overwrites it from the
    ''' control's size.
    ''' </summary>
    Private _length As Integer = 100
    Private _penWidth As Single = 1.0F
    Private _showArrows As Boolean = False
#End Region

#Region "Basler Custom Properties"
    <Category("Basler Properties"), _
     Description("Set True if the line is to be a horizontal line."), _
     DefaultValue(False)> _
    Public Property IsHorizontal() As Boolean
        Get
            Return (_isHorizontal)
        End Get
        Set(ByVal Value As Boolean)
            _isHorizontal = Value
            DrawLine()
        End Set
    End Property

    <Category("Basler Properties"), _
     Description("Length of the line."), _
     DefaultValue(100)> _
    Public Property Length() As Integer
        Get
            Return _length
        End Get
        Set(ByVal Value As Integer)
            ' DrawLine resizes the control to fit this length, which raises OnResize. That
            ' recomputes the same length from the new size, so the value stands.
            _length = Value
            DrawLine()
        End Set
    End Property

    <Category("Basler Properties"), _
     Description("Pen width for the line."), _
     DefaultValue(1)> _
    Public Property PenWidth() As Single
        Get
            Return _penWidth
        End Get
        Set(ByVal Value As Single)
            _penWidth = Value
            DrawLine()
        End Set
    End Property

    <Category("Basler Properties"), _
     Description("Set True to display arrows at each end of the line."), _
     DefaultValue(False)> _
    Public Property ShowArrows() As Boolean
        Get
            Return _showArrows
        End Get
        Set(ByVal Value As Boolean)
            _showArrows = Value
            DrawLine()
        End Set
    End Property

#End Region


#Region "TabIndex Property"
    ''' <summary>
    ''' We hide the TabIndex property in the designer.
    ''' </summary>
    <Browsable(False), EditorBrowsable(EditorBrowsableState.Never)> _
    Public Overloads Property TabIndex() As Integer
        Get
            ' The value still lives on the base control; this only hides it from the designer and
            ' IntelliSense.
            Return MyBase.TabIndex
        End Get
        Set(ByVal value As Integer)
            MyBase.TabIndex = value
        End Set
    End Property

#End Region

#Region "Overrides"

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Draws on its own Graphics instead of e.Graphics, and MyBase.OnPaint isn't called, so the
        ' Paint event isn't raised for this control.
        DrawLine()
    End Sub

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        ' Example: a horizontal line with arrows and Width 109 gives _length 100. DrawLine then
        ' sets Width back to 109, so a resize settles instead of growing.
        If _isHorizontal Then
            If ShowArrows Then
                _length = Me.Width - 9
            Else
                _length = Me.Width
            End If
        Else
            If ShowArrows Then
                _length = Me.Height - 9
            Else
                _length = Me.Height
            End If
        End If
        DrawLine()
        MyBase.OnResize(e)
    End Sub
#End Region


    Private Sub BaslerLine_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.BackColorChanged
        DrawLine()
    End Sub

    Private Sub BaslerLine_ForeColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ForeColorChanged
        DrawLine()
    End Sub

    Private Sub DrawLine()
        Try
            Using thePen As New Pen(Me.ForeColor, _penWidth)
                ' The colour is picked on each draw, so a disabled control's line turns the system
                ' gray-text colour on its next paint.
                If Me.Enabled = False Then thePen.Color = SystemColors.GrayText
                Using theGraphics As Graphics = Me.CreateGraphics
                    ' Clearing first removes the previous line and arrowheads, since the control's
                    ' size and the line's position can change between draws.
                    theGraphics.Clear(Me.BackColor)
                    ' Implicit Single-to-Integer conversion rounds to even. Pen width 1 gives siz
                    ' 1 and siz_div_2 = CInt(0.5) = 0, so a thin line sits at pixel 0; pen width 3
                    ' gives 3 and 2.
                    Dim siz As Integer = _penWidth
                    Dim siz_div_2 As Integer = _penWidth / 2.0F
                    If (_isHorizontal = False) Then
                        If ShowArrows Then
                            ' With arrows, a 4-pixel margin surrounds the shaft: pen width 1 and
                            ' length 100 draw at x = 5 from y 4 to 104, in a 10 x 109 control.
                            theGraphics.DrawLine(thePen, siz + 4, 4, siz + 4, _length + 4)

                            Me.Size = New Size(siz + 9, _length + 9)

                            ' mid is half the width, 5 here, and also serves as the arrowhead
                            ' depth. The top head runs from (5, 1) to (1, 5) and (9, 5), and the
                            ' bottom head from (5, 108) to (1, 104) and (9, 104).
                            Dim mid As Integer = Me.Width / 2
                            Dim left As Integer = 1
                            Dim right As Integer = Me.Width - 1

                            Dim top As Integer = 1
                            Dim bottom As Integer = Me.Height - 1
                            theGraphics.DrawLine(thePen, mid, top, left, mid)
                            theGraphics.DrawLine(thePen, mid, top, right, mid)

                            theGraphics.DrawLine(thePen, mid, bottom, left, bottom - mid + 1)
                            theGraphics.DrawLine(thePen, mid, bottom, right, bottom - mid + 1)
                        Else
                            theGraphics.DrawLine(thePen, siz_div_2, 0, siz_div_2, _length)
                            ' Without arrows, the control is exactly the pen width wide and the
                            ' line length tall.
                            Me.Size = New Size(siz, _length)
                        End If
                    Else
                        If ShowArrows Then
                            ' Horizontal arrows mirror the vertical case with x and y swapped; mid
                            ' is half the height, so each head reaches back half the control's
                            ' height.
                            theGraphics.DrawLine(thePen, 4, siz + 4, _length + 4, siz + 4)

                            Me.Size = New Size(_length + 9, siz + 9)

                            Dim mid As Integer = Me.Height / 2
                            Dim left As Integer = 1
                            Dim right As Integer = Me.Width - 1

                            Dim top As Integer = 1
                            Dim bottom As Integer = Me.Height - 1
                            theGraphics.DrawLine(thePen, left, mid, mid, top)
                            theGraphics.DrawLine(thePen, left, mid, mid, bottom)

                            theGraphics.DrawLine(thePen, right, mid, right - mid + 1, top)
                            theGraphics.DrawLine(thePen, right, mid, right - mid + 1, bottom)
                        Else
                            theGraphics.DrawLine(thePen, 0, siz_div_2, _length, siz_div_2)
                            Me.Size = New Size(_length, siz)
                        End If
                    End If
                End Using
            End Using
        Catch ex As System.Runtime.InteropServices.ExternalException
            ' Only ExternalException, the type GDI+ failures surface as, is logged and swallowed;
            ' other exceptions reach the caller.
            log.Warn(ex)
        End Try
    End Sub

End Class
