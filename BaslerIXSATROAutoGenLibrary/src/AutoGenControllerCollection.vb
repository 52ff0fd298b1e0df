' Groups the rows of the AutoGenRules table by controller name. LoadAutoGenControllers clears the
' collection, reads each row and splits the comma-separated trigger values, action values and
' action names. Add then finds or creates the controller with that name and appends the rule to
' its rules collection, keyed by rule order. Rows for one controller may arrive in any order,
' because the rules collection sorts them by rule order.
Imports System.Data
Imports Basler.IXSATRO.DataLibrary

<Serializable()> _
Public Class AutoGenControllerCollection
    Inherits System.Collections.ObjectModel.KeyedCollection(Of String, AutoGenControllerCollection.AutoGenController)

    ''' <summary>
    ''' The controller name is the KeyedCollection key, so Contains and Item by name depend on it;
    ''' changing ControllerName after the item is added leaves the stored key unchanged.
    ''' </summary>
    Protected Overrides Function GetKeyForItem(ByVal item As AutoGenControllerCollection.AutoGenController) As String
        Return item.ControllerName
    End Function


    Public Shadows Sub Add(ByVal controllerName As String, ByVal ruleOrder As Integer, ByVal triggerName As String, ByVal triggerValues() As String _
                           , ByVal action As String, ByVal actionValues() As String, ByVal actionNames() As String)
        Dim ctlr As AutoGenController

        ' The first row for a name creates the controller; later rows with that name reuse it and
        ' only add rules.
        If Me.Contains(controllerName) Then
            ctlr = Me.Item(controllerName)
        Else
            ctlr = New AutoGenController
            ctlr.ControllerName = controllerName
            MyBase.Add(ctlr)
        End If
        ' A rule order repeated within one controller makes the sorted rules collection throw
        ' ArgumentException.
        ctlr.Rules.Add(ruleOrder, triggerName, triggerValues, action, actionValues, actionNames)
        ctlr = Nothing
    End Sub

    Public Sub LoadAutoGenControllers(ByVal mainDatabase As MainDatabase)
        Me.Clear()

        Dim dr As IDataReader = mainDatabase.ReadData(mainDatabase.ReadAllDataFromTableCommand("AutoGenRules"))

        Using dr

            While dr.Read()
                Dim controllerName As String = dr("ControllerName").ToString
                Dim ruleOrder As Integer = CType(dr("RuleOrder"), Integer)
                Dim triggerName As String = dr("TriggerName").ToString
                ' RemoveEmptyEntries drops empty pieces, so an empty or DBNull column gives a
                ' zero-length array and "a,,b" gives two values. Pieces are not trimmed, so "a, b"
                ' keeps " b" with its leading space.
                Dim triggerValues() As String = dr("TriggerValues").ToString.Split(New String() {","}, StringSplitOptions.RemoveEmptyEntries)
                Dim actionValues() As String = dr("ActionValues").ToString.Split(New String() {","}, StringSplitOptions.RemoveEmptyEntries)
                Dim action As String = dr("Action").ToString
                Dim actionNames() As String = dr("ActionNames").ToString.Split(New String() {","}, StringSplitOptions.RemoveEmptyEntries)
                Me.Add(controllerName, ruleOrder, triggerName, triggerValues, action, actionValues, actionNames)
            End While
        End Using
    End Sub

    <Serializable()> _
      Public Class AutoGenController
        Private _controllerName As String
        Public Property ControllerName() As String
            Get
                Return _controllerName
            End Get
            Set(ByVal value As String)
                _controllerName = value
            End Set
        End Property
        ''' <summary>
        ''' Initialized so a newly created controller can take rules at once in Add.
        ''' </summary>
        Private _rules As New AutoGenRulesCollection
        Public Property Rules() As AutoGenRulesCollection
            Get
                Return _rules
            End Get
            Set(ByVal value As AutoGenRulesCollection)
                _rules = value
            End Set
        End Property
    End Class
End Class
