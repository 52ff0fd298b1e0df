Imports System.IO
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports Basler.TracerX

Namespace DeviceData

    ''' <summary>
    ''' Represents data used to create an instance of an Element on the Logic Worksheet.
    ''' </summary>
    <Serializable()> _
    Public Class LogicElementData

#Region " Properties "

        ''' <summary>
        ''' The name of the Element.
        ''' </summary>
        Public ReadOnly Property ElementName() As String
            Get
                Return _elementName
            End Get
        End Property

        ''' <summary>
        ''' The version of the Element.
        ''' </summary>
        Public ReadOnly Property Version() As Integer
            Get
                Return _version
            End Get
        End Property

        ''' <summary>
        ''' Identifies the hightest input or output number point number inside the element.
        ''' </summary>
        Public ReadOnly Property MaxInOutPositions() As Integer
            Get
                Return _maxInOutPositions
            End Get
        End Property

        ''' <summary>
        ''' -1 means no part has been assigned.
        ''' </summary>
        Public Property PartID() As Integer = -1

        ''' <summary>
        ''' The backing fields of these auto-properties are serialized, so Clone copies PartID and
        ''' IsLocked.
        ''' </summary>
        Public Property IsLocked() As Boolean

        ''' <summary>
        ''' Contains the external input ports of the element.
        ''' </summary>
        Public ReadOnly Property InputList() As List(Of ElementPointData)
            Get
                Return _inputList
            End Get
        End Property

        ''' <summary>
        ''' Contains the external output ports of the element.
        ''' </summary>
        Public ReadOnly Property OutputList() As List(Of ElementPointData)
            Get
                Return _outputList
            End Get
        End Property

        ''' <summary>
        ''' Contains the title lines of the element.
        ''' </summary>
        Public ReadOnly Property TitleLines() As List(Of ElementPointData)
            Get
                Return _titleLines
            End Get
        End Property


#End Region

#Region " Private Variables "

        ''' <summary>
        ''' Field initializers do not run during binary deserialization, so on an instance made by
        ''' Clone this field is Nothing.
        ''' </summary>
        <NonSerialized()> _
        Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.LogicLibrary2.DeviceData.LogicElementData")

        Private ReadOnly _elementName As String
        Private ReadOnly _version As Integer
        ''' <summary>
        ''' This starts at 1, so the value is never below 1, even with no points or only position 0.
        ''' </summary>
        Private _maxInOutPositions As Integer = 1

        Private ReadOnly _inputList As List(Of ElementPointData)
        Private ReadOnly _outputList As List(Of ElementPointData)
        Private ReadOnly _titleLines As List(Of ElementPointData)

#End Region

#Region " Public Subroutines and functions "

        Friend Sub New(ByVal elementName As String, ByVal version As Integer)
            _elementName = elementName
            _version = version

            _inputList = New List(Of ElementPointData)
            _outputList = New List(Of ElementPointData)
            _titleLines = New List(Of ElementPointData)
        End Sub

#End Region

#Region " Friend Sub routines and functions "

        ''' <summary>
        ''' The maximum only grows. Starting from 1, positions 3 then 2 leave it at 3.
        ''' </summary>
        Friend Sub AdjustMaxInOutPositions(ByVal pointPosition As Integer)
            _maxInOutPositions = Math.Max(_maxInOutPositions, pointPosition)
        End Sub

        ''' <summary>
        ''' Copies the Logic Element
        ''' </summary>
        Friend Function Clone() As LogicElementData
            ' A serialize-then-deserialize round trip gives a deep copy. The lists and points in
            ' the copy are new objects, so editing the clone leaves the source unchanged. Every
            ' type reachable from here must stay Serializable or this throws. The 2000 is only the
            ' stream's starting capacity; the stream grows as needed.
            Using ms As New MemoryStream(2000)
                ' The Clone context lets serialization callbacks on referenced types tell a copy
                ' from a save. No surrogate selector is used.
                Dim formatter As BinaryFormatter = New BinaryFormatter(Nothing, New StreamingContext(StreamingContextStates.Clone))
                formatter.Serialize(ms, Me)
                ms.Seek(0, SeekOrigin.Begin)
                Dim copyObject As Object = formatter.Deserialize(ms)
                ms.Close()
                Return DirectCast(copyObject, LogicElementData)
            End Using
        End Function

#End Region

#Region " Structures "

        ''' <summary>
        ''' Represents data for an external point or title line on the Element.
        ''' </summary>
        <Serializable()> _
        Public Class ElementPointData

#Region " Properties "

            ''' <summary>
            ''' The name of the point.
            ''' </summary>
            Public ReadOnly Property PointName() As String
                Get
                    Return _pointName
                End Get
            End Property

            ''' <summary>
            ''' The prefix name of the point followed by a space. Input points have an "In" prefix.
            ''' Output points have an "Out" prefix.
            ''' </summary>
            Public ReadOnly Property PointDisplayName() As String
                Get
                    Return _pointDisplayName
                End Get
            End Property

            ''' <summary>
            ''' The number location of the point in the Element.
            ''' </summary>
            Public ReadOnly Property PointPosition() As Integer
                Get
                    Return _pointPosition
                End Get
            End Property

            ''' <summary>
            ''' Identifies if the point has a Go Port.
            ''' </summary>
            Public ReadOnly Property HasGoPort() As Boolean
                Get
                    Return _hasGoPort
                End Get
            End Property

            Public ReadOnly Property InternalExitPort() As Boolean
                Get
                    Return _internalExitPort
                End Get
            End Property

            ''' <summary>
            ''' Identifies if the AutoLogic0 terminal is enabled.
            ''' </summary>
            Public ReadOnly Property AutoLogic0() As Boolean
                Get
                    Return _autoLogic0
                End Get
            End Property

            ''' <summary>
            ''' A description of the pin. Pins with the same name have the same description.
            ''' </summary>
            Public ReadOnly Property Description() As String
                Get
                    Return _description
                End Get
            End Property

            ''' <summary>
            ''' Identifies if the pin uses the default description or if the user has changed it.
            ''' </summary>
            Public ReadOnly Property HasUserDescription() As Boolean
                Get
                    Return _hasUserDescription
                End Get
            End Property

            ''' <summary>
            ''' The index inside the device's binary.
            ''' </summary>
            Public Property BinaryPointIndex() As Integer

            ''' <summary>
            ''' Set to -1 by the constructor. Title lines keep -1; SetupInOutItem overrides it.
            ''' </summary>
            Public Property PartID() As Integer

#End Region


#Region " Friend Subroutines and functions "

            ''' <summary>
            ''' PartID is set to -1 here, and BinaryPointIndex stays 0 unless a factory method sets
            ''' it.
            ''' </summary>
            Friend Sub New(ByVal pointName As String, ByVal pointDisplayName As String, ByVal pointPosition As Integer, ByVal hasGoPort As Boolean, ByVal autoLogic0 As Boolean, ByVal description As String, ByVal hasUserDescription As Boolean, Optional ByVal internalExitPort As Boolean = False)
                _pointName = pointName
                _pointDisplayName = pointDisplayName
                _pointPosition = pointPosition
                _hasGoPort = hasGoPort
                _internalExitPort = internalExitPort
                _autoLogic0 = autoLogic0
                _description = description
                _hasUserDescription = hasUserDescription
                Me.PartID = -1
            End Sub

            Friend Shared Function SetupTitleLine(
                ByVal pointName As String,
                ByVal pointDisplayName As String,
                ByVal description As String,
                ByVal pointPosition As Integer,
                ByVal hasUserDescription As Boolean) As ElementPointData

                ' Spaces are removed from the point name only, so "Reset In" becomes "ResetIn"
                ' while the display name keeps its spaces. Title lines never have a go port or
                ' AutoLogic0, and -1 for both indexes marks them as having no binary point.
                Return New ElementPointData(pointName.Replace(" ", ""), pointDisplayName, pointPosition, False, False, description, hasUserDescription) With {
                    .PartID = -1,
                    .BinaryPointIndex = -1
                }
            End Function

            ''' <summary>
            ''' Sets up the data related to any external input or output pin.
            ''' </summary>
            Friend Shared Function SetupInOutItem(
                ByVal pointName As String,
                ByVal pointDisplayName As String,
                ByVal pointPosition As Integer,
                ByVal hasGoPort As Boolean,
                ByVal autoLogic0 As Boolean,
                ByVal partID As Integer,
                ByVal binaryPointIndex As Integer,
                ByVal description As String,
                ByVal hasUserDescription As Boolean,
                Optional ByVal internalExitPort As Boolean = False) As ElementPointData

                ' Spaces are stripped from the name the same way as in SetupTitleLine, so names
                ' from both paths compare consistently.
                Return New ElementPointData(
                    pointName.Replace(" ", ""),
                    pointDisplayName,
                    pointPosition,
                    hasGoPort,
                    autoLogic0,
                    description,
                    hasUserDescription,
                    internalExitPort) With {
                        .PartID = partID,
                        .BinaryPointIndex = binaryPointIndex
                    }
            End Function

#End Region

#Region " Private variables "
            Private ReadOnly _pointName As String
            Private ReadOnly _pointDisplayName As String
            Private ReadOnly _pointPosition As Integer
            Private ReadOnly _hasGoPort As Boolean
            Private ReadOnly _internalExitPort As Boolean
            Private ReadOnly _autoLogic0 As Boolean
            Private ReadOnly _description As String
            Private ReadOnly _hasUserDescription As Boolean
#End Region
        End Class

#End Region

#Region " Enums "

        Public Enum ElementPointType
            TitleLine = 0
            Input = 1
            Output = 2
        End Enum

#End Region

    End Class

End Namespace
