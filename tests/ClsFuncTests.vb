''' <summary>
''' Checks clsFunc's hex helpers: checksums, singles sent most significant byte first, zero-ended
''' text fields, and signed or padded integers.
''' </summary>
Public Class ClsFuncTests

    <Fact>
    Sub CheckSumMakesTheBytesTotalAMultipleOf256()
        ' 0x01 + 0x02 = 3, and 256 - 3 = 253 = FD.
        Assert.Equal("FD", clsFunc.CheckSum("0102"))
        Assert.True(clsFunc.TestCheckSum("0102FD"))
        ' FF + 01 = 256 is already a multiple, so the result is 00 rather than 100.
        Assert.Equal("00", clsFunc.CheckSum("FF01"))
        Assert.True(clsFunc.TestCheckSum("FF0100"))
        Assert.Equal("00", clsFunc.CheckSum("0000"))
        Assert.True(clsFunc.TestCheckSum("000000"))
        ' 01 + 02 + FE = 0x101, which is not a multiple of 256.
        Assert.False(clsFunc.TestCheckSum("0102FE"))
    End Sub

    <Fact>
    Sub SinglesTravelMostSignificantByteFirst()
        Assert.Equal("3F800000", clsFunc.SngToHex(1.0F))
        Assert.Equal("C1A00000", clsFunc.SngToHex(-20.0F))
        Assert.Equal(-20.0F, clsFunc.HexToSng("C1A00000"))
        ' A two-byte string still reads as 1.0, so missing low bytes count as zero.
        Assert.Equal(1.0F, clsFunc.HexToSng("3F80"))
        ' The offset and length count bytes: offset 4 skips eight hex digits and picks 42C80000.
        Assert.Equal(100.0F, clsFunc.HexSubSng("0000000042C80000", 4, 4))
    End Sub

    <Fact>
    Sub TextFieldsStopAtAZeroByteAndArePaddedOrCut()
        ' Reading starts at byte 1 and stops at the 00, so the 43 after it is dropped.
        Assert.Equal("AB", clsFunc.HexSubStr("FF41420043", 1, 4))
        Assert.Equal("41420000", clsFunc.StrToHex("AB", 4))
        Assert.Equal("41424344", clsFunc.StrToHex("ABCDE", 4))
    End Sub

    <Fact>
    Sub NumbersAreReadSignedAndWrittenPadded()
        Assert.Equal(CShort(-1), clsFunc.HexSubShort("00FFFF", 1, 2))
        Assert.Equal(&H3C, clsFunc.HexSubInt("013C", 1, 1))
        Assert.Equal(CULng(5), clsFunc.HexSubUlng("0500", 0, 1))
        Assert.Equal("000A", clsFunc.IntToHex(10, 4))
        ' For a negative value the width does not cut the output, which keeps all eight digits.
        Assert.Equal("FFFFFFFF", clsFunc.IntToHex(-1, 2))
        Assert.Equal("0A", clsFunc.bytToHex(10))
        Assert.Equal("00FF", clsFunc.UShortToHex(255))
    End Sub
End Class
