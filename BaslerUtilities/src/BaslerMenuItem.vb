Imports System.Windows.Forms

''' ----- Class BaslerMenuItem -----
''' <summary>Basler's customized overlays of System.Windows.Forms.MenuItem.</summary>
' ------------------------------------------------------------
Public Class BaslerMenuItem
    Inherits MenuItem

#Region "Public Constructors"
    ''' ----- BaslerMenuItem Class Constructor -----
    ''' <summary>Creates a new, empty BaslerMenuItem.</summary>
    ' --------------------------
    Public Sub New()
    End Sub

    ''' ----- BaslerMenuItem Class Constructor -----
    ''' <summary>Creates a new BaslerMenuItem with a specified element.</summary>
    ''' <param name="text"></param>
    ''' <param name="tag"></param>
    ''' <param name="eventHandler"></param>
    ' --------------------------
    Public Sub New(ByVal text As String, ByVal tag As String, ByVal eventHandler As EventHandler)
        ' The base constructor sets the caption and wires eventHandler to Click.
        MyBase.New(text, eventHandler)

        ' The tag string is stored on the item, so a shared Click handler can read it back from
        ' the sender to tell items apart.
        Me.Tag = tag
    End Sub
#End Region

End Class
