' Holds the state the compiler classes share: the path finder, a message box, the quiet flag, the
' compiler mode, the compilation and box modes, and traversal counters and limits. Setting
' ShouldBeQuiet passes the flag to the path finder's message box. Setting CompilerMode to Test
' also sets ShouldBeQuiet. Because of that, MyPathFinder must be assigned before either property
' is set.
#Region " Imports "

Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary.LogicCompilerOrg2020.LogicCommon
Imports Basler.IXSATRO.LogicLibrary.LogicCompilerOrg2020.LogicGraphs

#End Region

Namespace LogicCompilerOrg2020

    Public Class CompilerBaseClass

#Region " Class variables "

        'class variables
        Public MyPathFinder As PathFinder


#Region " messagebox object "

        Public MyMessageBox As New ComplierMessages
        Private _shouldBeQuiet As Boolean = False

#End Region

#Region " Compiler Modes "

        Public Enum BoxModes
            Ignore
            Multiple
            Future
        End Enum
        Public Enum CompilationModes
            Brief
            Verbose
        End Enum
        ''' <summary>
        ''' The setter reads MyPathFinder.MyMessageBox, so assigning this while MyPathFinder is
        ''' Nothing throws. This class's own MyMessageBox is not updated here.
        ''' </summary>
        Public Property ShouldBeQuiet As Boolean
            Get
                Return _shouldBeQuiet
            End Get
            Set(ByVal value As Boolean)
                _shouldBeQuiet = value
                MyPathFinder.MyMessageBox.QuietMode = value
            End Set
        End Property

        Private _compilerMode As ILogicCompiler.CompilerModes
        Public Property CompilerMode As ILogicCompiler.CompilerModes
            Get
                Return _compilerMode
            End Get
            Set(ByVal value As ILogicCompiler.CompilerModes)
                _compilerMode = value

                ' Only Test turns quiet on. Switching to another mode later does not turn it off
                ' again.
                If value = ILogicCompiler.CompilerModes.Test Then
                    Me.ShouldBeQuiet = True
                    MyMessageBox.QuietMode = True
                End If
            End Set
        End Property

        ''' <summary>
        ''' As a plain field, this starts as Brief, the first member. In that case BuildALevelLine
        ''' writes only the left side of each level line.
        ''' </summary>
        Public CompilationMode As CompilationModes

        Public BoxMode As BoxModes

#End Region

#End Region

#Region " Helper methods "

        Public Function IsCounterOrTimer(ByVal lcm As Basler.IXSATRO.LogicLibrary.BaslerMarkers.LogicComponentMnemonics) As Boolean
            Return lcm = LogicComponentMnemonics.Counter Or _
                lcm = LogicComponentMnemonics.DropOutTimer Or _
                lcm = LogicComponentMnemonics.PickupTimer
        End Function

#End Region

#Region " Constants "

        Protected StopTraversing As Integer = 999999  'maxlvls can even have plus 99999
        Protected StopTraversingFeedback As Integer = 888888
        Protected RecursiveTransversingCount As Integer
        Protected RecursiveBackingUpCount As Integer

#End Region

    End Class

End Namespace
