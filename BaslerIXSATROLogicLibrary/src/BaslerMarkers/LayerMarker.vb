' Holds the descriptive data for one logic layer: its identifiers, number, view ordering and the
' names it can be shown under. Name comes from the BaseMarker base; BeanCounter's constructor, for
' instance, reads IsLinksLayer and Name to decide which layers get a tally. Most members are plain
' stored values. The only logic is choosing which name to show and building an identifier string
' from a layer number.
Imports System
Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary.LogicComponents
Imports Basler.IXSATRO.LogicLibrary.LogicInOuts

Namespace BaslerMarkers

    <Serializable()> _
Public Class LayerMarker : Inherits BaseMarker

#Region "Member Variables"
        Private _description As String = String.Empty
        Private _displayName As String = String.Empty
        Private _isLinksLayer As Boolean = False
        Private _layerIdentifier As String = String.Empty
        ''' <summary>
        ''' Starts at -1 until assigned, so an unset marker never reads as layer 0;
        ''' GenerateLayerIdentifier(-1) would give "Layer-1".
        ''' </summary>
        Private _layerNumber As Integer = -1
        Private _viewDisplayOrderID As Integer
        ''' <summary>
        ''' Also starts at -1, while ViewDisplayOrderID has no initializer and so starts at 0.
        ''' </summary>
        Private _viewIDNumber As Integer = -1
        Private _hasUserChangeableName As Boolean
        Private _useDefaultDisplayName As Boolean
        ''' <summary>
        ''' Has no initializer, so it is Nothing until set; GetDisplayName then returns Nothing when
        ''' the user name is selected but was never assigned.
        ''' </summary>
        Private _userDisplayName As String
#End Region

#Region "Public Properties"

        Public Property Description() As String
            Get
                Return Me._description
            End Get
            Set(ByVal Value As String)
                Me._description = Value
            End Set
        End Property

        Public Property DisplayName() As String
            Get
                Return Me._displayName
            End Get
            Set(ByVal Value As String)
                Me._displayName = Value
            End Set
        End Property

        Public Property IsLinksLayer() As Boolean
            Get
                Return Me._isLinksLayer
            End Get
            Set(ByVal Value As Boolean)
                Me._isLinksLayer = Value
            End Set
        End Property

        Public Property LayerIdentifier() As String
            Get
                Return Me._layerIdentifier
            End Get
            Set(ByVal Value As String)
                Me._layerIdentifier = Value
            End Set
        End Property

        Public Property LayerNumber() As Integer
            Get
                Return Me._layerNumber
            End Get
            Set(ByVal Value As Integer)
                Me._layerNumber = Value
            End Set
        End Property

        Public Property ViewDisplayOrderID() As Integer
            Get
                Return Me._viewDisplayOrderID
            End Get
            Set(ByVal Value As Integer)
                Me._viewDisplayOrderID = Value
            End Set
        End Property

        Public Property ViewIDNumber() As Integer
            Get
                Return Me._viewIDNumber
            End Get
            Set(ByVal Value As Integer)
                Me._viewIDNumber = Value
            End Set
        End Property

        Public Property HasUserChangeableName() As Boolean
            Get
                Return Me._hasUserChangeableName
            End Get
            Set(ByVal Value As Boolean)
                Me._hasUserChangeableName = Value
            End Set
        End Property

        Public Property UseDefaultDisplayName() As Boolean
            Get
                Return Me._useDefaultDisplayName
            End Get
            Set(ByVal Value As Boolean)
                Me._useDefaultDisplayName = Value
            End Set
        End Property

        Public Property UserDisplayName() As String
            Get
                Return Me._userDisplayName
            End Get
            Set(ByVal Value As String)
                Me._userDisplayName = Value
            End Set
        End Property

#End Region

#Region " Public Methods "

        ''' <summary>
        ''' Reads only the three name fields and never falls back to DisplayName when the chosen
        ''' user name is empty.
        ''' </summary>
        Public Function GetDisplayName() As String
            Dim nameToShow As String = String.Empty

            ' UserDisplayName is returned only when HasUserChangeableName is True and
            ' UseDefaultDisplayName is False; any other combination gives DisplayName.
            If Me._hasUserChangeableName = True AndAlso Me._useDefaultDisplayName = False Then
                nameToShow = _userDisplayName
            Else
                nameToShow = _displayName
            End If

            Return nameToShow
        End Function

#End Region

#Region " Shared Methods "


        ''' <summary>
        ''' Builds the text from the number alone, e.g. 7 gives "Layer7". The result is not stored
        ''' in LayerIdentifier, so callers assign it themselves.
        ''' </summary>
        Shared Function GenerateLayerIdentifier(ByVal layerNumber As Integer) As String
            Return String.Format("Layer{0}", layerNumber.ToString())
        End Function

#End Region

    End Class

End Namespace
