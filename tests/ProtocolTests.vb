''' <summary>
''' Checks how replies are accepted. Requests go to address 2, which the module ignores, so the only
''' reply is the one WithReply writes to the module's end of the line during the wait. A reply
''' without the right mark, or with a bad checksum, comes back as an empty string, as does a wait
''' that gets no reply at all. Type codes are also checked to map back to the same list entry.
''' </summary>
Public Class ProtocolTests

    <Fact>
    Sub SendCommandREGReturnsNothingButAGoodReply()
        OnUi(Sub()
                 Dim f = Connect()
                 ' Address 2 is not the module's, so only the written reply comes back.
                 Assert.Equal("01", WithReply("REG>01FF", Function() f.SendCommandREG("R", "00200001", 2, 500)))
                 ' Nothing is written this time, so the wait times out and returns "".
                 Assert.Equal("", f.SendCommandREG("R", "00200001", 2))
                 ' Lacks the "REG>" mark.
                 Assert.Equal("", WithReply(">01FF", Function() f.SendCommandREG("R", "00200001", 2, 500)))
                 ' 01 + FE = FF is not a multiple of 256. The good reply above sums 01 + FF =
                 ' 0x100.
                 Assert.Equal("", WithReply("REG>01FE", Function() f.SendCommandREG("R", "00200001", 2, 500)))
                 Assert.Equal("", WithReply("REG>NO", Function() f.SendCommandREG("W", "0020000101", 2, 500)))
             End Sub)
    End Sub

    <Fact>
    Sub SendCommandReturnsTheTextAfterTheMark()
        OnUi(Sub()
                 Dim f = Connect()
                 ' The module answers ">OK", and only the text after ">" is returned.
                 Assert.Equal("OK", f.SendCommand("#01SVCR"))
                 Assert.Equal("", f.SendCommand("#02SVCR"))
                 Assert.Equal("", WithReply("OK", Function() f.SendCommand("#02SVCR")))
             End Sub)
    End Sub

    <Fact>
    Sub AITypeCodesMapBothWays()
        OnUi(Sub()
                 Dim f = Window()
                 Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                 For i = 0 To f.cbxAiType.Items.Count - 1
                     f.cbxAiType.SelectedIndex = i
                     Dim shown = f.cbxAiType.SelectedIndex
                     ' Both methods are private, so they are called through reflection. Each index
                     ' must come back unchanged after a round trip through its code.
                     Dim code = f.GetType().GetMethod("GetAITypeCombo", flags).Invoke(f, Nothing)
                     f.cbxAiType.SelectedIndex = 0
                     f.GetType().GetMethod("SetAITypeCombo", flags).Invoke(f, {code})
                     Assert.Equal(shown, f.cbxAiType.SelectedIndex)
                 Next
             End Sub)
    End Sub
End Class
