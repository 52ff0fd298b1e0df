' Holds the serializable marker classes used when deserializing logic charts: one each for layers,
' nodes and ports, plus a helper that turns three-character PLC codes into component mnemonics.
' BaseMarker gives every marker a Name, which starts as a placeholder. LayerMarker decides which
' of its two name properties to show and whether it is an output layer, and its shared
' GenerateLayerIdentifier builds the identifier text from a layer number. NodeMarker records a
' component mnemonic of the kind PLCCodeToLCMEnum produces.
Imports System.Xml.Serialization

Imports Basler.IXSATRO.LogicLibrary2.DeviceData

Namespace BaslerMarkers

    <Serializable()>
    Friend MustInherit Class BaseMarker

#Region "Public Properties"

        Public Property Name() As String

#End Region 'Public Properties

#Region "Constructor(s)"

        Protected Sub New()
            ' Derived markers keep this placeholder until Name is assigned, so an unnamed marker
            ' never reports Nothing for its name.
            Name = "UnKnown"
        End Sub

#End Region 'Constructor(s)

    End Class

    ''' <summary>
    ''' A marker used as a structure to use for deserializing logic charts.
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()>
    Friend Class LayerMarker
        Inherits BaseMarker

#Region "Public Properties"

        Public Property Description() As String = String.Empty
        Public Property DisplayName() As String = String.Empty
        Public Property IsLinksLayer() As Boolean
        ''' <summary>
        ''' Unlike UserDisplayName, the string properties start as empty strings, not Nothing.
        ''' </summary>
        Public Property LayerIdentifier() As String = String.Empty
        ''' <summary>
        ''' The -1 default lies outside any non-negative layer number, so a marker whose layer was
        ''' never assigned can be told apart from layer 0.
        ''' </summary>
        Public Property LayerNumber() As Integer = -1
        Public Property ViewDisplayOrderID() As Integer
        Public Property ViewIDNumber() As Integer = -1
        Public Property ViewType() As LogicViews.LogicViewType

        Public Property HasUserChangeableName() As Boolean
        Public Property UseDefaultDisplayName() As Boolean
        ''' <summary>
        ''' This has no initializer and stays Nothing until set, so GetDisplayName can return
        ''' Nothing when the user-name flags select it but no name was stored.
        ''' </summary>
        Public Property UserDisplayName() As String

#End Region 'Public Properties

#Region "Constructors"

        Public Sub New()

        End Sub

#End Region 'Constructors

#Region "Public Methods"

        Public Function GetDisplayName() As String
            Dim strDisplayName As String = String.Empty

            ' UserDisplayName is returned only when HasUserChangeableName is set and
            ' UseDefaultDisplayName is not. In every other case DisplayName is returned.
            If Me.HasUserChangeableName AndAlso Not Me.UseDefaultDisplayName Then
                strDisplayName = Me.UserDisplayName
            Else
                strDisplayName = Me.DisplayName
            End If

            Return strDisplayName
        End Function

        Public Function IsOutputLayer() As Boolean
            ' Every view type except General counts as an output layer.
            Return (Me.ViewType <> LogicViews.LogicViewType.General)
        End Function

        ''' <summary>
        ''' Only the number is formatted into the text, so layer 3 gives "Layer3" and -1 gives
        ''' "Layer-1".
        ''' </summary>
        Public Shared Function GenerateLayerIdentifier(layerNumber As Integer) As String
            Return String.Format("Layer{0}", layerNumber.ToString)
        End Function

#End Region 'Public Methods

    End Class

    Public Class LogicComponentHelpers

#Region "Fields"

        Private Shared ReadOnly log As Basler.TracerX.Logger = Basler.TracerX.Logger.GetLogger("LogicLibrary.LogicComponentHelpers")

#End Region 'Fields

#Region "Public Methods"

        ''' <summary>
        ''' Matches the code against a fixed list of three-character strings and returns the
        ''' matching mnemonic; an unlisted code does not throw.
        ''' </summary>
        Public Shared Function PLCCodeToLCMEnum(lcm As String) As LogicComponentMnemonics

            Select Case lcm
                Case "AND"
                    Return LogicComponentMnemonics.AndGate

                Case "BUF"
                    Return LogicComponentMnemonics.Buffer

                Case "ORG"
                    Return LogicComponentMnemonics.OrGate

                Case "NOT"
                    Return LogicComponentMnemonics.NotGate

                Case "XOR"
                    Return LogicComponentMnemonics.XOrGate

                Case "CNT"
                    Return LogicComponentMnemonics.Counter

                Case "PUT"
                    Return LogicComponentMnemonics.PickupTimer

                Case "DOT"
                    Return LogicComponentMnemonics.DropOutTimer

                Case "FEP"
                    Return LogicComponentMnemonics.FallingEdge

                Case "REP"
                    Return LogicComponentMnemonics.RisingEdge

                Case "SPL"
                    Return LogicComponentMnemonics.SetPriorityLatch

                Case "RPL"
                    Return LogicComponentMnemonics.ResetPriorityLatch

                Case "TLA"
                    Return LogicComponentMnemonics.ToggleLatch

                Case "1NA"
                    Return LogicComponentMnemonics.NAndGate

                Case "2NO"
                    Return LogicComponentMnemonics.NOrGate

                Case "3XN"
                    Return LogicComponentMnemonics.XNOrGate
                ' An unknown code sounds a beep and falls back to Buffer, so the caller cannot
                ' tell it apart from a real "BUF" code by the return value.
                Case Else
                    Beep()
                    Return LogicComponentMnemonics.Buffer
            End Select
        End Function

#End Region 'Public Methods

    End Class

#Region "Structure Markers for Deserializing Logic Charts"

    ''' <summary>
    ''' Stores the component type of a chart node, in the same enum that PLCCodeToLCMEnum returns.
    ''' </summary>
    <Serializable()>
    Friend Class NodeMarker
        Inherits BaseMarker

#Region "Public Properties"

        Public Property LogicCompMnemonic() As LogicComponentMnemonics

#End Region 'Public Properties

#Region "Constructor"

        Public Sub New()

        End Sub

#End Region 'Constructor

    End Class

    <Serializable()>
    Friend Class PortMarker
        Inherits BaseMarker

#Region "Public Properties"

        ''' <summary>
        ''' Defaults to -1, the value the link-validation code treats as an unknown binary point
        ''' index on output ports.
        ''' </summary>
        Public Property BinaryPointIndex() As Integer = -1
        Public Property EntryPort() As Boolean = False
        Public Property ExitPort() As Boolean = False
        Public Property InternalExitPort() As Boolean = False

#End Region 'Public Properties

#Region "Constructors"

        Public Sub New()
        End Sub

#End Region 'Constructors

    End Class

#End Region 'Structure Markers for Deserializing Logic Charts

End Namespace
