' The frame rules in CRC_Module that every exchange with the transmitter rests on.
Public Class FrameRulesTests
    <Fact>
    Public Sub ChecksumIsThePlainByteSumAndCheckRejectsACorruptedFrame()
        ' The six bytes before the checksum add up to 1 + 3 + 0 + 7 = 11, so the sum is 11.
        Dim frame As Byte() = {1, 3, 0, 7, 0, 0, 0, 0}
        Assert.Equal(CUShort(11), CRC_Module.CRC16(frame, 6))
        ' Stores 11 as the checksum's low byte at index 6, leaving the high byte at 0, which makes
        ' the frame check true.
        frame(6) = 11
        Assert.True(CRC_Module.CRC_Check(frame, 8))
        ' Changing the command byte to 8 raises the sum to 12, which no longer matches the stored
        ' 11.
        frame(3) = 8
        Assert.False(CRC_Module.CRC_Check(frame, 8))
        ' A count of 9 for an 8-byte frame must give False and not throw.
        Assert.False(CRC_Module.CRC_Check(frame, 9))
    End Sub

    <Fact>
    Public Sub CommandWordGoesHighByteFirst()
        Dim frame(5) As Byte
        CRC_Module.SetCommandByte(&HA01, frame, 2)
        Assert.Equal(New Byte() {0, 0, &HA, 1, 0, 0}, frame)
    End Sub

    <Fact>
    Public Sub SampleIsA20BitSignedCountAndShortInputIsAnError()
        ' The bytes come low first: &H07A120 = 7 × 65536 + &HA1 × 256 + &H20 = 500000.
        Assert.Equal(500000, CRC_Module.ConvertADCValue(New Byte() {&H20, &HA1, &H7}))
        ' Bit 19 set makes the count negative, so &HFFFFF is -1 and &H80000 is the lowest value,
        ' -524288.
        Assert.Equal(-1, CRC_Module.ConvertADCValue(New Byte() {&HFF, &HFF, &HF}))
        Assert.Equal(-524288, CRC_Module.ConvertADCValue(New Byte() {0, 0, 8}))
        ' Fewer than three bytes, or Nothing, gives the -999999 error value.
        Assert.Equal(-999999, CRC_Module.ConvertADCValue(New Byte() {1, 2}))
        Assert.Equal(-999999, CRC_Module.ConvertADCValue(Nothing))
    End Sub

    <Fact>
    Public Sub UnitsConvertBothWaysAndAnUnknownUnitIsAnError()
        ' 100 ℃ × 9 / 5 + 32 = 212 ℉, and 100 + 273.15 = 373.15 K.
        Assert.Equal(212.0F, CRC_Module.ToTempture_C(100, CRC_Module.def_TemptureType_F))
        Assert.Equal(373.15F, CRC_Module.ToTempture_C(100, CRC_Module.def_TemptureType_K))
        Assert.Equal(100.0F, CRC_Module.ToTempture_Other(212, CRC_Module.def_TemptureType_F), 3)
        Assert.Equal(100.0F, CRC_Module.ToTempture_Other(373.15F, CRC_Module.def_TemptureType_K), 3)
        ' Unit code 3 matches neither conversion, so both directions return -999999.
        Assert.Equal(-999999.0F, CRC_Module.ToTempture_C(100, 3))
        Assert.Equal(-999999.0F, CRC_Module.ToTempture_Other(100, 3))
    End Sub
End Class
