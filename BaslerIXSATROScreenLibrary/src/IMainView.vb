Imports Basler.IXSATRO.AutoGenLibrary

''' <summary>
''' A view the AutoGen library generates a screen into (BlankView for settings, BlankMeterView for
''' metering): the table of its generated controls and the rules that resize them.
''' </summary>
Public Interface IMainView
    ReadOnly Property ControlTable() As ControlTable
    Property ResizingRules() As ResizingRulesCollection
End Interface

''' <summary>
''' A generated settings view.
''' </summary>
Public Interface ISettingsView
    Inherits IMainView
End Interface

''' <summary>
''' A generated metering view.
''' </summary>
Public Interface IMeterView
    Inherits IMainView
End Interface
