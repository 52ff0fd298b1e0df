' Carries per-node state for a graph walk: the node's component mnemonic, a stack of incoming
' links, a to-node flag, a programmable logic level and a group of spoofed values. Setting
' LogicCompMnemonic recomputes the hop flag. The PassThroughBufferIndex and ProgrammableLogicLevel
' setters both read the current mnemonic state, so the mnemonic must be assigned before those two
' values. Otherwise their writes are dropped or not forced to zero as intended. Clone reproduces
' only the name and mnemonic.
Imports System
Imports System.Collections
Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary.LogicComponents
Imports Basler.IXSATRO.LogicLibrary.LogicInOuts

Namespace BaslerMarkers

    <Serializable()> _
    Public Class NodeMarker : Inherits BaseMarker

        ' Member Variables
        Private _passThroughBufferIndex As Integer
        ''' <summary>
        ''' Created per instance. The setter swaps the reference rather than copying, so assigning a
        ''' stack makes this marker share it with the caller.
        ''' </summary>
        Private _inLinkStack As New Stack
        Private _isToNode As Boolean = True
        Private _logicCompMnemonic As LogicComponentMnemonics
        Private _hopThisNode As Boolean
        Private _programmableLogicLevel As Integer
        Private _spoofedPLL As Integer
        Private _spoofedNodePartID As Integer = 99999
        Private _spoofedNodeLCM As LogicComponentMnemonics
        Private _spoofedPortBuffIndex As Integer
        Private _spoofedPortPosition As Integer

        ''' <summary>
        ''' Writes are ignored unless HopThisNode is already True, so on a non-hopping node the
        ''' value stays 0 whatever is assigned.
        ''' </summary>
        Public Property PassThroughBufferIndex() As Integer
            Get
                Return Me._passThroughBufferIndex
            End Get
            Set(ByVal Value As Integer)
                If Me._hopThisNode Then
                    Me._passThroughBufferIndex = Value
                End If
            End Set
        End Property

        ' Public Accessors
        Public Property InLinkStack() As Stack
            Get
                Return Me._inLinkStack
            End Get
            Set(ByVal Value As Stack)
                Me._inLinkStack = Value
            End Set
        End Property

        Public Property IsToNode() As Boolean
            Get
                Return Me._isToNode
            End Get
            Set(ByVal value As Boolean)
                Me._isToNode = value
            End Set
        End Property

        Public Property LogicCompMnemonic() As LogicComponentMnemonics
            Get
                Return Me._logicCompMnemonic
            End Get
            Set(ByVal value As LogicComponentMnemonics)
                Me._logicCompMnemonic = value
                ' Recomputed on every mnemonic change, so HopThisNode always matches the current
                ' mnemonic; the flag has no setter of its own.
                Me._hopThisNode = Me.IsHoppingNode()
            End Set
        End Property

        Public ReadOnly Property HopThisNode() As Boolean
            Get
                Return Me._hopThisNode
            End Get
        End Property

        ''' <summary>
        ''' The forced zero depends on the mnemonic at write time. A level stored before the
        ''' mnemonic changes to one of the listed kinds is kept as stored.
        ''' </summary>
        Public Property ProgrammableLogicLevel() As Integer
            Get
                Return Me._programmableLogicLevel
            End Get
            Set(ByVal value As Integer)
                ' For example, with the mnemonic set to PhysicalInput, assigning 5 stores 0, while
                ' an AndGate node stores 5.
                If Me._logicCompMnemonic = LogicComponentMnemonics.FixedOne _
                Or Me._logicCompMnemonic = LogicComponentMnemonics.FixedZero _
                Or Me._logicCompMnemonic = LogicComponentMnemonics.PowerUpInitialize _
                Or Me._logicCompMnemonic = LogicComponentMnemonics.SetGroupChange Or _
                Me._logicCompMnemonic = LogicComponentMnemonics.PhysicalInput Then
                    'Delphi always sets Fixed one, fixed zero, PowerUp Init and Set Group Can 
                    ' the level of zero.
                    Me._programmableLogicLevel = 0
                Else
                    Me._programmableLogicLevel = value
                End If

            End Set
        End Property

        Public Property spoofedPLL() As Integer
            Get
                Return Me._spoofedPLL
            End Get
            Set(ByVal value As Integer)
                Me._spoofedPLL = value
            End Set
        End Property

        Public Property spoofedNodePartID() As Integer
            Get
                Return Me._spoofedNodePartID
            End Get
            Set(ByVal value As Integer)
                Me._spoofedNodePartID = value
            End Set
        End Property

        Public Property spoofedNodeLCM() As LogicComponentMnemonics
            Get
                Return Me._spoofedNodeLCM
            End Get
            Set(ByVal value As LogicComponentMnemonics)
                Me._spoofedNodeLCM = value
            End Set
        End Property

        Public Property SpoofedPortBuffIndex() As Integer
            Get
                Return Me._spoofedPortBuffIndex
            End Get
            Set(ByVal Value As Integer)
                Me._spoofedPortBuffIndex = Value
            End Set
        End Property

        Public Property spoofedPortPosition() As Integer
            Get
                Return Me._spoofedPortPosition
            End Get
            Set(ByVal value As Integer)
                Me._spoofedPortPosition = value
            End Set
        End Property

        ''' <summary>
        ''' Returns True for the ten listed mnemonics, which include OffPageInput alongside the
        ''' output and connector kinds. Every other mnemonic returns False.
        ''' </summary>
        Private Function IsHoppingNode() As Boolean
            If Me._logicCompMnemonic = LogicComponentMnemonics.OffPageOutput Or _
               Me._logicCompMnemonic = LogicComponentMnemonics.OffPageInput Or _
               Me._logicCompMnemonic = LogicComponentMnemonics.PhysicalOutput Or _
               Me._logicCompMnemonic = LogicComponentMnemonics.PhysicalOutputConnector Or _
               Me._logicCompMnemonic = LogicComponentMnemonics.RemoteOutputConnector Or _
               Me._logicCompMnemonic = LogicComponentMnemonics.RemoteOutput Or _
               Me._logicCompMnemonic = LogicComponentMnemonics.CtrlRelayOutput Or _
               Me._logicCompMnemonic = LogicComponentMnemonics.LCROutputConnector Or _
               Me._logicCompMnemonic = LogicComponentMnemonics._61850Output Or _
               Me._logicCompMnemonic = LogicComponentMnemonics._61850OutputConnector Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' The mnemonic is assigned through the property so the copy's hop flag is recomputed. The
        ''' in-link stack, level, pass-through index and spoofed values start at their defaults, and
        ''' IsToNode starts True.
        ''' </summary>
        Public Function Clone() As NodeMarker
            Dim retNodeMarker As New NodeMarker
            retNodeMarker.Name = Name
            retNodeMarker.LogicCompMnemonic = LogicCompMnemonic
            Return retNodeMarker
        End Function


    End Class

End Namespace
