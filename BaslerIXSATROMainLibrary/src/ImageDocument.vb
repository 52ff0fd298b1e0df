Imports System.Drawing.Printing


''' <summary>
''' A document container that contains images, headers, footers, boolean
''' for saving, etc.
''' </summary>
Public Class ImageDocument
    Inherits PrintDocument

    ''' <summary>
    ''' The file name for saving
    ''' </summary>
    Private _fileName As String
    ''' <summary>
    ''' The header to be printed on top
    ''' </summary>
    Private _header As String
    ''' <summary>
    ''' The footer to be printed on the bottom
    ''' </summary>
    Private _footer As String
    ''' <summary>
    ''' TheText is an array of strings that contains text that should be printed
    ''' </summary>
    Private _text As String()
    ''' <summary>
    ''' The page number of this image
    ''' </summary>
    Private _pageNumber As Integer
    ''' <summary>
    ''' 1 big offset between images
    ''' </summary>
    Private _offset As Integer
    ''' <summary>
    ''' The images
    ''' </summary>
    Private _pics As CustomImage()

    ''' <summary>
    ''' Document file name property
    ''' </summary>
    Public Property FileName() As String
        Get
            Return Me._fileName
        End Get
        Set(ByVal value As String)
            Me._fileName = value

        End Set
    End Property

    ''' <summary>
    ''' Document header property
    ''' </summary>
    Public Property Header() As String
        Get
            Return Me._header
        End Get
        Set(ByVal value As String)
            Me._header = value
        End Set
    End Property

    ''' <summary>
    ''' Document footer property
    ''' </summary>
    Public Property Footer() As String
        Get
            Return Me._footer
        End Get
        Set(ByVal value As String)
            Me._footer = value
        End Set
    End Property

    ''' <summary>
    ''' Document text property
    ''' </summary>
    Public Property Text() As String()
        Get
            Return Me._text
        End Get
        Set(ByVal value As String())
            ' The caller's array itself is stored, and setting Nothing leaves Text as Nothing.
            Me._text = value
        End Set
    End Property

    ''' <summary>
    ''' Document images property
    ''' </summary>
    Public Property Images() As CustomImage()
        Get
            Return Me._pics
        End Get
        Set(ByVal value As CustomImage())
            ' The caller's array is stored by reference, so changes to its elements show
            ' through Images.
            Me._pics = value
        End Set
    End Property

    ''' <summary>
    ''' Document page number property
    ''' </summary>
    Public Property PageNumber() As Integer
        Get
            Return Me._pageNumber
        End Get
        Set(ByVal value As Integer)
            Me._pageNumber = value

        End Set
    End Property

    ''' <summary>
    ''' Document offset property
    ''' </summary>
    Public Property Offset() As Integer
        Get
            Return Me._offset
        End Get
        Set(ByVal value As Integer)
            Me._offset = value

        End Set
    End Property

    ''' <summary>
    ''' Document constructor with one image.
    ''' </summary>
    Public Sub New(ByVal pics As CustomImage())
        ' New String(-1) {} is a zero-length array, so Text is empty rather than Nothing.
        ' FileName, Header and Footer stay Nothing, and PageNumber and Offset stay 0, until
        ' they are set.
        Me._pics = pics
        Dim str As String() = New String(-1) {}
        Me._text = str
    End Sub

    ''' <summary>
    ''' Document constructor with text.
    ''' </summary>
    Public Sub New(ByVal pics As CustomImage(), ByVal text As String())
        ' Both arrays are stored by reference, not copied. Unlike the one-argument
        ' constructor, text may be Nothing here.
        Me._pics = pics
        Me._text = text
    End Sub
End Class
