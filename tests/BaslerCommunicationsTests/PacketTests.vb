Imports System.Threading.Tasks
Imports Basler.Communications
Imports Xunit

''' <summary>
''' Request packets as CommandPacket builds them: an 8-byte header, then the key-value pairs.
''' </summary>
Public Class PacketTests

    <Fact>
    Public Sub PairWithOptionsThatFillsThePacketLimit_IsSentInOnePacket()
        ' The pair's Length counts its 2 length bytes, 4 key bytes, 4 option bytes and 10 value
        ' bytes: 20, so with the 8-byte header it fills a 28-byte packet exactly.
        Dim pair As New CommandPacket.KeyValuePair With {.Key = 3001, .Value = New Byte(9) {}, .Length = 20, .HasOptions = True,
                                                         .Options = New CommandPacket.KvpOptions With {.Length = 4}}
        Dim header As New CommandPacket.CommandHeader With {.Command = CommandPacket.Commands.Edit,
                                                            .RequestFlag = CommandPacket.RequestFlags.Key Or CommandPacket.RequestFlags.KvpOptions}
        Dim packets() As Parameters = Nothing

        Dim build As Task(Of Boolean) = Task.Run(Function() CommandPacket.CreatePackets(packets, header, {pair}, 1, 28))

        Assert.True(build.Wait(10000), "building the packets should not hang")
        Assert.True(build.Result)
        Assert.Single(packets)
        Assert.Equal(28, packets(0).TxBuffer.Length)
    End Sub

End Class
