' Holds two keyed lookup tables for settings, with constants naming particular setting keys nested
' in the first. SettingKeyCollection wraps a DictionaryBase keyed by setting key and stores key,
' object ID and setting name together; its indexer returns Nothing for an unknown key.
' SettingNameCollection is a generic dictionary keyed by setting name whose entries also carry a
' group number; its indexer throws for an unknown key. In both, the indexer setter only replaces
' existing entries, so new entries must go through Add.
Option Explicit On
Option Strict On

<Serializable()> Public Class SettingKeyCollection
    Inherits Collections.DictionaryBase

    ''' <summary>
    ''' Serializable record; Add fills all three properties and stores the record under its own Key
    ''' value.
    ''' </summary>
    <Serializable()> Public Class SettingKey
        Public Property Key() As String
            Get
                Return _settingKey
            End Get
            Set(ByVal value As String)
                _settingKey = value
            End Set
        End Property
        Public Property SettingName() As String
            Get
                Return _settingName
            End Get
            Set(ByVal value As String)
                _settingName = value
            End Set
        End Property
        Public Property ObjectId() As String
            Get
                Return _objectId
            End Get
            Set(ByVal value As String)
                _objectId = value
            End Set
        End Property
        Private _settingName As String
        Private _settingKey As String
        Private _objectId As String

    End Class

    ' See Section 4.9 of Performance and Class Library Design Guidelines for .Net Fremawork
    Default Public Property Item(ByVal key As String) As SettingKeyCollection.SettingKey
        Get
            ' A missing key gives Nothing instead of an exception, so callers must check the
            ' result or call ContainsKey first.
            If Dictionary.Contains(key) Then
                Return CType(Dictionary(key), SettingKeyCollection.SettingKey)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As SettingKeyCollection.SettingKey)
            ' The setter can only replace an entry; an unknown key throws an Exception naming that
            ' key rather than adding it.
            If Dictionary.Contains(key) Then
                Try
                    Dictionary(key) = value
                Catch ex As Exception
                    Throw ex
                End Try
            Else
                Throw New Exception(String.Format(MLString.ml_string(581, "Key '{0}' does not exist in SettingKeyCollection."), key))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns the dictionary's live collection of SettingKey values; since DictionaryBase is
    ''' backed by a hashtable, their order is not defined.
    ''' </summary>
    Public ReadOnly Property SettingKeyItems() As Collections.ICollection
        Get
            Return Dictionary.Values
        End Get
    End Property

    ''' <summary>
    ''' Key becomes the dictionary key; a duplicate key makes the underlying Add throw and leaves
    ''' the existing entry in place.
    ''' </summary>
    Sub Add(ByVal key As String, ByVal objectId As String, ByVal settingName As String)
        Dim setting = New SettingKeyCollection.SettingKey
        setting.Key = key
        setting.ObjectId = objectId
        setting.SettingName = settingName
        Dictionary.Add(setting.Key, setting)
        setting = Nothing
    End Sub

    Public Function ContainsKey(ByVal key As String) As Boolean
        Return Dictionary.Contains(key)
    End Function

    ''' <summary>
    ''' Keys of the DGC-2020HD generator and 87G connection settings its tap calculation reads.
    ''' </summary>
    Public NotInheritable Class ControlConfig
        ''' <summary>
        ''' Key strings in the same text form Add stores, so they can be passed directly to Item and
        ''' ContainsKey.
        ''' </summary>
        Public Const GeneratorPTConnection_KVLineToLine_VT As String = "501000005"
        Public Const GeneratorCTConnection_GenCTConnectionMode_CT As String = "502000014"
        Public Const GeneratorCTConnection_GenCTConnectionMode_Diff As String = "502000013"
        Public Const Diff_PTConnection_KV_VT As String = "500000018"
        Public Const Diff_CTConnect_Connection_CT As String = "502000314"
        Public Const Diff_CTConnect_Diff As String = "502000313"
    End Class

    ''' <summary>
    ''' Keys of the DGC-2020HD tap settings its tap calculation writes.
    ''' </summary>
    Public NotInheritable Class OverCurrent
        ''' <summary>
        ''' Matched as exact strings, so they only find entries whose stored key text is identical.
        ''' </summary>
        Public Const PhaseOC_NV_TapGen As String = "502000010"
        Public Const PhaseOC_NV_Tap87G As String = "502000310"
    End Class
End Class


<Serializable()> Public Class SettingNameCollection
    Inherits Generic.Dictionary(Of String, SettingNameCollection.SettingName)

    ''' <summary>
    ''' Name and SettingName read and write the same field, so setting either one changes both; Add
    ''' sets it through Name, which is also the dictionary key.
    ''' </summary>
    <Serializable()> Public Class SettingName
        Public Property Name() As String
            Get
                Return _SettingName
            End Get
            Set(ByVal value As String)
                _SettingName = value
            End Set
        End Property
        Public Property SettingKey() As String
            Get
                Return _SettingKey
            End Get
            Set(ByVal value As String)
                _SettingKey = value
            End Set
        End Property
        Public Property ObjectId() As String
            Get
                Return _ObjectId
            End Get
            Set(ByVal value As String)
                _ObjectId = value
            End Set
        End Property
        Public Property GroupNumber() As Integer
            Get
                Return _GroupNumber
            End Get
            Set(ByVal value As Integer)
                _GroupNumber = value
            End Set
        End Property

        ''' <summary>The name under the name BaslerIXSATRODECS250's element-attribute helper reads.</summary>
        Public Property SettingName() As String
            Get
                Return _SettingName
            End Get
            Set(ByVal value As String)
                _SettingName = value
            End Set
        End Property

        Private _SettingName As String
        Private _SettingKey As String
        Private _ObjectId As String
        Private _GroupNumber As Integer

    End Class

    ' See Section 4.9 of Performance and Class Library Design Guidelines for .Net Fremawork
    Default Public Overloads Property Item(ByVal key As String) As SettingNameCollection.SettingName
        Get
            ' TryGetValue performs a single lookup; an unknown key throws, unlike
            ' SettingKeyCollection, which returns Nothing.
            Dim value As SettingNameCollection.SettingName = Nothing
            If Me.TryGetValue(key, value) Then
                Return CType(value, SettingNameCollection.SettingName)
            End If
            Throw New Exception(String.Format(MLString.ml_string(582, "Key '{0}' does not exist in SettingNameCollection."), key))
        End Get

        Set(ByVal value As SettingNameCollection.SettingName)
            Dim name As SettingNameCollection.SettingName = Nothing
            ' Existing keys are overwritten through the base indexer; missing keys throw, so this
            ' setter never adds an entry.
            If Me.TryGetValue(key, name) Then
                MyBase.Item(key) = value
            Else
                Throw New Exception(String.Format(MLString.ml_string(582, "Key '{0}' does not exist in SettingNameCollection."), key))
            End If
        End Set
    End Property
    ''' <summary>
    ''' Entries are keyed by name, and groupNUmber defaults to -1 when omitted. A duplicate name
    ''' makes Dictionary.Add throw ArgumentException.
    ''' </summary>
    Overloads Sub Add(ByVal name As String, ByVal key As String, ByVal objectId As String, Optional ByVal groupNUmber As Integer = -1)
        Dim settingName = New SettingNameCollection.SettingName
        settingName.Name = name
        settingName.SettingKey = key
        settingName.ObjectId = objectId
        settingName.GroupNumber = groupNUmber
        MyBase.Add(settingName.Name, settingName)
    End Sub

End Class
