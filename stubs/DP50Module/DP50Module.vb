' Stand-in for a DP50 analog-input module, not the device's firmware. It registers its port under
' HKLM\HARDWARE\DEVICEMAP\SERIALCOMM as a serial driver does, then answers the utility's
' requests ("#" + address + command + CR) on the other end of a serial line from registers kept
' in memory, with a simulated input signal behind the AI value.
' Usage: DP50Module.exe DEVICE COMn [address, default 1] [input signal, default 12]
Module DP50Module

    Dim regs(&H7FFF) As Byte
    Dim saved() As Byte
    Dim address As Integer = 1
    Dim signal As Single = 12

    Sub Main(ByVal args() As String)
        If args.Length > 2 Then address = CInt(args(2))
        If args.Length > 3 Then signal = CSng(Val(args(3)))
        regs(0) = 2 : regs(1) = 1                                ' firmware version 2.1.0
        Text.Encoding.ASCII.GetBytes("0001").CopyTo(regs, 8)     ' serial number
        regs(&H20) = CByte(address)
        regs(&H220) = 1 : regs(&H221) = 60                       ' point 1, 4 - 20 mA
        PutSingles(&H224, 20, 4, 100, 0)                         ' Max In, Min In, Max Out, Min Out
        PutSingles(&H238, 1, 0, 0)                               ' span, zero, bias
        saved = regs.Clone()

        Dim port As New IO.Ports.SerialPort(args(0), 57600)
        port.NewLine = vbCr
        port.Open()
        ' Registered once it listens, so the program finds it ready.
        Dim key = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("HARDWARE\DEVICEMAP\SERIALCOMM")
        key.SetValue("\Device\DP50Module" & args(1), args(1))
        key.Close()
        Do
            Dim reply = Answer(port.ReadLine())
            If reply IsNot Nothing Then port.Write(reply & vbCr)
        Loop
    End Sub

    ''' <summary>Nothing for a request to another address, as the bus stays silent then.</summary>
    Function Answer(ByVal request As String) As String
        request = request.Trim()
        If request.Length < 7 OrElse request(0) <> "#"c Then Return Nothing
        If Convert.ToInt32(request.Substring(1, 2), 16) <> address Then Return Nothing
        Dim args = request.Substring(7)
        Select Case request.Substring(3, 4)
            Case "RREG"
                Dim reg = Convert.ToInt32(args.Substring(0, 4), 16) And &H7FFF
                PutSingles(&H100, AiValue())
                Dim data = BitConverter.ToString(regs, reg, Convert.ToInt32(args.Substring(4, 4), 16)).Replace("-", "")
                Return "REG>" & data & CheckSum(data)
            Case "WREG"
                Dim reg = Convert.ToInt32(args.Substring(0, 4), 16) And &H7FFF
                Dim count = Convert.ToInt32(args.Substring(4, 4), 16)
                If args.Length <> 10 + count * 2 OrElse CheckSum(args.Substring(0, 8 + count * 2)) <> args.Substring(8 + count * 2).ToUpper() Then Return "REG>ERR"
                For i = 0 To count - 1
                    regs(reg + i) = Convert.ToByte(args.Substring(8 + i * 2, 2), 16)
                Next
                Return "REG>OK"
            Case "SVCR"
                saved = regs.Clone()
                Return ">OK"
            Case "RFLH"
                regs = saved.Clone()
                Return ">OK"
        End Select
        Return "?"
    End Function

    ''' <summary>The signal scaled from Min In..Max In to Min Out..Max Out, times span, plus zero and bias.</summary>
    Function AiValue() As Single
        Dim maxIn = GetSingle(&H224), minIn = GetSingle(&H228), maxOut = GetSingle(&H22C), minOut = GetSingle(&H230)
        Return (minOut + (signal - minIn) * (maxOut - minOut) / (maxIn - minIn)) * GetSingle(&H238) + GetSingle(&H23C) + GetSingle(&H240)
    End Function

    Function GetSingle(ByVal reg As Integer) As Single
        Dim b(3) As Byte
        Array.Copy(regs, reg, b, 0, 4)
        Array.Reverse(b)
        Return BitConverter.ToSingle(b, 0)
    End Function

    ''' <summary>Stores singles most significant byte first, from reg on.</summary>
    Sub PutSingles(ByVal reg As Integer, ByVal ParamArray values() As Single)
        For Each value In values
            Dim b = BitConverter.GetBytes(value)
            Array.Reverse(b)
            b.CopyTo(regs, reg)
            reg += 4
        Next
    End Sub

    ''' <summary>The byte that brings the sum of the hex bytes to a multiple of 256.</summary>
    Function CheckSum(ByVal hex As String) As String
        Dim sum = 0
        For i = 0 To hex.Length - 2 Step 2
            sum += Convert.ToInt32(hex.Substring(i, 2), 16)
        Next
        Return ((256 - sum Mod 256) Mod 256).ToString("X2")
    End Function
End Module
