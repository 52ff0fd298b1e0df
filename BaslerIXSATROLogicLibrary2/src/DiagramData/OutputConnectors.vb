' Holds a diagram's output connectors keyed by output ID, one OutputConnector per ID. Two families
' of Add and Update calls fill different fields: the overloads taking a physical, remote,
' control-relay or 61850 output record only the observed part ID, while the IOutputConnectorInfo
' overloads record part, output and port IDs and leave the observed part ID unset. Each ID must be
' added once before it is updated, since adding rejects duplicates and updating needs the key to
' exist.
Imports Basler.IXSATRO.LogicLibrary2.LogicInOuts
Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports System.Xml.Serialization

Namespace DiagramData

<Serializable()> _
Friend Class OutputConnectors
    ''' <summary>
    ''' Keyed by output ID; the stored connector's own OutputID field is filled only by the
    ''' IOutputConnectorInfo overloads and otherwise stays -1.
    ''' </summary>
    Private ReadOnly _outputConnectors As Dictionary(Of Integer, OutputConnector)

#Region " Properties "

    Default Public ReadOnly Property Item(ByVal outputID As Integer) As OutputConnector
        Get
            If _outputConnectors.ContainsKey(outputID) Then
                Return _outputConnectors(outputID)
            Else
                Throw New Exception(String.Format("Output ID '{0}' does not exist.", outputID.ToString))
            End If
        End Get
    End Property

    Public ReadOnly Property Connectors() As ICollection
        Get
            Return _outputConnectors.Values
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Return _outputConnectors.Count
        End Get
    End Property

    ''' <summary>
    ''' Returns whichever connector the dictionary enumerates first, or Nothing when empty; the loop
    ''' returns on its first pass, and enumeration order is not tied to output ID, so callers should
    ''' not expect the lowest ID.
    ''' </summary>
    Public ReadOnly Property GetFirstConnector() As OutputConnector
        Get
            If _outputConnectors.Count > 0 Then
                For Each outConnector As OutputConnector In Connectors
                    Return outConnector
                Next
                Return Nothing
            Else
                Return Nothing
            End If
        End Get
    End Property

#End Region
#Region " Construction "

    Public Sub New()
        _outputConnectors = New Dictionary(Of Integer, OutputConnector)
    End Sub

#End Region
#Region " Methods "

    ''' <summary>
    ''' The connector's PartID, OutputID and OutputPortID stay at -1; Dictionary.Add throws
    ''' ArgumentException if this output ID is already present.
    ''' </summary>
    Public Sub AddOutputConnector(ByVal output As PhysicalOutput)
        Dim outConnector As New OutputConnector With {.ObservedOutputPartID = output.PartID}
        _outputConnectors.Add(output.OutputID, outConnector)
    End Sub

    Public Sub AddOutputConnector(ByVal output As RemoteOutput)
        Dim outConnector As New OutputConnector With {.ObservedOutputPartID = output.PartID}
        _outputConnectors.Add(output.OutputID, outConnector)
    End Sub

    Public Sub AddOutputConnector(ByVal output As CtrlRelayOutput)
        Dim outConnector As New OutputConnector With {.ObservedOutputPartID = output.PartID}
        _outputConnectors.Add(output.OutputID, outConnector)
    End Sub

    Public Sub AddOutputConnector(ByVal output As _61850Output)
        Dim outConnector As New OutputConnector With {.ObservedOutputPartID = output.PartID}
        _outputConnectors.Add(output.OutputID, outConnector)
    End Sub

    ''' <summary>
    ''' Copies the three IDs but leaves ObservedOutputPartID at -1; a duplicate OutputID throws
    ''' ArgumentException.
    ''' </summary>
    Public Sub AddOutputConnector(ByVal outputConnector As IOutputConnectorInfo)
        Dim outCon As New OutputConnector With {.PartID = outputConnector.PartID, .OutputID = outputConnector.OutputID, _
                                                .OutputPortID = outputConnector.OutputPortID}
        _outputConnectors.Add(outputConnector.OutputID, outCon)
    End Sub

    Public Function Contains(ByVal outputID As Integer) As Boolean
        Return _outputConnectors.ContainsKey(outputID)
    End Function

    ''' <summary>
    ''' Unlike Dictionary.Remove, an absent ID raises an Exception here rather than being ignored.
    ''' </summary>
    Public Sub Remove(ByVal outputID As Integer)
        If _outputConnectors.ContainsKey(outputID) Then
            _outputConnectors.Remove(outputID)
        Else
            Throw New Exception(String.Format("Output ID '{0}' does not exist.", outputID.ToString))
        End If
    End Sub

    ''' <summary>
    ''' Repoints the observed part after the output's part changes; indexing the dictionary directly
    ''' throws KeyNotFoundException if the ID was never added.
    ''' </summary>
    Public Sub UpdateOutputConnector(ByVal output As PhysicalOutput)
        _outputConnectors(output.OutputID).ObservedOutputPartID = output.PartID
    End Sub

    Public Sub UpdateOutputConnector(ByVal output As RemoteOutput)
        _outputConnectors(output.OutputID).ObservedOutputPartID = output.PartID
    End Sub

    Public Sub UpdateOutputConnector(ByVal output As CtrlRelayOutput)
        _outputConnectors(output.OutputID).ObservedOutputPartID = output.PartID
    End Sub

    Public Sub UpdateOutputConnector(ByVal output As _61850Output)
        _outputConnectors(output.OutputID).ObservedOutputPartID = output.PartID
    End Sub

    ''' <summary>
    ''' Overwrites the three IDs in place; OutputID is rewritten with the same value used as the
    ''' lookup key, so key and field stay equal.
    ''' </summary>
    Public Sub UpdateOutputConnector(ByVal outputConnector As IOutputConnectorInfo)
        Dim outConnector As OutputConnector = _outputConnectors(outputConnector.OutputID)

        outConnector.PartID = outputConnector.PartID
        outConnector.OutputID = outputConnector.OutputID
        outConnector.OutputPortID = outputConnector.OutputPortID
    End Sub

#End Region

    ''' <summary>
    ''' A -1 in any field marks a value the adding overload did not set.
    ''' </summary>
    <Serializable()> _
    Public Class OutputConnector
        Private _ObservedOutputPartID As Integer = -1
        Private _OutputID As Integer = -1
        Private _OutputPortID As Integer = -1
        Private _PartID As Integer = -1

#Region " Properties "

        Public Property ObservedOutputPartID() As Integer
            Get
                Return _ObservedOutputPartID
            End Get
            Set(ByVal value As Integer)
                _ObservedOutputPartID = value
            End Set
        End Property

        Public Property OutputID() As Integer
            Get
                Return _OutputID
            End Get
            Set(ByVal value As Integer)
                _OutputID = value
            End Set
        End Property

        Public Property OutputPortID() As Integer
            Get
                Return _OutputPortID
            End Get
            Set(ByVal value As Integer)
                _OutputPortID = value
            End Set
        End Property

        Public Property PartID() As Integer
            Get
                Return _PartID
            End Get
            Set(ByVal value As Integer)
                _PartID = value
            End Set
        End Property

#End Region
    End Class
End Class
End Namespace
