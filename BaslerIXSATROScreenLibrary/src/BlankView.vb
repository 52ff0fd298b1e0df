' Gives an otherwise empty settings view its control table and resizing rules, reading the table
' from the base class and keeping the rules in a field that starts empty.
Imports Basler.IXSATRO.AutoGenLibrary
Imports Basler.IXSATRO.MainLibrary

Public Partial Class BlankView
    Implements ISettingsView

#Region "Private variables"

    Private _resizingrules As New ResizingRulesCollection

#End Region

#Region "Propertes"

#Region "Public Propertes"

    Public ReadOnly Property ControlTable() As ControlTable Implements IMainView.ControlTable
        Get
            Return MyBase.ControlTable
        End Get
    End Property

    Public Property ResizingRules() As ResizingRulesCollection Implements IMainView.ResizingRules
        Get
            Return _resizingrules
        End Get
        Set(ByVal Value As ResizingRulesCollection)
            ' Replaces the reference outright, so the collection created with the instance is
            ' dropped rather than merged with the new one.
            _resizingrules = Value
        End Set
    End Property


#End Region

#End Region

#Region "Public Functions and Sub's"

#End Region
End Class
