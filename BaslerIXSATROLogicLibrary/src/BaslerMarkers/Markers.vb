' Marker objects that hold per-port data for the logic library. BaseMarker supplies a name that
' starts as "UnKnown". BasePortMarker adds two indexes, entry, exit and feedback flags, a
' position, a feedback list and three propagation coefficients, and InputPortMarker is the
' concrete kind that can copy itself. The coefficients are derived from BinaryPointIndex only when
' that index is set on a marker already flagged as an entry port, so EntryPort must be set first.
Option Strict On
Option Explicit On

Imports System
Imports System.Collections

Namespace BaslerMarkers
	
	''' <summary>
	''' Abstract class used to implement shared properties in BaslerMarker and BasePort classes.
	''' </summary>
	<Serializable()> _
	Public MustInherit Class BaseMarker

		'*******************************************************************************************
		Private _name As String
		'*******************************************************************************************
		Protected Sub New()
			MyBase.New()

			Me._name = "UnKnown"
		End Sub

		'*******************************************************************************************
		Public Property Name() As String
			Get
				Return Me._name
			End Get
			Set(ByVal Value As String)
				Me._name = Value
			End Set
		End Property

	End Class
	'***************************************************************************************************
	''' <summary>
	''' This class is used a link markers to the most immediate BaslerPort associated with any given
	''' BaslerPort.
	''' </summary>
	<Serializable()> _
	Public MustInherit Class BasePortMarker
		Inherits BaseMarker
        '*******************************************************************************************
        Private _validationSeeds() As Integer = New Integer() {7919, 7927, 7933}
		'*******************************************************************************************
		Private _binaryPointIndex As Integer = -1
        ''' <summary>
        ''' Like BinaryPointIndex, starts at -1 until set.
        ''' </summary>
        Private _bufferedToIndex As Integer = -1
        Private _EntryPort As Boolean = False
		Private _ExitPort As Boolean = False
        Private _feedback As ArrayList = New ArrayList
        Private _feedbackPort As Boolean = False
        Private _position As Integer = 1
        ''' <summary>
        ''' Stays {0, 0, 0} unless BinaryPointIndex is set while EntryPort is True, or the array is
        ''' replaced through PropogationCoef.
        ''' </summary>
        Private _propogationCoef() As Long = New Long() {0, 0, 0}
        '*******************************************************************************************
        Protected Sub New()
            MyBase.New()
        End Sub
		'*******************************************************************************************
		Public Property BinaryPointIndex() As Integer
			Get
				Return Me._binaryPointIndex
			End Get
            Set(ByVal Value As Integer)
				' The index is always stored, but coefficients are recomputed only for an entry
				' port; clearing EntryPort later leaves the old coefficients in place.
				Me._binaryPointIndex = Value
                If Me._EntryPort = True Then
                    ' Each coefficient is the index times one of the three seeds, taken Mod
                    ' Integer.MaxValue. For example, index 3 gives 23757, 23781 and 23799. A
                    ' negative index keeps its sign under VB Mod, so -1 gives -7919, -7927 and
                    ' -7933.
                    Me._propogationCoef(0) = (Value * Me._validationSeeds(0)) Mod Integer.MaxValue
                    Me._propogationCoef(1) = (Value * Me._validationSeeds(1)) Mod Integer.MaxValue
                    Me._propogationCoef(2) = (Value * Me._validationSeeds(2)) Mod Integer.MaxValue
                End If
            End Set
        End Property
        '*******************************************************************************************
        Public Property BufferedToIndex() As Integer
            Get
                Return Me._bufferedToIndex
            End Get
            Set(ByVal Value As Integer)
                Me._bufferedToIndex = Value
            End Set
        End Property
        '*******************************************************************************************
        Public Property EntryPort() As Boolean
            Get
                Return Me._EntryPort
            End Get
            Set(ByVal Value As Boolean)
                Me._EntryPort = Value
            End Set
        End Property
		'*******************************************************************************************
		Public Property ExitPort() As Boolean
			Get
				Return Me._ExitPort
			End Get
			Set(ByVal Value As Boolean)
				Me._ExitPort = Value
			End Set
        End Property
        '*******************************************************************************************
        Public Property Feedback() As ArrayList
            Get
                ' Returns the stored list itself, so a caller that adds to it changes this marker.
                Return Me._feedback
            End Get
            Set(ByVal value As ArrayList)
                Me._feedback = value
            End Set
        End Property
        '*******************************************************************************************
        Public Property FeedbackPort() As Boolean
            Get
                Return Me._feedbackPort
            End Get
            Set(ByVal value As Boolean)
                Me._feedbackPort = value
            End Set
        End Property
		'*******************************************************************************************
		Public Property Position() As Integer
			Get
				Return Me._position
			End Get
			Set(ByVal Value As Integer)
				Me._position = Value
			End Set
        End Property
        '*******************************************************************************************
        Public Property PropogationCoef() As Long()
            Get
                ' Returns the stored array itself, so element writes by a caller change this
                ' marker's coefficients.
                Return Me._propogationCoef
            End Get
            Set(ByVal Value As Long())
                Me._propogationCoef = Value
            End Set
        End Property

	End Class
	'***************************************************************************************************
	''' <summary>
	''' This class is used as a generic marker for PhysicalInputs and PhysicalOutputs. It maps their
	''' locations to the corresponding LED images and current images of said devices during mimic mode.
	''' </summary>
    <Serializable()> _
	Public Class InputPortMarker
		Inherits BasePortMarker
		'******************************************************************************************
		Public Sub New()
			MyBase.new()
		End Sub
		'*******************************************************************************************
		Public Function Clone() As InputPortMarker
			' Name, Position, EntryPort, ExitPort and BinaryPointIndex are copied;
			' BufferedToIndex, FeedbackPort and Feedback keep their defaults in the copy.
			Dim npm As New InputPortMarker
			npm.Name = Me.Name
			npm.Position = Me.Position
            npm.EntryPort = Me.EntryPort
			npm.ExitPort = Me.ExitPort
            ' Set after EntryPort, so the copy's setter recomputes the coefficients for an entry
            ' port; a copy that is not an entry port keeps {0, 0, 0}.
            npm.BinaryPointIndex = Me.BinaryPointIndex
			Return npm
		End Function

	End Class

End Namespace
