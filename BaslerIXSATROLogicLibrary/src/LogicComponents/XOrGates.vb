' XNorGate and XOrGate are logic gates that differ only in the LogicGateType each passes to
' LogicGate, through the same three constructors: no argument, an XmlNode, and a testing flag.
Imports System.Xml
Imports Northwoods.Go
Imports Northwoods.Go.Layout
Imports Basler.IXSATRO.DataLibrary
Imports System.Runtime.Serialization.Formatters.Binary

Namespace LogicComponents

    ''' <summary>
    ''' Each constructor passes its argument unchanged to the matching LogicGate constructor, with
    ''' XNORGate as the gate type.
    ''' </summary>
    <Serializable()> _
    Public Class XNorGate
        Inherits LogicGate

#Region " Constructors"

        Public Sub New()
            MyBase.New(LogicGateType.XNORGate)
        End Sub

        Public Sub New(ByVal node As XmlNode)
            MyBase.New(LogicGateType.XNORGate, node)
        End Sub

        Public Sub New(ByVal testing As Boolean)
            MyBase.New(LogicGateType.XNORGate, testing)
        End Sub

#End Region

    End Class

    ''' <summary>
    ''' This class matches XNorGate except that it passes XORGate as the gate type.
    ''' </summary>
    <Serializable()> _
    Public Class XOrGate
        Inherits LogicGate

#Region " Constructors"

        Public Sub New()
            MyBase.New(LogicGateType.XORGate)
        End Sub

        Public Sub New(ByVal node As XmlNode)
            MyBase.New(LogicGateType.XORGate, node)
        End Sub

        Public Sub New(ByVal testing As Boolean)
            MyBase.New(LogicGateType.XORGate, testing)
        End Sub

#End Region

    End Class
End Namespace
