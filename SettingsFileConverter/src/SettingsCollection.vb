''' <summary>
''' The settings of a data file by name, in the order they were read.
''' </summary>
<Serializable> Public Class SettingsCollection

#Region " Properties "

    Public ReadOnly Property SettingItems() As ICollection
        Get
            Return _list.Values
        End Get
    End Property

#End Region 'Properties

#Region " Methods "

    ''' <summary>
    ''' A setting name already in the collection throws.
    ''' </summary>
    Public Sub Add(ByVal name As String, ByVal data As String)
        _list.Add(name, New SettingItem With {.Name = name, .Data = data})
    End Sub

#End Region 'Methods

#Region " Nested Types "

    <Serializable> Public Class SettingItem
        Public Property Name() As String = String.Empty
        Public Property Data() As String = String.Empty
    End Class

#End Region 'Nested Types

#Region " Fields "

    Private ReadOnly _list As New Dictionary(Of String, SettingItem)

#End Region 'Fields

End Class
