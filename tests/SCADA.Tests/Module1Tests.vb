''' <summary>The Modbus rules that every screen rests on: Module1's CRC16 and frames.</summary>
Public Class Module1Tests

    <Fact>
    Public Sub Crc16OfAReadFrameIs840A()
        ' CRC16 returns nothing; it leaves the checksum in the shared crc16hi and crc16lo fields,
        ' so the asserts read those after the call.
        CRC16(New Byte() {1, 3, 0, 0, 0, 1}, 6)
        Assert.Equal(&H84, crc16hi)
        Assert.Equal(&HA, crc16lo)
    End Sub

    <Fact>
    Public Sub SendCommandPackBuildsReadAndWriteFrames()
        SendCommandPack(1, 1, &HF0, 0, 1)
        Assert.Equal(New Byte() {1, 3, &HF0, 0, 0, 1, &HB7, &HA}, sendByte)
        ' Mode 2 gives function 6, and 3000 is split high byte first into 0B and B8.
        SendCommandPack(16, 2, &H90, 0, 3000)
        Assert.Equal(New Byte() {16, 6, &H90, 0, &HB, &HB8}, sendByte.Take(6).ToArray())
        SendCommandPack(10, 1, &H70, 0, 12)
        Assert.Equal(10, sendByte(0))
    End Sub
End Class
