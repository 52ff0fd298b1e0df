' Holds one node's data for the compiler as public fields with no behaviour: name, part ID, port,
' box and layer, position, BPI and counter/timer number.
Imports System.Drawing

Namespace LogicCompilerOrg2020
''' <summary>
''' Values are positional: input is 0, output is 1 and ctNumber is 2.
''' </summary>
Public Enum portType
    input
    output
    ctNumber
End Enum
    Public Class Node3D
        Public NodeName As String
        Public NodePartId As Integer
        Public PortName As String
        Public boxnumber As Integer
        Public LayerNumber As Integer
        Public UpperLeft As Point
        Public IsFunctionBlock As Boolean
        Public InputPosition As Integer
        Public BPI As Integer
        Public CounterTimerNumber As Integer

 End Class

End Namespace
