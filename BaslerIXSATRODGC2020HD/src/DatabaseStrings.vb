Imports Basler.IXSATRO.DataLibrary

''' <summary>
''' Turns the string IDs held in the device database into display text. The texts are the rows of
''' the database's Strings table (EnglishStringID, English), looked up through MLString so that a
''' translation, where one exists, replaces the English text.
''' </summary>
Public Class DatabaseStrings
    Implements IDatabaseStrings

    Private _texts As Dictionary(Of Integer, String)
    Private _databaseNamenPath As String = String.Empty

    ''' <summary>
    ''' The device database the texts are read from; the table is read again on the next lookup.
    ''' </summary>
    Friend Property DatabaseNamenPath As String
        Get
            Return _databaseNamenPath
        End Get
        Set(value As String)
            If value <> _databaseNamenPath Then _texts = Nothing
            _databaseNamenPath = value
        End Set
    End Property

    ''' <summary>
    ''' Unknown IDs return "**ERROR**", the same marker GetComboProgramDataString uses for failure.
    ''' </summary>
    Public Function GetMLString(ByVal stringID As Integer) As String Implements IDatabaseStrings.GetMLString
        Dim text As String = Nothing
        If Not Texts.TryGetValue(stringID, text) Then Return "**ERROR**"
        Return MLString.ml_string(stringID, text)
    End Function

    ''' <summary>
    ''' The text of stringID is a comma list of string IDs, one per combo entry; an entry of -999
    ''' takes the entry at the same position in comboProgramData (user program strings).
    ''' </summary>
    Public Function GetComboProgramDataString(ByVal stringID As Integer, ByVal comboProgramData As String) As String Implements IDatabaseStrings.GetComboProgramDataString
        Dim idList As String = Nothing
        If Not Texts.TryGetValue(stringID, idList) Then Return "**ERROR**"

        Dim ids() As String = idList.Split(","c)
        Dim programStrings() As String = If(comboProgramData, String.Empty).Split(","c)
        Dim entries As New List(Of String)
        For i As Integer = 0 To ids.Length - 1
            Dim id As Integer
            If Not Integer.TryParse(ids(i).Trim(), id) Then Return "**ERROR**"
            If id = -999 Then
                entries.Add(If(i < programStrings.Length, programStrings(i), String.Empty))
            Else
                entries.Add(GetMLString(id))
            End If
        Next
        Return String.Join(",", entries)
    End Function

    Private ReadOnly Property Texts As Dictionary(Of Integer, String)
        Get
            If _texts Is Nothing Then
                Dim loaded As New Dictionary(Of Integer, String)
                If Not String.IsNullOrEmpty(_databaseNamenPath) Then
                    Using db As New MainDatabase(_databaseNamenPath)
                        Using rs As IDataReader = db.ReadData(db.ReadFieldsFromTableWhereCommand(New String() {"EnglishStringID", "English"}, "Strings", "EnglishStringID >= 0"))
                            While rs.Read()
                                loaded(CInt(rs("EnglishStringID"))) = CStr(rs("English"))
                            End While
                        End Using
                    End Using
                End If
                _texts = loaded
            End If
            Return _texts
        End Get
    End Property

End Class
