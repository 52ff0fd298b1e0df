' Registers a set of per-key version-change settings for this application on top of those of the
' shared base rules class, and maps an active CC version number to a compatible logic CC value.
' The base class receives the application in its constructor and calls the overridable AddRules
' with a sorted list. AddRules fills that list with one settings object per nine-digit string key
' and then hands the same list to the base implementation. Entries differ only in their key,
' except the last, whose rule is a method reference instead of a constant lambda and whose second
' argument is an empty string.
Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' Has no state of its own: everything it contributes goes through the constructor chain and the
''' AddRules override, so the base class decides when and how often the rules are built.
''' </summary>
Public Class AppVersionRules
    Inherits BaseVersionRules

    ''' <summary>
    ''' Only forwards the application to the base constructor. Any rule building the base does
    ''' during construction runs before this body, so this class must not rely on its own setup
    ''' having run by then.
    ''' </summary>
    Public Sub New(app As IApplication)
        MyBase.New(app)
    End Sub

    ''' <summary>
    ''' Pure mapping with no range checking. For example, 1 and 2 return 1, while 3, 4, 0 or a
    ''' negative number all fall into Case Else and return 3. A caller that needs invalid versions
    ''' rejected must check them before calling.
    ''' </summary>
    Public Function GetCompatibleLogicCCValue(activeCCVersion As Integer) As Integer
        Select Case activeCCVersion
            ' Versions 1 and 2 share the same compatible value, so adding a new version that
            ' should also map to 1 means extending this case list.
            Case 1, 2
                Return 1
            ' Catch-all for every other integer, including values that are not real versions.
            Case Else
                Return 3
        End Select

    End Function

    ''' <summary>
    ''' Runs its own registrations first and then calls the base implementation, so the list already
    ''' holds these 44 entries when the base adds or inspects its own. SortedList.Add throws
    ''' ArgumentException on a duplicate key. A key added here that the base also adds with Add
    ''' would therefore fail at rule-building time instead of overriding quietly.
    ''' </summary>
    Protected Overrides Sub AddRules(changeSettings As SortedList(Of String, BaseVersionRules.CCVersionChangeSettings))
        ' The key passed to Add is repeated as the first constructor argument for every entry, and
        ' the two copies must stay identical when editing. Each entry before the last has "0" as
        ' its second argument and a rule whose lambda always returns False.
        changeSettings.Add("432100112", _
            New CCVersionChangeSettings("432100112", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("401900003", _
            New CCVersionChangeSettings("401900003", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("432100115", _
            New CCVersionChangeSettings("432100115", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        ' Insertion order has no effect on how the list is later enumerated. SortedList keeps its
        ' keys ordered by the string comparer, and because every key here has nine digits, that
        ' order matches numeric order. For example, "200000000" sorts before "200000003", even
        ' though it is added after it.
        changeSettings.Add("200000008", _
            New CCVersionChangeSettings("200000008", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200000011", _
            New CCVersionChangeSettings("200000011", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200000013", _
            New CCVersionChangeSettings("200000013", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200000053", _
            New CCVersionChangeSettings("200000053", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200000000", _
            New CCVersionChangeSettings("200000000", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200000003", _
            New CCVersionChangeSettings("200000003", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200000005", _
            New CCVersionChangeSettings("200000005", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200000051", _
            New CCVersionChangeSettings("200000051", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200000032", _
            New CCVersionChangeSettings("200000032", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200000035", _
            New CCVersionChangeSettings("200000035", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200000037", _
            New CCVersionChangeSettings("200000037", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200000059", _
            New CCVersionChangeSettings("200000059", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200000016", _
            New CCVersionChangeSettings("200000016", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200000019", _
            New CCVersionChangeSettings("200000019", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200000021", _
            New CCVersionChangeSettings("200000021", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200000055", _
            New CCVersionChangeSettings("200000055", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        ' This block is mostly a consecutive run from 200020043 to 200020065, with 200020053,
        ' 200020054 and 200020055 left out. Adding a missing number is safe only if no other
        ' registration in this list or in the base uses the same key.
        changeSettings.Add("200020043", _
            New CCVersionChangeSettings("200020043", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200020044", _
            New CCVersionChangeSettings("200020044", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200020045", _
            New CCVersionChangeSettings("200020045", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200020046", _
            New CCVersionChangeSettings("200020046", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200020047", _
            New CCVersionChangeSettings("200020047", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200020048", _
            New CCVersionChangeSettings("200020048", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200020049", _
            New CCVersionChangeSettings("200020049", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200020050", _
            New CCVersionChangeSettings("200020050", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200020051", _
            New CCVersionChangeSettings("200020051", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200020052", _
            New CCVersionChangeSettings("200020052", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200020056", _
            New CCVersionChangeSettings("200020056", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200020057", _
            New CCVersionChangeSettings("200020057", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200020058", _
            New CCVersionChangeSettings("200020058", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200020059", _
            New CCVersionChangeSettings("200020059", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200020060", _
            New CCVersionChangeSettings("200020060", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200020061", _
            New CCVersionChangeSettings("200020061", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200020062", _
            New CCVersionChangeSettings("200020062", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200020063", _
            New CCVersionChangeSettings("200020063", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200020064", _
            New CCVersionChangeSettings("200020064", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200020065", _
            New CCVersionChangeSettings("200020065", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        ' These four keys fall numerically before the run above, but they are appended afterward.
        ' The sorted list still places them first within the 200020 group, so their position in
        ' this method is only for readability.
        changeSettings.Add("200020008", _
            New CCVersionChangeSettings("200020008", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200020011", _
            New CCVersionChangeSettings("200020011", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200020024", _
            New CCVersionChangeSettings("200020024", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        changeSettings.Add("200020027", _
            New CCVersionChangeSettings("200020027", _
                                        "0", New CCVerChangeRule(Function() False), _
                                        "", False, ""))
        ' This is the only entry whose rule is evaluated by a method, CheckUpdateSOELogMask,
        ' rather than a constant False lambda. It is also the only entry whose second argument is
        ' an empty string instead of "0". Any change to that method's signature must still fit the
        ' CCVerChangeRule delegate, or this AddressOf will not compile.
        changeSettings.Add("600180009", _
            New CCVersionChangeSettings("600180009", _
                                        "", New CCVerChangeRule(AddressOf CheckUpdateSOELogMask), _
                                        "", False, ""))

        ' This call must stay after the Add calls above. Moving it earlier would let the base see
        ' a list without these entries. Removing it would drop whatever settings the base
        ' contributes.
        MyBase.AddRules(changeSettings)
    End Sub

End Class
