' Supplies the IMeterView members for an otherwise empty meter view, reading the control table
' from the base class and keeping resizing rules in a field of its own.
Imports Basler.IXSATRO.AutoGenLibrary
Imports Basler.IXSATRO.MainLibrary

Partial Public Class BlankMeterView
    Implements IMeterView
#Region "Private variables"

    ''' <summary>
    ''' Created empty with the instance, so the getter returns a collection even if no rules are
    ''' ever assigned.
    ''' </summary>
    Private _resizingrules As New ResizingRulesCollection

#End Region

#Region "Propertes"

#Region "Public Propertes"

    Public ReadOnly Property ControlTable() As ControlTable Implements IMeterView.ControlTable
        Get
            Return MyBase.ControlTable
        End Get
    End Property

    Public Property ResizingRules() As ResizingRulesCollection Implements IMeterView.ResizingRules
        Get
            Return _resizingrules
        End Get
        Set(ByVal Value As ResizingRulesCollection)
            _resizingrules = Value
        End Set
    End Property


#End Region

#End Region

#Region "Public Functions and Sub's"

#End Region
End Class
