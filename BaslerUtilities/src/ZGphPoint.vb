' Holds a mutable two-dimensional point with Single coordinates and an optional label, exposed
' through IGraphPoint. Each constructor stores its numbers through the X and Y setters, and Copy
' builds a separate point with the same values.
Imports ZedGraph

Public Class ZGphPoint
    Implements IGraphPoint

    Private _X As Single
    Private _Y As Single
    Private _Label As String

    Public Sub New(x As Single, y As Single)
        Me.X = x
        Me.Y = y
    End Sub

    Public Sub New(x As Double, y As Double)
        ' Double input is narrowed to Single, which keeps only about seven significant digits.
        Me.X = CSng(x)
        Me.Y = CSng(y)
    End Sub

    Public Sub New(x As Integer, y As Integer)
        ' Integers above 16777216 cannot all be held exactly as Single; 16777217 becomes 16777216.
        Me.X = x
        Me.Y = y
    End Sub

    ''' <summary>
    ''' X coordinate
    ''' </summary>
    Public Property X As Single Implements IGraphPoint.X
        Get
            Return Me._X
        End Get
        Set(value As Single)
            Me._X = value
        End Set
    End Property

    ''' <summary>
    '''  Y coordinate
    ''' </summary>
    Public Property Y As Single Implements IGraphPoint.Y
        Get
            Return Me._Y
        End Get
        Set(value As Single)
            Me._Y = value
        End Set
    End Property

    ''' <summary>
    '''  label for Y coordinate
    ''' </summary>
    ''' <remarks>is not used & stored only</remarks>
    Public Property Label As String Implements IGraphPoint.Label
        Get
            Return Me._Label
        End Get
        Set(value As String)
            Me._Label = value
        End Set
    End Property


    ''' <summary>
    ''' create and return copy of this
    ''' </summary>
    Public Function Copy() As ZGphPoint
        ' No constructor takes a label, so the initializer sets it afterwards.
        Return New ZGphPoint(Me.X, Me.Y) With {
            .Label = Me.Label
            }
    End Function

End Class
