' Holds an ordered list of input-port records, each carrying only a child name and addressed by a
' zero-based index. GetNextChildName builds names such as "InputPort1", "InputPort2" from a
' counter that only increases and is never touched by Add or Remove, so names are not reissued
' after a removal. Clone copies that counter along with every port name into new records.
Namespace DiagramData

    <Serializable()> _
    Public Class LogicPorts

#Region "Fields"

        <Serializable()> _
        Public Class LogicPort
            Public Property InputChildName As String
        End Class

        Private _nameCount As Integer = 0

        Private ReadOnly _ports As List(Of LogicPort)

#End Region

#Region "Properties"

        Public ReadOnly Property Count As Integer
            Get
                Return _ports.Count
            End Get
        End Property

        ''' <summary>
        ''' Each read raises the counter, so reading this property twice uses up two names.
        ''' </summary>
        Public ReadOnly Property GetNextChildName As String
            Get
                _nameCount += 1
                Return "InputPort" + _nameCount.ToString()
            End Get
        End Property

#End Region

#Region "Indexers"

        Default Public ReadOnly Property Item(index As Integer) As LogicPort
            Get
                Return _ports(index)
            End Get
        End Property

#End Region

#Region "Constructors"

        Public Sub New()
            _ports = New List(Of LogicPort)
        End Sub

#End Region

#Region "Public Methods"

        ''' <summary>
        ''' Returns the new port's index: the first Add returns 0.
        ''' </summary>
        Public Function Add(inputChildName As String) As Integer
            Dim newPort As New LogicPort
            Try
                newPort.InputChildName = inputChildName
                _ports.Add(newPort)
                Return _ports.Count - 1
            Finally
                newPort = Nothing
            End Try
        End Function

        Public Function Clone() As LogicPorts
            Dim cloneLogicPorts As New LogicPorts

            ' Copying the counter keeps the clone from issuing names the original has already
            ' handed out.
            cloneLogicPorts._nameCount = Me._nameCount
            For i = 0 To _ports.Count - 1
                cloneLogicPorts.Add(_ports(i).InputChildName)
            Next
            Return cloneLogicPorts
        End Function

        ''' <summary>
        ''' Later ports shift down by one, so indexes returned earlier by Add no longer point to the
        ''' same ports.
        ''' </summary>
        Public Sub Remove(index As Integer)
            _ports.RemoveAt(index)
        End Sub

#End Region

    End Class

End Namespace
