' Offers a fixed list of datalog intervals from 5 to 12500 in steps of 5, using the same strings
' as both items and values. Initialize builds the lists once. The getters ignore context and
' return Nothing until Initialize has run.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.TracerX

Public Class DatalogInterval
    Inherits BaseCustomComboDataController

#Region "Private Members"

    Private _items As String()
    Private _values As String()

#End Region

    Public Overrides Sub Initialize(app As IApplication)
        ' The arrays are built before MyBase.Initialize runs.
        GenerateComboItems()
        MyBase.Initialize(app)
    End Sub

    Protected Overrides ReadOnly Property CustomComboKeyName() As String
        Get
            Return String.Empty
        End Get
    End Property

    Public Overrides Function GetComboBoxItems(Optional ByVal context As String = "") As String()
        ' The same array instance is returned on every call.
        Return _items
    End Function

    Public Overrides Function GetComboBoxValues(Optional ByVal context As String = "") As String()
        Return _values
    End Function


#Region "Private Methods"

    Private Sub GenerateComboItems()
        ' Range(1, 2500) times 5 gives "5", "10", … "12500", 2500 entries; the values below are
        ' identical.
        _items = (From x As Integer In Enumerable.Range(1, 2500)
                  Select CStr(x * 5)).ToArray()
        _values = (From x As Integer In Enumerable.Range(1, 2500)
                   Select CStr(x * 5)).ToArray()
    End Sub

#End Region

End Class
