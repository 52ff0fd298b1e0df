' A check box that paints itself (UserPaint) at a fixed size, and has a legend color and a legend
' width. Painting runs the base check box drawing first and then CustomPaint, so anything
' CustomPaint draws lands on top. Changing the text or LegendWidth turns AutoSize back on.
' SetRecalcFlag starts a 250 ms timer to defer a recalculation; its tick stops the timer, sets
' _recalc and invalidates, so the next paint sees the flag.
Option Strict On
Option Explicit On
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Partial Public Class BaslerCheckBoxWithLegend
    Inherits BaslerCheckBox

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.AutoSize = False
        Me.FlatStyle = FlatStyle.Standard
    End Sub

    Private _repaint As Boolean = True
    Private _legLoc As Point
    Private _inOnPaint As Boolean
    Private _CtrlSize As Size
    Private WithEvents _tmr As New Timer
    Private _recalc As Boolean
    Public Property LegendColor As Color = Color.Blue
    Dim _legendWidth As Integer = 24
    Private _inSizeChanged As Boolean
    ''' <summary>
    ''' Gets or sets the width of the legend.  Setting this sets
    ''' <see cref="AutoSize"/> to true.
    ''' </summary>
    ''' <returns>Value of LegendWidth.</returns>
    ''' <value>Value to set LegendWidth to.</value>
    Public Property LegendWidth() As Integer
        Get
            Return _legendWidth
        End Get
        Set(ByVal value As Integer)
            _legendWidth = value
            Me.AutoSize = True
        End Set
    End Property

#Region "Methods"
    Protected Overrides Sub OnPaint(ByVal pevent As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(pevent)
        Me.CustomPaint(pevent)
    End Sub
    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
        MyBase.OnTextChanged(e)
        Me.AutoSize = True
    End Sub

    Private Sub SetRecalcFlag()
        _tmr.Enabled = True
        _tmr.Interval = 250
    End Sub
#End Region

#Region "Timer"
    Private Sub _tmr_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tmr.Tick
        ' Disabling the timer first makes it fire once per SetRecalcFlag call instead of repeating
        ' every 250 ms.
        _tmr.Enabled = False
        _recalc = True
        Me.Invalidate()
    End Sub
#End Region
End Class
