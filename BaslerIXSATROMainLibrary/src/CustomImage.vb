Imports System.ComponentModel
Imports System.Drawing

''' <summary>
''' Container for customized images to be used by the IXSATROPlus® HMI Designer tool.
''' </summary>
Public Class CustomImage
    ''' <summary>
    ''' Both fields start as Nothing because the constructor sets nothing. This class never disposes
    ''' the image, so its creator owns that lifetime.
    ''' </summary>
    Private _pic As Drawing.Image
    Private _description As String

    ''' <summary>
    ''' Creates an instance on the CustomImage class.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Gets or sets the customized image.
    ''' </summary>
    ''' <value>The customized image file to contain the image.</value>
    ''' <returns>an image file</returns>
    Public Property Image() As Drawing.Image
        Get
            Return _pic
        End Get
        Set(ByVal value As Drawing.Image)
            ' The image object is stored as given, not copied.
            _pic = value
        End Set
    End Property


    ''' <summary>
    ''' Gets or sets the unique name of the customized image.
    ''' </summary>
    ''' <value>A string containing the unique name of the customized image.</value>
    ''' <returns>The name of the customized image.</returns>
    Public Property Description() As String
        Get
            Return _description
        End Get
        Set(ByVal value As String)
            _description = value
        End Set
    End Property
End Class
