''' <summary>
''' What a plug-in reads from its device database: the binary points its combos list and the default logic of a new
''' file.
''' </summary>
Public Class DeviceDataTests

    <Fact>
    Public Sub BinaryPointDescriptions_KeepOneEntryPerPoint_WhenTheLastHaveNone()
        Dim points As New BinaryPointCollection
        points.Add(3, New BinaryPointCollection.BPIItem(3, "OUT2", "", "", Nothing))
        points.Add(1, New BinaryPointCollection.BPIItem(1, "IN1", "Input 1", "", Nothing))
        points.Add(2, New BinaryPointCollection.BPIItem(2, "OUT1", "", "", Nothing))
        Assert.Equal("1,2,3", points.GetAllBPIndices())
        Assert.Equal({"Input 1", "", ""}, points.GetAllBPDescriptions().Split(","c))
    End Sub

End Class
