' Runs the compiler's PLC code optimization step and keeps its log. Optimize opens the optimizer
' log, reads the raw PLC code into a CompilerOTF and has it write optimized code to the device's
' PLC code writer with duplicate removal on. It then closes the code and intermediate writers and
' the log. Every file goes through the one ICompilerFileHandler, which must supply the raw-code
' reader, the code writer, the intermediate writers and the log. The worker methods echo read and
' optimization errors to Console.Error and the log, then rethrow them. Exceptions from opening or
' closing the log are not rethrown; they give a beep and a False result.
Option Explicit On
Option Strict On

Imports Basler.IXSATRO.LogicLibrary.LogicCompiler.ICompilerFileHandler

Namespace LogicCompiler

Public Class Optimizer

    ''' <summary>
    ''' Shared by every method here and handed on to CompilerOTF and DecoderRing, so all of them log
    ''' to the same files.
    ''' </summary>
    Private _myFileHandler As ICompilerFileHandler
    Private _logicSetupData As LogicSetupData

    Public Sub New(ByVal DeviceName As String, ByVal fileHandler As ICompilerFileHandler, ByVal logicSetupData As LogicSetupData)
        _myFileHandler = fileHandler
        _logicSetupData = logicSetupData

        ' A failed log open does not stop construction. The writes that follow go to a log the
        ' handler may not have open.
        If OpenUpOptimizerLog() Then
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, "Optimizer Log creation " & DateAndTime.Now.ToString)

        Else
            Beep() 'as if they couldn't see an error message box
        End If
    End Sub

    ''' <summary>
    ''' Returns the optimizer's result. An exception from the optimization propagates after
    ''' CloseDownOptimizer runs.
    ''' </summary>
    Public Function Optimize(ByVal deviceName As String) As Boolean

        Dim OptimizerResult As Boolean = False
        ' The log is opened again here, so each Optimize call asks the handler for a log writer
        ' even after the constructor already did.
        If OpenUpOptimizerLog() Then
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, "Optimizer Log creation " & DateAndTime.Now.ToString)

        Else
            Beep() 'as if they couldn't see an error message box
        End If

        Dim GoodToGo As Boolean = True
        ' GoodToGo is always True here, so duplicate removal is always requested.
        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, "Second OptimizePLCCode run (new deduplicate)")
        Try
            OptimizerResult = OptimizePLCCodeNewer(deviceName, GoodToGo)    'deduplicate
        Catch
            ' The log is closed before the exception leaves, and the bare Throw keeps the original
            ' stack trace.
            CloseDownOptimizer()
            Throw
        End Try
        ' Both branches close the log; the second returns False.
        If OptimizerResult Then
            CloseDownOptimizer()
            Return True
        Else
            CloseDownOptimizer()
            Return OptimizerResult
        End If

    End Function

    ''' <summary>
    ''' This path reads with DecoderRing rather than CompilerOTF. An optimization that returns False
    ''' only beeps and is logged, while exceptions are rethrown.
    ''' </summary>
    Private Function OptimizePLCCode(ByVal DeviceName As String, ByVal RemoveDuplicates As Boolean) As Boolean

        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, "Decoder Ring's creation " & DateAndTime.Now.ToString)
        Dim myDecoderRing As New DecoderRing(_myFileHandler, _logicSetupData)
        Dim writer As IO.TextWriter = Console.Error

        Dim FunctionSuccessFlag As Boolean = False

        Try
            ' A read failure is rethrown from this Try, so the Finally below that closes the
            ' writers does not run for it.
            myDecoderRing.StreamToString(_myFileHandler.GetPLCRawCodeFileReader)
        Catch ex As Exception
            writer.WriteLine("Reading of PLC raw code failed. Will try to close all files.")
            writer.WriteLine("Error message was --> " & ex.Message)
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, "Reading of PLC raw code failed." & ex.Message)
            ' Throw ex rethrows the same exception object, but its stack trace now starts here.
            Throw ex
        End Try

        Try

            ' The gate limit for a diagram comes from the setup data, and the code writer is
            ' obtained for the given device name.
            If myDecoderRing.Optimize(_myFileHandler.GetPLCCodeWriter(DeviceName), _logicSetupData.MaxGatesAllowedDiagram, RemoveDuplicates) Then
                FunctionSuccessFlag = True
            Else
                Beep() 'just so they know there was a problem
                _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, "Standard Optimizations failed.")
            End If

        Catch ex As Exception
            writer.WriteLine("Optimization of PLC raw code failed. Will try to close all files.")
            writer.WriteLine("Error message was --> " & ex.Message)
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, "Optimization of PLC raw code failed." & ex.Message)
            Throw ex
        Finally
            ' Runs on success, on a False result and on an exception from GetPLCCodeWriter or
            ' Optimize, so both writer sets are always released once reading has succeeded.
            _myFileHandler.ClosePLCCodeWriter()
            _myFileHandler.ClosePLCIntermediateWriters()
        End Try

        Return FunctionSuccessFlag

    End Function

    ''' <summary>
    ''' Path using CompilerOTF.OptimizeNEW. The writers are closed in the Finally, whether
    ''' OptimizeNEW returns or it or GetPLCCodeWriter throws.
    ''' </summary>
    Private Function OptimizePLCCodeNewer(ByVal deviceName As String, ByVal RemoveDuplicates As Boolean) As Boolean

        Dim FunctionSuccessFlag As Boolean = False
        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, "New Decoder Ring's creation " & DateAndTime.Now.ToString)
        Dim bigBoyISPrime As New CompilerOTF(_myFileHandler, _logicSetupData)
        bigBoyISPrime.ShouldBeQuiet = False

        Dim writer As IO.TextWriter = Console.Error
        Try
            ' As in OptimizePLCCode, a failed read exits here without closing the PLC writers.
            bigBoyISPrime.StreamToString(_myFileHandler.GetPLCRawCodeFileReader)
        Catch ex As Exception
            writer.WriteLine("Reading of PLC raw code failed. Will try to close all files.")
            writer.WriteLine("Error message was --> " & ex.Message)
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, "Reading of PLC raw code failed." & ex.Message)
            Throw ex
        End Try

        Try
            ' A False result from OptimizeNEW is not logged here; only the returned flag reports
            ' it.
            If bigBoyISPrime.OptimizeNEW(_myFileHandler.GetPLCCodeWriter(deviceName), _logicSetupData.MaxGatesAllowedDiagram, RemoveDuplicates) Then
                FunctionSuccessFlag = True
            End If
        Catch ex As Exception
            writer.WriteLine("Optimization of PLC raw code failed. Will try to close all files.")
            writer.WriteLine("Error message was --> " & ex.Message)
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, "Optimization of PLC raw code failed." & ex.Message)
            Throw ex
        Finally
            _myFileHandler.ClosePLCCodeWriter()
            _myFileHandler.ClosePLCIntermediateWriters()
        End Try

        Return FunctionSuccessFlag

    End Function

    ''' <summary>
    ''' Like OptimizePLCCodeNewer, except that it calls CompilerOTF.Optimize instead of
    ''' OptimizeNEW.
    ''' </summary>
    Private Function OptimizePLCCodeNew(ByVal deviceName As String, ByVal RemoveDuplicates As Boolean) As Boolean

        Dim FunctionSuccessFlag As Boolean = False
        _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, "New Decoder Ring's creation " & DateAndTime.Now.ToString)
        Dim bigBoyISPrime As New CompilerOTF(_myFileHandler, _logicSetupData)
        bigBoyISPrime.ShouldBeQuiet = False

        Dim writer As IO.TextWriter = Console.Error
        Try
            bigBoyISPrime.StreamToString(_myFileHandler.GetPLCRawCodeFileReader)
        Catch ex As Exception
            writer.WriteLine("Reading of PLC raw code failed. Will try to close all files.")
            writer.WriteLine("Error message was --> " & ex.Message)
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, "Reading of PLC raw code failed." & ex.Message)
            Throw ex
        End Try

        Try
            ' The writers are closed inside the Try, so if GetPLCCodeWriter or Optimize throws,
            ' this method leaves them open.
            If bigBoyISPrime.Optimize(_myFileHandler.GetPLCCodeWriter(deviceName), _logicSetupData.MaxGatesAllowedDiagram, RemoveDuplicates) Then
                FunctionSuccessFlag = True
            End If
            _myFileHandler.ClosePLCCodeWriter()
            _myFileHandler.ClosePLCIntermediateWriters()
        Catch ex As Exception
            writer.WriteLine("Optimization of PLC raw code failed. Will try to close all files.")
            writer.WriteLine("Error message was --> " & ex.Message)
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, "Optimization of PLC raw code failed." & ex.Message)
            Throw ex
        End Try

        Return FunctionSuccessFlag

    End Function

    ''' <summary>
    ''' Returns True only if the handler opens the optimizer log and accepts the first line. The
    ''' writer is requested under the fixed name "Device Name" whatever device is being compiled.
    ''' </summary>
    Private Function OpenUpOptimizerLog() As Boolean

        Dim FunctionSuccessFlag As Boolean = False
        Dim writer As IO.TextWriter = Console.Error
        Try
            _myFileHandler.GetOptimizerLogWriter("Device Name")
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, "Optimization Begining")
            FunctionSuccessFlag = True
        Catch ex As Exception
            Beep() 'just so they know there was a problem
            writer.WriteLine("Opening up Optimizer Log file failed.")
            writer.WriteLine("Error message was --> " & ex.Message)
        End Try

        Return FunctionSuccessFlag

    End Function

    ''' <summary>
    ''' Writes the completion line and closes the log. Any exception is reported to Console.Error
    ''' and gives False, and Optimize does not check this result.
    ''' </summary>
    Private Function CloseDownOptimizer() As Boolean

        Dim FunctionSuccessFlag As Boolean = False
        Dim writer As IO.TextWriter = Console.Error
        Try
            _myFileHandler.WriteStuff(ICompilerFileHandler.Files.OptimizerLog, "Optimization Complete")
            _myFileHandler.CloseThisFile(ICompilerFileHandler.Files.OptimizerLog)
            FunctionSuccessFlag = True
        Catch ex As Exception
            Beep() 'just so they know there was a problem
            writer.WriteLine("Closing down Optimizer Log file failed.")
            writer.WriteLine("Error message was --> " & ex.Message)
        End Try

        Return FunctionSuccessFlag

    End Function

End Class
End Namespace
