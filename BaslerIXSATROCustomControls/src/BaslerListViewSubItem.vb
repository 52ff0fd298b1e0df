''' <summary>
''' A list-view sub-item that carries one arbitrary object alongside its displayed text, read and
''' written through BaslerObject.
''' </summary>
Public Class BaslerListViewSubItem
    Inherits System.Windows.Forms.ListViewItem.ListViewSubItem

    Private _bObject As Object = Nothing

    Public Sub New()
        MyBase.New()

    End Sub

    Public Property BaslerObject() As Object
        Get
            Return _bObject
        End Get
        Set(ByVal Value As Object)
            _bObject = Value
        End Set
    End Property
End Class
