Imports System.IO
Imports System.Threading.Tasks
Imports Basler.IXSATRO.LogicLibrary.LogicCompilerOrg2020

''' <summary>
''' The 2020 compiler's optimizer, fed raw code lines as the compiler writes them.
''' </summary>
Public Class Org2020DecoderRingTests

    ''' <summary>Runs Optimize with no gate limit and fails the test if it does not return within 20 s.</summary>
    Private Shared Function Optimize(ParamArray rawLines As String()) As Boolean
        Dim ring As New DecoderRing()
        ring.StreamToString(New StreamReader(New MemoryStream(Text.Encoding.ASCII.GetBytes(String.Join(vbCrLf, rawLines)))))
        Using writer As New StreamWriter(New MemoryStream())
            Dim run As Task(Of Boolean) = Task.Run(Function() ring.Optimize(writer, -1))
            Assert.True(run.Wait(20000), "Optimize did not return")
            Return run.Result
        End Using
    End Function

    <Fact>
    Public Sub Optimize_TwoBuffersNextToEachOtherOnOneLevel_Returns()
        Assert.True(Optimize(";LOGICTEST Logic raw code;", "BUF:10,11:0,1:;", "BUF:0:2:|BUF:1:3:;", "AND:2,3:4:;", "BUF:4:20:;"))
    End Sub

    <Fact>
    Public Sub Surfer_LevelAdded_IsReadBack()
        Dim surfer As New Surfer()
        Dim level As New LevelStructure()
        surfer.Add(level)
        Assert.Same(level, surfer.item(0))
    End Sub
End Class
