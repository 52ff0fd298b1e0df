Namespace DiagramData

    ''' <summary>
    ''' Collection of MultiPortGateData classes.
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Public Class MultiPortGates

#Region "MultiPortGateData Class"
        ''' <summary>
        ''' Port bookkeeping for one multi-input gate. Open ports are InputPorts minus
        ''' InputPortConnections, so 4 ports with 1 connection leaves 3 open.
        ''' </summary>
        <Serializable()> _
        Public Class MultiPortGateData

#Region "Properties"
            Public Property InputPorts As Integer

            Public Property InputPortConnections As Integer

            Public Property IsInDiagram As Boolean

            Public Property LayerName As String

            ''' <summary>
            ''' Stays -1 until Add assigns the part ID that also serves as this entry's dictionary
            ''' key.
            ''' </summary>
            Public Property MultiPortGatePartID As Integer = -1

#End Region

        End Class
#End Region

#Region "Properties"

        Public ReadOnly Property Count() As Integer
            Get
                Return _gates.Count
            End Get
        End Property

#End Region

#Region "Indexers"

        ''' <summary>
        ''' Retrieve the gate data for a given part ID.
        ''' </summary>
        ''' <value>MultiPortGateData class instance.</value>
        ''' <remarks>This is the primary method to obtain gate data.</remarks>
        Default Public ReadOnly Property Item(partID As Integer) As MultiPortGateData
            Get
                If _gates.ContainsKey(partID) Then
                    Return _gates(partID)
                Else
                    ' An unknown part ID throws instead of returning Nothing, so callers that may
                    ' pass an absent ID should check Contains first.
                    Throw New Exception(String.Format("Part ID {0} does not exist in the Mulit Port Gate collection", partID))
                End If
            End Get
        End Property

#End Region

#Region "Public Properties"

        ''' <summary>
        ''' Returns a list of all gates.
        ''' </summary>
        ''' <value>ICollection of gates.</value>
        ''' <remarks>Use this property to enumerate through each gate in the collection.
        ''' For large collections of gates, use IEnumerator(MultiPortGateData) to increase performance.</remarks>
        Public ReadOnly Property MultiPortGateList() As ICollection
            Get
                ' This is the dictionary's live value collection, not a copy. Calling Add while
                ' enumerating it makes the enumeration throw.
                Return _gates.Values
            End Get
        End Property

#End Region

#Region "Constructors"

        Public Sub New()
            _gates = New Dictionary(Of Integer, MultiPortGateData)
        End Sub

#End Region

#Region "Public Methods"

        ''' <summary>
        ''' Add multi port gate data to the collection.
        ''' </summary>
        ''' <param name="partID">Part ID of the gate.</param>
        ''' <param name="inputPorts">Number of input ports.</param>
        ''' <param name="layerName">Which view layer the gate resides.</param>
        Public Sub Add(partID As Integer,
                       Optional inputPorts As Integer = 0,
                       Optional layerName As String = "")
            Dim newGate = New MultiPortGateData With {
                .MultiPortGatePartID = partID,
                .InputPorts = inputPorts,
                .LayerName = layerName,
                .IsInDiagram = True
            }
            ' Dictionary.Add throws ArgumentException when this part ID is already present, so
            ' each gate can be added only once.
            _gates.Add(partID, newGate)
            newGate = Nothing
        End Sub

        ''' <summary>
        '''Checks whether or not there are any empty input ports remaining
        '''on the gates node.
        ''' </summary>
        ''' <returns>True if any gate contains an empty port, false otherwise.</returns>
        ''' <remarks>Empty ports are defined as (number of input array
        ''' elements - number of input array elements in use). </remarks>
        Public Function CheckForEmptyPorts(Optional layerName As String = "") As Boolean
            Dim foundNonFullGate = False
            ' An empty or Nothing layer name checks gates on every layer.
            If String.IsNullOrEmpty(layerName) Then
                foundNonFullGate = (GatesWithEmptyPortsCount() > 0)
            Else
                Dim gatesOnLayer = From x In _gates.Values
                                    Where x.LayerName = layerName
                                    Select x
                For Each gate In gatesOnLayer
                    ' Any nonzero difference counts as open, so a gate whose connection count is
                    ' above its port count also reports true.
                    If gate.InputPorts - gate.InputPortConnections <> 0 Then
                        foundNonFullGate = True
                        Exit For
                    End If
                Next
            End If
            Return foundNonFullGate
        End Function

        ''' <summary>
        ''' Check whether or not a part ID currently exists in the collection.
        ''' </summary>
        ''' <param name="partID">Part ID of the gate</param>
        ''' <returns>True if the part exists in the collection, false otherwise.</returns>
        Public Function Contains(partID As Integer) As Boolean
            Return _gates.ContainsKey(partID)
        End Function

        ''' <summary>
        ''' Return the number of multiport gates that still have open ports.
        ''' </summary>
        ''' <returns>Number of multiport gates with open input ports.</returns>
        Public Function GatesWithEmptyPortsCount() As Integer
            ' Uses the same nonzero-difference rule as CheckForEmptyPorts, so both methods agree
            ' on which gates are open.
            Return (From x In _gates.Values
                Where (x.InputPorts - x.InputPortConnections) <> 0
                Select x).Count()
        End Function

#End Region

#Region "Private Fields"

        ''' <summary>
        ''' All multi port gates in the diagram.
        ''' </summary>
        ''' <remarks>Indexed by part ID.  Value contains multi port gate data.</remarks>
        Private ReadOnly _gates As Dictionary(Of Integer, MultiPortGateData)

#End Region

    End Class

End Namespace
