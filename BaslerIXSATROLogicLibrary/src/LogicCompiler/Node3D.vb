Imports System.Drawing

Namespace LogicCompiler
''' <summary>
''' input is 0, output is 1 and ctNumber is 2. An enum with the same name in LogicCompilerOrg2020 is
''' a separate type.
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

        'Propogation is a large coeffeicent
        'indicating how far down the PL, to the right, we need to
        'place this node in relation to the others in the list 
        'that feed it
        Public PropogationCoeficient() As Long
    End Class

End Namespace
