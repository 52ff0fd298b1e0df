' Named start values that screen designers give the OldState property (the previous selection
' index) of the combo boxes and list boxes. Each stands for 0, the value OldState starts with.

Partial Public Class BaslerComboBox
    Public Enum VisualStates
        Normal = 0
    End Enum
End Class

Public Enum BaslerControlState
    NeverRead = 0
End Enum

Public Enum CurrentState
    None = 0
End Enum

Public Enum ValueSelectionState
    None = 0
End Enum

Namespace Enumerations
    Public Enum PreviousState
        Enabled = 0
    End Enum
End Namespace
