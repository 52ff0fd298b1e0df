''' <summary>
''' Keeps the rules of one controller sorted by integer rule order, so enumeration yields them in
''' ascending order whatever order they were loaded in. Each rule pairs a trigger name and its
''' trigger values with an action, its action values and its action names. All of these are strings
''' split from comma-separated database text.
''' </summary>
<Serializable()> _
Public Class AutoGenRulesCollection
    Inherits SortedList(Of Integer, AutoGenRulesCollection.AutoGenRule)
    Public Shadows Sub Add(ByVal ruleOrder As Integer, ByVal triggerName As String, ByVal triggerValues() As String _
                           , ByVal action As String, ByVal actionValues() As String, ByVal actionNames() As String)
        Dim agr As New AutoGenRule With {.RuleOrder = ruleOrder, .TriggerName = triggerName, .TriggerValues = triggerValues _
                                      , .Action = action, .ActionValues = actionValues, .ActionNames = actionNames}
        ' The rule order is both the key and the rule's RuleOrder; the base Add throws
        ' ArgumentException if that order is already present.
        MyBase.Add(ruleOrder, agr)
        agr = Nothing
    End Sub
    <Serializable()> _
    Public Class AutoGenRule

        ''' <summary>
        ''' RuleOrder mirrors the collection key, but changing it later does not move the rule
        ''' within the sorted list.
        ''' </summary>
        Private _ruleOrder As Integer
        Private _triggerName As String
        ''' <summary>
        ''' When filled by LoadAutoGenControllers these arrays are never Nothing but may have zero
        ''' length.
        ''' </summary>
        Private _triggerValues() As String
        Private _action As String
        Private _actionValues() As String
        Private _actionNames() As String

        Public Property RuleOrder() As Integer
            Get
                Return _ruleOrder
            End Get
            Set(ByVal value As Integer)
                _ruleOrder = value
            End Set
        End Property

        Public Property TriggerName() As String
            Get
                Return _triggerName
            End Get
            Set(ByVal value As String)
                _triggerName = value
            End Set
        End Property

        Public Property TriggerValues() As String()
            Get
                Return _triggerValues
            End Get
            Set(ByVal value As String())
                _triggerValues = value
            End Set
        End Property

        Public Property Action() As String
            Get
                Return _action
            End Get
            Set(ByVal value As String)
                _action = value
            End Set
        End Property

        Public Property ActionValues() As String()
            Get
                Return _actionValues
            End Get
            Set(ByVal value As String())
                _actionValues = value
            End Set
        End Property

        Public Property ActionNames() As String()
            Get
                Return _actionNames
            End Get
            Set(ByVal value As String())
                _actionNames = value
            End Set
        End Property

    End Class

End Class
