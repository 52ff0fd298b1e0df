' Holds a box number and name together with an ArrayList of levels. The list is created with the
' object and exposed read-only, so callers add or remove entries in place but cannot replace the
' list itself.
Imports System.Math

Namespace LogicCompilerOrg2020

    Public Class PLLevel
        Private _boxNumber As Integer
        Private _boxName As String
        Private _levels As New ArrayList

        Public Property BoxNumber() As Integer
            Get
                Return _boxNumber
            End Get
            Set(ByVal Value As Integer)
                _boxNumber = Value
            End Set
        End Property
        Public Property BoxName() As String
            Get
                Return _boxName
            End Get
            Set(ByVal Value As String)
                _boxName = Value
            End Set
        End Property
        Public ReadOnly Property Levels() As ArrayList
            Get
                Return _levels
            End Get
        End Property

    End Class
End Namespace
