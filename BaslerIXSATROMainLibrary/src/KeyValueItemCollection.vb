''' <summary>
''' A collection of information for creating XML files
''' </summary>
Public Class KeyValueItemCollection
    Inherits System.Collections.DictionaryBase
    ' <summary> Initialize the collection </summary>
    Public Sub New()
        MyBase.New()
    End Sub ' New 

    ''' <summary>
    ''' Access to collection items by key.
    ''' </summary>
    Default Public Property Item(ByVal key As String) As KeyValueItemCollection.KeyValueItem
        Get
            ' A missing key returns Nothing instead of throwing.
            If Dictionary.Contains(key) Then
                Return CType(Dictionary.Item(key), KeyValueItemCollection.KeyValueItem)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As KeyValueItemCollection.KeyValueItem)
            ' The setter only replaces an existing entry. An unknown key throws, so new
            ' entries must go through Add.
            If Dictionary.Contains(key) Then
                Try
                    Dictionary.Item(key) = value
                Catch ex As Exception
                    Throw ex
                End Try
            Else
                Throw New Exception(String.Format("Key '{0}' does not exist in DeviceUserCollection.", key))

            End If
        End Set
    End Property ' Item

    
    Public ReadOnly Property Items() As ICollection
        Get
            ' This is the dictionary's live Values collection, so it reflects later adds and
            ' replacements.
            Return (Dictionary.Values)
        End Get
    End Property

    ''' <summary>
    ''' Add item to the list.
    ''' </summary>
    Public Sub Add(ByVal key As String, ByVal settingKeys As String(), ByVal settingValues As String())
        Dim item As New KeyValueItemCollection.KeyValueItem
        item.Key = key
        item.SettingKeys = settingKeys
        item.SettingValues = settingValues
        ' Dictionary.Add throws on a duplicate key and on a Nothing key. The arrays are stored
        ' by reference, and clearing the local afterwards does not affect the stored item.
        Dictionary.Add(key, item)
        item = Nothing
    End Sub

    Public Sub Add(ByVal item As KeyValueItem)
        ' The item's Key at the time of adding becomes the dictionary key. Changing Key later
        ' does not move the entry.
        Dictionary.Add(item.Key, item)
    End Sub

    Public Function ContainsKey(ByVal key As String) As Boolean
        If Dictionary.Contains(key) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' A collection of information for creating XML files
    ''' </summary>
    Public Class KeyValueItem

        ''' <summary>
        ''' Obsolete, key for control name
        ''' </summary>
        Private _key As String
        ''' <summary>
        ''' Obsolete, key for control name
        ''' </summary>
        Public Property Key() As String
            Get
                Return Me._key

            End Get
            Set(ByVal value As String)
                Me._key = value

            End Set
        End Property
        ''' <summary>
        ''' Obsolete, setting keys for saving
        ''' </summary>
        Private _settingKeys As String()
        ''' <summary>
        ''' Obsolete, setting keys for saving
        ''' </summary>
        Public Property SettingKeys() As String()
            Get
                Return Me._settingKeys
            End Get
            Set(ByVal value As String())
                Me._settingKeys = value
            End Set
        End Property
        ''' <summary>
        ''' Obsolete, setting values for saving
        ''' </summary>
        Private _settingValues As String()
        ''' <summary>
        ''' Obsolete, setting values for saving
        ''' </summary>
        Public Property SettingValues() As String()
            Get
                Return Me._settingValues
            End Get
            Set(ByVal value As String())
                Me._settingValues = value
            End Set
        End Property
    End Class

End Class
