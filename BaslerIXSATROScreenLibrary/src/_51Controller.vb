Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' Time overcurrent screen. Mode and CT Source handling is the same as the 50 screen; only the
''' function checked against the style differs.
''' </summary>
Public Class _51Controller
    Inherits _50Controller

    Protected Overrides ReadOnly Property FunctionKind() As FunctionListEnum
        Get
            Return FunctionListEnum.F51
        End Get
    End Property

    Protected Overrides Sub ModeChanged()
        MyBase.ModeChanged()
        SetEnabledStates()
    End Sub

    ''' <summary>
    ''' Hook for enabled states that depend on more than Mode (style, options). It runs after
    ''' every Mode change, once the base has set the Mode-driven states.
    ''' </summary>
    Protected Overridable Sub SetEnabledStates()
    End Sub

End Class
