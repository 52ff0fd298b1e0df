Namespace LogicCompiler
Public Class CompilerBaseClass
    Public MyPathFinder As PathFinder

    Private _shouldBeQuiet As Boolean = False
    ''' <summary>
    ''' The setter writes to MyPathFinder's message box, so MyPathFinder must be assigned before
    ''' this property is set.
    ''' </summary>
    Public Property ShouldBeQuiet() As Boolean
        Get
            Return _shouldBeQuiet
        End Get
        Set(ByVal Value As Boolean)
            _shouldBeQuiet = Value
            MyPathFinder.MyMessageBox.QuietMode = Value
        End Set
    End Property
    Public MyMessageBox As New ComplierMessages
    Private _compilerMode As ILogicCompiler.CompilerModes
    ''' <summary>
    ''' Test mode forces quiet output; switching to another mode afterwards does not turn it back
    ''' off.
    ''' </summary>
    Public Property CompilerMode() As ILogicCompiler.CompilerModes
        Get
            Return _compilerMode
        End Get
        Set(ByVal Value As ILogicCompiler.CompilerModes)
            _compilerMode = Value
            If Value = ILogicCompiler.CompilerModes.Test Then
                ShouldBeQuiet = True
                MyMessageBox.QuietMode = True
            End If
        End Set
    End Property

    Public CompilationMode As CompilationModes
    Public BoxMode As BoxModes

    Public Function IsCounterOrTimer(ByVal lcm As BaslerMarkers.LogicComponentMnemonics) As Boolean
        Return lcm = BaslerMarkers.LogicComponentMnemonics.Counter Or _
               lcm = BaslerMarkers.LogicComponentMnemonics.DropOutTimer Or _
               lcm = BaslerMarkers.LogicComponentMnemonics.PickupTimer
    End Function

    Public Enum CompilationModes
        Brief   ' Normal behaviour
        Verbose ' Much more wordy description of the parts
    End Enum
    Public Enum BoxModes
        Ignore ' Compilation with current combination box variables
        Multiple ' Compilation will be run for every combination box setting
        Future
    End Enum

    Protected StopTraversing As Integer = 999999
    Protected StopTraversingFeedback As Integer = 888888   ' Coming back around from a feedback link, and leaving should be traversing
    Protected RecursiveTransversingCount As Integer
    Protected RecursiveBackingUpCount As Integer
End Class
End Namespace
