' Reads every row of the LogicSetupData table as a name, value and range triple, and keeps them as
' LogicConstraint objects. Loading does not apply any of them. SetupLogicConstraints must then be
' called with the current PLCCodeCC value and application option, and it copies the value of each
' matching row into the named limit field. Until a matching row sets a field, it holds
' DATAVALUENOTSET. Most property getters then report DATAVALUEDISABLED, but
' MultiPortGateMaxInputLimit falls back to 32, FeedbackStartingBPI returns the raw sentinel, and
' OffPageIOEnabled returns False.
Imports System.Data
Imports Basler.IXSATRO.DataLibrary
Imports Basler.TracerX

Namespace DeviceData

    ''' <summary>
    ''' Represents a list of Logic Constraint data related to the current BESTLogicPlus version.
    ''' </summary>
    <Serializable()> _
    Public Class LogicConstraints

#Region " Public Const "
        ''' <summary>
        ''' DATAVALUENOTSET marks a field that no applied row has set, and the getters translate it
        ''' into their outward defaults.
        ''' </summary>
        Public Const DATAVALUENOTSET As Integer = -9999
        Public Const DATAVALUEDISABLED As Integer = -1
#End Region


#Region " Properties "

        ''' <summary>
        ''' Unlike the other limits, this getter does not map the sentinel, so an unset value comes
        ''' back as -9999.
        ''' </summary>
        Public ReadOnly Property FeedbackStartingBPI() As Integer
            Get
                Return _feedbackStartingBPI
            End Get
        End Property

        Public ReadOnly Property LogicCountersAvailable() As Integer
            Get
                ' The same pattern repeats in the limit getters below: an unset field reads as -1,
                ' and any value from the table passes through unchanged, including 0.
                If _logicCountersAvailable = DATAVALUENOTSET Then
                    Return DATAVALUEDISABLED ' -1
                End If

                Return _logicCountersAvailable
            End Get
        End Property

        Public ReadOnly Property LogicLatchesAvailable() As Integer
            Get
                If _logicLatchesAvailable = DATAVALUENOTSET Then
                    Return DATAVALUEDISABLED '-1
                End If

                Return _logicLatchesAvailable
            End Get
        End Property

        Public ReadOnly Property LogicTimersAvailable() As Integer
            Get
                If _logicTimersAvailable = DATAVALUENOTSET Then
                    Return DATAVALUEDISABLED '-1
                End If

                Return _logicTimersAvailable
            End Get
        End Property

        Public ReadOnly Property MaxFeedbackAllowed() As Integer
            Get
                If _maxFeedbackAllowed = DATAVALUENOTSET Then
                    Return DATAVALUEDISABLED '-1
                End If

                Return _maxFeedbackAllowed
            End Get
        End Property

        Public ReadOnly Property MaxGatesAllowedDiagram() As Integer
            Get
                If _maxGatesAllowedPerDiagram = DATAVALUENOTSET Then
                    Return DATAVALUEDISABLED '-1
                End If

                Return _maxGatesAllowedPerDiagram
            End Get
        End Property

        Public ReadOnly Property MaxGatesAllowedPerPLLevel() As Integer
            Get
                If _maxGatesAllowedPerPLLevel = DATAVALUENOTSET Then
                    Return DATAVALUEDISABLED '-1
                End If

                Return _maxGatesAllowedPerPLLevel
            End Get
        End Property

        Public ReadOnly Property MaxPLLevelAllowed() As Integer
            Get
                If _maxPLLevelAllowed = DATAVALUENOTSET Then
                    Return DATAVALUEDISABLED '-1
                End If

                Return _maxPLLevelAllowed
            End Get
        End Property

        Public ReadOnly Property MaxPointsAllowedPerPLLevel() As Integer
            Get
                If _maxPointsAllowedPerPLLevel = DATAVALUENOTSET Then
                    Return DATAVALUEDISABLED '-1
                End If

                Return _maxPointsAllowedPerPLLevel
            End Get
        End Property

        ''' <summary>
        ''' Here an unset value means a limit of 32 inputs rather than -1.
        ''' </summary>
        Public ReadOnly Property MultiPortGateMaxInputLimit() As Integer
            Get
                If _multiPortGateMaxInputLimit = DATAVALUENOTSET Then
                    Return 32
                End If

                Return _multiPortGateMaxInputLimit
            End Get
        End Property

        ''' <summary>
        ''' A plain Boolean with no sentinel, so an unset value reads as False.
        ''' </summary>
        Public ReadOnly Property OffPageIOEnabled() As Boolean
            Get
                Return _offPageIOEnabled
            End Get
        End Property

        Public ReadOnly Property OverallNodeCountLimit() As Integer
            Get
                If _overallNodeCountLimit = DATAVALUENOTSET Then
                    Return DATAVALUEDISABLED '-1
                End If

                Return _overallNodeCountLimit
            End Get
        End Property

        Public ReadOnly Property ToggleLatchesAvailable() As Integer
            Get
                If _toggleLatchesAvailable = DATAVALUENOTSET Then
                    Return DATAVALUEDISABLED '-1
                End If

                Return _toggleLatchesAvailable
            End Get
        End Property

#End Region

#Region " Private Variables "

        ''' <summary>
        ''' Field initializers do not run during binary deserialization, so this field is shared
        ''' and is set once for the type, including for deserialized instances.
        ''' </summary>
        <NonSerialized()> _
        Private Shared ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.LogicLibrary2.DeviceData.LogicConstraints")

        ''' <summary>
        ''' Holds every row exactly as loaded, including rows whose range is "-1". Filtering happens
        ''' only in SetupLogicConstraints.
        ''' </summary>
        Private _logicConstraints As List(Of LogicConstraint)

        ''' <summary>
        ''' These initializers run at construction. The fields are never reset, so a later call to
        ''' SetupLogicConstraints only overwrites the fields that have matching rows.
        ''' </summary>
        Private _feedbackStartingBPI As Integer = DATAVALUENOTSET
        Private _logicCountersAvailable As Integer = DATAVALUENOTSET
        Private _logicLatchesAvailable As Integer = DATAVALUENOTSET
        Private _logicTimersAvailable As Integer = DATAVALUENOTSET
        Private _maxFeedbackAllowed As Integer = DATAVALUENOTSET
        Private _maxGatesAllowedPerDiagram As Integer = DATAVALUENOTSET
        Private _maxGatesAllowedPerPLLevel As Integer = DATAVALUENOTSET
        Private _maxPLLevelAllowed As Integer = DATAVALUENOTSET
        Private _maxPointsAllowedPerPLLevel As Integer = DATAVALUENOTSET
        Private _multiPortGateMaxInputLimit As Integer = DATAVALUENOTSET
        Private _offPageIOEnabled As Boolean
        Private _overallNodeCountLimit As Integer = DATAVALUENOTSET
        Private _toggleLatchesAvailable As Integer = DATAVALUENOTSET
#End Region


#Region " Public Subroutines and functions "

        ''' <summary>
        ''' Creates a list of the valid Logic Constraints given the current BESTLogicPlus version and part number.
        ''' </summary>
        ''' <param name="mainDatabase">Database object used to retrieve data from the database.</param>
        Friend Sub New(ByVal mainDatabase As MainDatabase)
            _logicConstraints = New List(Of LogicConstraint)
            LoadLogicConstraintData(mainDatabase)
        End Sub

        ''' <summary>
        ''' Visits the rows in load order. When several matching rows name the same property, the
        ''' last one wins. A field that no row matches on this call keeps whatever an earlier call
        ''' gave it.
        ''' </summary>
        Public Sub SetupLogicConstraints(ByVal currentPLCCodeCC As Integer, ByVal applicationOption As String)
            For Each constraint As LogicConstraint In _logicConstraints
                ' Rows marked "-1" are skipped before the range check, so they never set a value.
                If constraint.LogicPLCCodeCCRange <> "-1" Then
                    ' Unlike LogicComponents, this passes applicationOption too, so a row can
                    ' depend on that option as well as on the value.
                    If LogicHelpers.PLCCCIsIncludedInPLCCCRange(
                        constraint.LogicPLCCodeCCRange,
                        currentPLCCodeCC,
                        applicationOption) Then

                        ' Both sides are upper-cased, so "maxplleveLallowed" matches the same case
                        ' as "MaxPLLevelAllowed".
                        Select Case constraint.PropertyName.ToUpper
                            Case "FeedbackStartingBPI".ToUpper()
                                ' CInt on a string that is not numeric throws and ends the loop,
                                ' leaving the remaining rows unapplied.
                                _feedbackStartingBPI = CInt(constraint.PropertyData)
                            Case "LogicCountersAvailable".ToUpper()
                                _logicCountersAvailable = CInt(constraint.PropertyData)
                            Case "LogicLatchesAvailable".ToUpper()
                                _logicLatchesAvailable = CInt(constraint.PropertyData)
                            Case "LogicTimersAvailable".ToUpper()
                                _logicTimersAvailable = CInt(constraint.PropertyData)
                            Case "MaxFeedbackAllowed".ToUpper()
                                _maxFeedbackAllowed = CInt(constraint.PropertyData)
                            Case "MaxGatesAllowedPerDiagram".ToUpper()
                                _maxGatesAllowedPerDiagram = CInt(constraint.PropertyData)
                            Case "MaxGatesAllowedPerPLLevel".ToUpper()
                                _maxGatesAllowedPerPLLevel = CInt(constraint.PropertyData)
                            Case "MaxPointsAllowedPerPLLevel".ToUpper()
                                _maxPointsAllowedPerPLLevel = CInt(constraint.PropertyData)
                            Case "MaxPLLevelAllowed".ToUpper()
                                _maxPLLevelAllowed = CInt(constraint.PropertyData)
                            Case "MultiPortGateMaxInputLimit".ToUpper()
                                _multiPortGateMaxInputLimit = CInt(constraint.PropertyData)
                            Case "OffPageIOEnabled".ToUpper()
                                ' Convert.ToBoolean accepts only "True" or "False" in any casing,
                                ' and throws FormatException for other text, such as "1".
                                _offPageIOEnabled = Convert.ToBoolean(constraint.PropertyData)
                            Case "OverallNodeCountLimit".ToUpper()
                                _overallNodeCountLimit = CInt(constraint.PropertyData)
                            Case "ToggleLatchesAvailable".ToUpper()
                                _toggleLatchesAvailable = CInt(constraint.PropertyData)
                            Case Else
                                ' An unknown name is only logged, and the loop continues with the
                                ' next row.
                                log.ErrorFormat("Invalid Logic Constraint property name found: {0}", constraint.PropertyName)
                        End Select
                    End If
                End If
            Next

        End Sub

#End Region

#Region " Private Subroutines and functions "

        ''' <summary>
        ''' Replaces the list created in the constructor with a fresh one, so a reload does not
        ''' append to old rows.
        ''' </summary>
        Private Sub LoadLogicConstraintData(ByVal mainDatabase As MainDatabase)
            With mainDatabase
                Try
                    _logicConstraints = New List(Of LogicConstraint)

                    ' Rows are read with the command ordered on the ID column. That order decides
                    ' which row wins when two matching rows set the same property.
                    Using reader As IDataReader = .ReadData(.ReadAllDataFromTableOrderedCommand("LogicSetupData", "ID"))
                        While reader.Read
                            Dim propName As String = reader("PropertyName").ToString()
                            Dim propData As String = reader("PropertyData").ToString()
                            ' The range column is read under the name "logicPLCCodeCCRange". A
                            ' missing column throws and is wrapped below.
                            Dim propPLCCodeCCRange As String = reader("logicPLCCodeCCRange").ToString()

                            Dim logicConstraint As New LogicConstraint(propName, propData, propPLCCodeCCRange)
                            _logicConstraints.Add(logicConstraint)

                        End While
                    End Using

                Catch ex As Exception
                    ' Rows read before the failure remain in _logicConstraints.
                    Throw New Exception("Error Loading Logic Setup Data.", ex)
                End Try
            End With
        End Sub

#End Region

#Region " Structures "

        ''' <summary>
        ''' One row of LogicSetupData, kept as raw strings. Parsing happens only when
        ''' SetupLogicConstraints applies the row.
        ''' </summary>
        <Serializable()> _
        Public Class LogicConstraint

#Region " Properties "

            Public ReadOnly Property LogicPLCCodeCCRange() As String
                Get
                    Return _logicPLCCodeCCRange
                End Get
            End Property

            ''' <summary>
            ''' Represents the name of a specific Logic Constraint.
            ''' </summary>
            Public ReadOnly Property PropertyName() As String
                Get
                    Return _propertyName
                End Get
            End Property

            ''' <summary>
            ''' Represents the value for the Logic Constraint.
            ''' </summary>
            Public ReadOnly Property PropertyData() As String
                Get
                    Return _propertyData
                End Get
            End Property

#End Region

#Region " Private Variables "
            Private ReadOnly _propertyName As String
            Private ReadOnly _propertyData As String
            Private ReadOnly _logicPLCCodeCCRange As String
#End Region

#Region " Public Subroutines and functions "

            ''' <summary>
            ''' Stores the three column values unchanged.
            ''' </summary>
            Friend Sub New(ByVal propertyName As String, ByVal propertyData As String, ByVal logicPLCCodeCCRange As String)
                _propertyName = propertyName
                _propertyData = propertyData
                _logicPLCCodeCCRange = logicPLCCodeCCRange
            End Sub

#End Region

        End Class

#End Region
    End Class

End Namespace
