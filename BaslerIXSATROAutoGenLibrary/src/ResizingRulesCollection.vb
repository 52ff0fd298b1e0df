''' <summary>
''' Resizing rules of one view (ResizingRules table), enumerated in ascending RuleOrder. A screen's
''' layout code runs them in that order after the view is built.
''' </summary>
<Serializable()> _
Public Class ResizingRulesCollection
    Inherits SortedList(Of Integer, ResizingRulesCollection.ResizingRule)

    ''' <summary>
    ''' A RuleOrder that is already present makes SortedList.Add throw ArgumentException.
    ''' </summary>
    Public Shadows Sub Add(ByVal viewName As String, ByVal ruleOrder As Integer, ByVal ruleName As String, ByVal controlNames() As String, _
                           ByVal dependentControlName As String, ByVal gapSize As Integer)
        MyBase.Add(ruleOrder, New ResizingRule With {.ViewName = viewName, .RuleOrder = ruleOrder, .RuleName = ruleName, _
                                                      .ControlNames = controlNames, .DependentControlName = dependentControlName, .GapSize = gapSize})
    End Sub

    ''' <summary>The rules in RuleOrder.</summary>
    Public ReadOnly Property Items() As ICollection(Of ResizingRule)
        Get
            Return Me.Values
        End Get
    End Property

    ''' <summary>
    ''' One rule: RuleName names the layout rule, ControlNames the controls it moves or sizes,
    ''' DependentControlName the control (or column) they follow, GapSize the space between them.
    ''' </summary>
    <Serializable()> _
    Public Class ResizingRule
        Public Property ViewName As String
        Public Property RuleOrder As Integer
        Public Property RuleName As String
        Public Property ControlNames As String()
        Public Property DependentControlName As String
        Public Property GapSize As Integer
    End Class
End Class
