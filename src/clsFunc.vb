''' <summary>
''' Converts between hexadecimal text, where each byte is two hex digits, and integers, floats,
''' strings and a one-byte checksum. The HexSub readers take start and length in bytes and double
''' them into character positions, so they can pull fields out of one packed hex frame. The ToHex
''' writers return fixed-width, uppercase, most-significant-first text for building such frames.
''' CheckSum gives the byte that brings the byte sum to a multiple of 256, and TestCheckSum accepts
''' input whose byte sum, that byte included, is such a multiple.
''' </summary>
Public Class clsFunc

    Public Shared Function CheckSum(ByVal strInput As String) As String

        Dim bytSum As Integer
        Dim intTotal As Integer
        Dim intLenOfStr As Integer

        Dim strTemp As String
        Dim intI As Integer

        intTotal = 0
        'CheckSum为偶数
        If strInput.Length Mod 2 = 1 Then
            ' An odd-length input gets a leading zero so the digits split into whole bytes.
            strInput = "0" & strInput
        End If

        intLenOfStr = strInput.Length / 2

        For intI = 1 To intLenOfStr
            bytSum = Convert.ToInt32(strInput.Substring((intI - 1) * 2, 2), 16)
            intTotal = bytSum + intTotal

        Next
        '求从低字节到高字节的和的补码
        bytSum = (Not intTotal) + 1

        ' The two's complement goes to 32-bit binary text and only its last 8 bits are kept: bytes
        ' 01 and 02 sum to 3, -3 ends in 11111101, giving FD, and 3 + FD = 100.
        strTemp = Convert.ToString(bytSum, 2)
        ' A total of 0 gives the text "0", so padding keeps the 8-character slice valid and the
        ' result "00".
        strTemp = strTemp.PadLeft(8, "0"c)
        bytSum = Convert.ToByte(strTemp.Substring(strTemp.Length - 8), 2)
        Return Hex(bytSum).PadLeft(2, "0")
    End Function

    '测试校验值
    Public Shared Function TestCheckSum(ByVal strInput As String) As Boolean

        Dim bytSum As Integer
        Dim intLenOfStr As Integer
        Dim sum
        sum = 0

        Dim strTemp As String
        Dim intI As Integer

        'CheckSum为偶数
        If strInput.Length Mod 2 = 1 Then
            strInput = "0" & strInput
        End If

        intLenOfStr = strInput.Length / 2

        For intI = 1 To intLenOfStr
            bytSum = Convert.ToInt32(strInput.Substring((intI - 1) * 2, 2), 16)
            sum = sum + bytSum
        Next
        ' A zero sum is handled here because its hex text "0" would fail the "00" suffix test.
        If sum = 0 Then
            Return True
        Else
            strTemp = Convert.ToString(sum, 16)
            ' A "00" suffix means the sum is a multiple of 256: "0102FD" sums to 100 hex and
            ' passes.
            If strTemp.EndsWith("00") Then
                Return True
            Else
                Return False
            End If
        End If
    End Function
    Public Shared Function HexSubInt(ByVal strIn As String, ByVal start As Integer, ByVal length As Integer) As Integer
        Dim strTemp As String

        ' Offsets are in bytes, so start 2 and length 2 read characters 4 to 7; eight digits with
        ' the high bit set parse as a negative Int32.
        strTemp = strIn.Substring(start * 2, length * 2)
        HexSubInt = Int32.Parse(strTemp, Globalization.NumberStyles.HexNumber)

    End Function

    Private Shared Function Split(ByVal hexValue As String, ByVal Start As Integer, ByVal Length As Integer) As String
        Return hexValue.Substring(Start * 2, Length * 2)
    End Function

    Public Shared Function HexSubSng(ByVal hexValue As String, ByVal Start As Integer, ByVal Length As Integer) As Single
        Return HexToSng(Split(hexValue, Start, Length))
    End Function


    Public Shared Function HexToSng(ByVal hexValue As String) As Single
        Try
            Dim byteArray(3) As Byte '保存10进制值
            Dim hexValueIndex As Int32 = 0 ' 传入的16进制串的索引
            Dim byteArrayIndex As Int32 = 0 '用于保存10进制值的索引

            ' More than eight digits or an odd count makes indexing throw, which the handler
            ' reports as a FormatException.
            For hexValueIndex = 0 To hexValue.Length - 1 Step 2
                byteArray(byteArrayIndex) = [Byte].Parse(hexValue(hexValueIndex) & hexValue(hexValueIndex + 1), Globalization.NumberStyles.HexNumber)
                byteArrayIndex += 1
            Next
            ' The text puts the most significant byte first, and BitConverter reads least
            ' significant first on little-endian machines: "3F800000" gives 1.0.
            Array.Reverse(byteArray)

            Return BitConverter.ToSingle(byteArray, 0)
        Catch ex As Exception
            Throw New FormatException("The supplied hex value is either empty or in an incorrect format. Use the following format: 00000000", ex)
        End Try

    End Function

    Public Shared Function HexSubStr(ByVal strIn As String, ByVal start As Integer, ByVal length As Integer) As String
        Dim intI As Integer
        Dim intLenOfHex As Integer
        Dim uintTempChar As UInteger
        Dim strTemp As String = ""

        strIn = strIn.Substring(start * 2, length * 2)

        intLenOfHex = strIn.Length


        For intI = 0 To intLenOfHex - 1 Step 2

            ' Each byte becomes one character through Chr.
            uintTempChar = Val("&H" & strIn.Substring(intI, 2))
            ' A zero byte ends the string, so zero padding added by StrToHex is dropped on
            ' reading.
            If uintTempChar = 0 Then
                Exit For

            End If
            strTemp = strTemp & Chr(uintTempChar)
        Next

        Return strTemp
    End Function


    Public Shared Function HexSubUlng(ByVal strIn As String, ByVal start As Integer, ByVal length As Integer) As ULong
        Dim strTemp As String

        strTemp = strIn.Substring(start * 2, length * 2)
        HexSubUlng = UInt64.Parse(strTemp, Globalization.NumberStyles.HexNumber)
    End Function

    '将一个字节转化为16进制字符串，
    Public Shared Function bytToHex(ByVal bytVal As Byte) As String
        Dim strTemp As String
        strTemp = Convert.ToString(bytVal, 16)
        strTemp = strTemp.ToUpper
        strTemp = strTemp.PadLeft(2, "0")
        Return strTemp
    End Function

    '将一个uShort转化为16进制字符串，
    Public Shared Function UShortToHex(ByVal ushortVal As UShort) As String
        Dim strTemp As String
        strTemp = Convert.ToString(ushortVal, 16)
        strTemp = strTemp.ToUpper
        strTemp = strTemp.PadLeft(4, "0")
        Return strTemp
    End Function


    Public Shared Function SngToHex(ByVal SngValue As Single) As String
        Dim strResult As String
        strResult = ""

        Dim bytes As Byte()
        bytes = BitConverter.GetBytes(SngValue)
        ' Bytes are emitted from the highest index down, the inverse of HexToSng, so 1.0 yields
        ' "3F800000".
        For i As Integer = bytes.GetUpperBound(0) To 0 Step -1

            strResult += Hex(bytes(i)).PadLeft(2, "0")
        Next
        Return strResult
    End Function

    Public Shared Function StrToHex(ByVal strIn As String, ByVal numOfStr As Integer) As String
        Dim intI As Integer
        Dim intlen As Integer
        Dim strResult As String
        strResult = ""
        intlen = strIn.Length
        ' Text longer than numOfStr is cut to numOfStr characters.
        If intlen > numOfStr Then
            intlen = numOfStr
        End If
        For intI = 0 To intlen - 1
            strResult = strResult & IntToHex(Asc(strIn.Substring(intI, 1)), 2)
        Next
        ' Short text is padded with zero bytes to exactly numOfStr bytes, so the field width stays
        ' fixed.
        strResult = strResult.PadRight(numOfStr * 2, "0")

        Return strResult
    End Function


    Public Shared Function IntToHex(ByVal val As Integer, ByVal numOfHex As Integer) As String
        Dim strTemp As String
        strTemp = Convert.ToString(val, 16)
        strTemp = strTemp.ToUpper
        ' Padding only widens; a value with more digits than numOfHex is returned whole.
        strTemp = strTemp.PadLeft(numOfHex, "0")
        Return strTemp
    End Function

    Public Shared Function HexSubShort(ByVal strIn As String, ByVal start As Integer, ByVal length As Integer) As Short
        Dim strTemp As String

        strTemp = strIn.Substring(start * 2, length * 2)
        ' Four digits with the high bit set parse as negative: "FFFF" gives -1.
        HexSubShort = Int16.Parse(strTemp, Globalization.NumberStyles.HexNumber)
    End Function
End Class
