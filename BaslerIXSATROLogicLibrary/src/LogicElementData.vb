' One logic element's definition is held here: its name, part ID, lock flag, version,
' port-position count, and three lists of point data for inputs, outputs and title lines. Clone
' builds an independent copy by creating new lists and copying each point memberwise, so edits to
' a cloned point do not reach the source. ElementPointData is filled by one of two setup methods.
' One is for title lines, which get no port and -1 for the compile order, part ID and binary
' index. The other is for inputs and outputs, which take every value from the caller.
Imports System.Collections.Generic

<Serializable()> _
Public Class LogicElementData

#Region " Properties and Related Methods"

    Private _elementName As String

    Private _inputList As List(Of ElementPointData)

    ''' <summary>
    ''' This defaults to 1 when nothing sets it. Clone copies it unchanged.
    ''' </summary>
    Private _maxInOutPositions As Integer = 1

    Private _outputList As List(Of ElementPointData)

    ''' <summary>
    ''' -1 is the value before a part is assigned.
    ''' </summary>
    Private _partID As Int32 = -1

    Private _isLocked As Boolean

    Private _titleLines As List(Of ElementPointData)

    Private _version As Int32

    Public Property ElementName() As String
        Get
            Return _elementName
        End Get
        Set(ByVal value As String)
            _elementName = value
        End Set
    End Property

    ''' <summary>
    ''' The property cannot be replaced, but the list it returns is mutable, and callers fill it
    ''' directly.
    ''' </summary>
    Public ReadOnly Property InputList() As List(Of ElementPointData)
        Get
            Return _inputList
        End Get
    End Property

    Public Property MaxInOutPositions() As Integer
        Get
            Return _maxInOutPositions
        End Get
        Set(ByVal value As Integer)
            _maxInOutPositions = value
        End Set
    End Property

    Public ReadOnly Property OutputList() As List(Of ElementPointData)
        Get
            Return _outputList
        End Get
    End Property

    Public Property PartID() As Integer
        Get
            Return _partID
        End Get
        Set(ByVal value As Integer)
            _partID = value
        End Set
    End Property

    Public Property IsLocked() As Boolean
        Get
            Return _isLocked
        End Get
        Set(ByVal value As Boolean)
            _isLocked = value
        End Set
    End Property

    Public ReadOnly Property TitleLines() As List(Of ElementPointData)
        Get
            Return _titleLines
        End Get
    End Property

    Public Property Version() As Integer
        Get
            Return Me._version
        End Get
        Set(ByVal value As Integer)
            Me._version = value
        End Set
    End Property


#End Region

#Region " Constructors "

    Public Sub New()
        _inputList = New List(Of ElementPointData)
        _outputList = New List(Of ElementPointData)
        _titleLines = New List(Of ElementPointData)
    End Sub

#End Region


#Region " General Methods "

    ''' <summary>
    ''' The new object's constructor supplies three empty lists. CopyPoints appends into those
    ''' lists, so the copy never shares a list with the source.
    ''' </summary>
    Public Function Clone() As LogicElementData

        'Used to Copy a logic Element
        Dim newObject As New LogicElementData

        newObject._elementName = _elementName
        newObject._maxInOutPositions = _maxInOutPositions
        newObject._partID = _partID
        newObject._isLocked = _isLocked
        newObject._version = _version

        CopyPoints(_inputList, newObject._inputList)
        CopyPoints(_outputList, newObject._outputList)
        CopyPoints(_titleLines, newObject._titleLines)

        Return newObject

    End Function

    ''' <summary>
    ''' A source of Nothing leaves the target empty. Nothing entries are copied as Nothing, so
    ''' positions stay aligned: [p, Nothing] becomes [copy of p, Nothing].
    ''' </summary>
    Private Shared Sub CopyPoints(ByVal source As List(Of ElementPointData), ByVal target As List(Of ElementPointData))

        If source Is Nothing Then
            Return
        End If

        For Each point As ElementPointData In source
            If point Is Nothing Then
                target.Add(Nothing)
            Else
                target.Add(point.Copy())
            End If
        Next

    End Sub


#End Region

''' <summary>
    ''' The PointType column of LogicElementDefinitions: title line, input or output.
    ''' </summary>
    Public Enum PointTypeEnum As Integer
        Title = 0
        Input = 1
        Output = 2
    End Enum

#Region " ElementPointData Class "
    <Serializable()> _
    Public Class ElementPointData
        Public PointName As String

        Public PointDisplayName As String

        Public PointPosition As Integer

        Public HasGoPort As Boolean

        Public AutoLogic0 As Boolean
        Public CompileOrder As Integer

        Public PartID As Int32
        Public BinaryPointIndex As Int32

        Public Description As String

        Public UserChangeableDescription As Boolean

        Public SettingName As String

        Friend Function Copy() As ElementPointData
            ' MemberwiseClone copies every field. All fields are strings, integers or booleans,
            ' and strings cannot be changed in place, so the copy shares no mutable state with the
            ' original.
            Return DirectCast(Me.MemberwiseClone(), ElementPointData)
        End Function

        Public Sub SetupTitleLine(ByVal pointName As String, ByVal pointDisplayName As String, ByVal description As String, ByVal pointPosition As Integer, ByVal userChangeableDescription As Boolean, ByVal settingName As String)

            ' Spaces are removed from the point name, so "Reset In" becomes "ResetIn". A pointName
            ' of Nothing throws NullReferenceException.
            Me.PointName = pointName.Replace(" ", "")
            Me.PointDisplayName = pointDisplayName
            Me.PointPosition = pointPosition
            Me.HasGoPort = False
            Me.AutoLogic0 = False
            ' For a title line, CompileOrder, PartID and BinaryPointIndex are always -1, the same
            ' value LogicElementData uses for an unset part ID.
            Me.CompileOrder = -1
            Me.PartID = -1
            Me.BinaryPointIndex = -1
            Me.Description = description
            Me.UserChangeableDescription = userChangeableDescription
            Me.SettingName = settingName

        End Sub

        ''' <summary>
        ''' Every field comes from the arguments. As with title lines, only the point name is
        ''' altered: its spaces are stripped.
        ''' </summary>
        Public Sub SetupInOutItem(ByVal pointName As String, ByVal pointDisplayName As String, ByVal pointPosition As Integer, ByVal hasGoPort As Boolean, ByVal autoLogic0 As Boolean, ByVal compileOrder As Integer, ByVal partID As Int32, ByVal binaryPointIndex As Int32, ByVal description As String, ByVal userChangeableDescription As Boolean, ByVal settingName As String)
            Me.PointName = pointName.Replace(" ", "")
            Me.PointDisplayName = pointDisplayName
            Me.PointPosition = pointPosition
            Me.HasGoPort = hasGoPort
            Me.AutoLogic0 = autoLogic0
            Me.CompileOrder = compileOrder
            Me.PartID = partID
            Me.BinaryPointIndex = binaryPointIndex
            Me.Description = description
            Me.UserChangeableDescription = userChangeableDescription
            Me.SettingName = settingName

        End Sub
    End Class

#End Region

End Class
