' Configures and calibrates a serial-port module by exchanging text commands framed as "#", a
' two-hex-digit station address, a command and a carriage return. Every exchange goes through
' SendCommandREG (register reads and writes with checksums) or SendCommand (plain commands). Each
' writes the command, then pumps messages until a reply chunk carrying a carriage return arrives
' or tmrTimeOut's tick sets the shared timeOutFlag. Connecting first checks that the station
' answers, then ReadRegister and ReadZeroSpan fill the settings and calibration boxes, and tmrAuto
' polls the input value. Handlers that talk to the device pause tmrAuto first, because the send
' loops let other events run while they wait.
Imports System.IO.Ports
Imports System.Threading
Public Class mainForm
    ''' <summary>
    ''' Set by tmrTimeOut_Tick and polled by both send loops; it is the only way a wait for a reply
    ''' ends without data.
    ''' </summary>
    Public timeOutFlag As Boolean = False
    ''' <summary>
    ''' Last zero, span and bias read by ReadZeroSpan; the matching text box falls back to one of
    ''' these when the user types something non-numeric.
    ''' </summary>
    Dim ZeroVal As Single = 0
    Dim SpanVal As Single = 0
    Dim BiasVal As Single = 0

    Private Sub btnConnect_Click(sender As Object, e As EventArgs) Handles btnConnect.Click
        ' The button caption holds the connection state, so this branch runs only while
        ' disconnected.
        If btnConnect.Text.Contains("Connect") Then
            If MsgBox("Please select address and buadrate according to DIP SWITCH before connecting port", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then Exit Sub
            serPort.BaudRate = cbxBaud.SelectedItem.ToString
            If OpenCOMPort() = True Then
                MsgBox("Connect Module Successful.")
                btnConnect.Text = "Disconnect"
                panel1.Enabled = True
                grpSetting.Enabled = True
                numAddress.Enabled = False
                cbxBaud.Enabled = False

                ' Reads the settings before the calibration values; both go through the port that
                ' OpenCOMPort has just checked.
                ReadRegister()
                ReadZeroSpan()
            Else
                MsgBox("Can't Open Port.")
            End If

        ElseIf btnConnect.Text.Contains("Disconnect") Then
            tmrAuto.Enabled = False
            ' Calibration is settled here while the port is still open. ResetMainForm clears
            ' chkCal later, and by then chkCal_CheckedChanged finds the port closed and skips its
            ' own save prompt.
            If chkCal.Checked = True Then
                Dim ansSave As MsgBoxResult = MsgBox("Do you want to save calibration value before disconnect?", MsgBoxStyle.YesNo)
                If ansSave = MsgBoxResult.Yes Then
                    If SaveRegister() Then
                        ShowStatus("Save succeed")
                    End If

                ElseIf ansSave = MsgBoxResult.No Then
                    If RestoreValue() Then
                        ShowStatus("Restore succeed")
                    End If
                End If
            End If
            CloseCOMPort()
            ResetMainForm()
        End If

    End Sub

    ''' <summary>
    ''' Opens the port and returns True only when a read sent to the selected station returns a
    ''' first byte equal to that station number; any other outcome closes the port and returns
    ''' False.
    ''' </summary>
    Private Function OpenCOMPort() As Boolean
        serPort.BaudRate = cbxBaud.SelectedItem.ToString
        Dim byteAddr As Integer
        Dim portResult As String = ""
        byteAddr = 255

        ShowStatus("Searching...")
        Try
            ' Strips any "COM" prefix before adding one, so both "3" and "COM3" give "COM3".
            serPort.PortName = "COM" & cbxComPort.Text.Replace("COM", "")
            serPort.Open()
        Catch ex As Exception
            ShowStatus(ex.Message)
            Return False
        End Try

        ' SendCommandREG returns "" on any timeout, framing or checksum failure, so an empty
        ' result means no valid reply.
        portResult = SendCommandREG("R", "00200001", CInt(numAddress.Value))
        If portResult <> "" Then
            ' Takes the first reply byte as the responding address; for example a reply starting
            ' "01" matches a numAddress of 1.
            byteAddr = CInt(clsFunc.HexSubUlng(portResult, 0, 1))

            If byteAddr = numAddress.Value Then
                ShowStatus("Device does not respond")
                Return True
            End If
        End If

        CloseCOMPort()
        ShowStatus("Com port is not found")
        Return False

    End Function

    Private Sub CloseCOMPort()
        Try
            If serPort.IsOpen Then
                serPort.Close()
            End If
        Catch When Err.Number = 57
            serPort.Close()
        Catch ex As Exception
            MsgBox(ex.Message, , "Error! Port Close: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Turns the combo index into the module's type code, the inverse of SetAITypeCombo. For
    ''' example, index 20 falls in 18 to 23 and gives 20 + 22 = 42, and index 3 gives 2. Indices 1,
    ''' 9, 13, 17, 24 and anything past 26 give 0, the same as index 0; the selection handler never
    ''' leaves the combo on those five indices.
    ''' </summary>
    Private Function GetAITypeCombo() As Short
        Dim outdata As Short = 0

        outdata = cbxAiType.SelectedIndex

        Select Case outdata
            Case 25 To 26
                outdata += 35
            Case 18 To 23
                outdata += 22
            Case 14 To 16
                outdata += 16
            Case 10 To 12
                outdata += 10
            Case 2 To 8
                outdata -= 1
            Case Else
                outdata = 0
        End Select

        Return outdata

    End Function

    ''' <summary>
    ''' Maps a type code back to a combo index. For example, 42 becomes 42 - 22 = 20, and 2 becomes
    ''' 3. Unknown codes select index 0, which disables the range boxes.
    ''' </summary>
    Private Sub SetAITypeCombo(ByVal type As Short)

        Select Case type
            Case 60 To 61
                cbxAiType.SelectedIndex = type - 35
            Case 40 To 45
                cbxAiType.SelectedIndex = type - 22
            Case 30 To 32
                cbxAiType.SelectedIndex = type - 16
            Case 20 To 22
                cbxAiType.SelectedIndex = type - 10
            Case 1 To 7
                cbxAiType.SelectedIndex = type + 1
            Case Else
                cbxAiType.SelectedIndex = 0
        End Select

    End Sub

    ''' <summary>
    ''' The reply is read by byte offset: byte 0 is the decimal-place count, byte 1 is the type
    ''' code, and bytes 4, 8, 12 and 16 hold four singles (max in, min in, max out, min out).
    ''' </summary>
    Private Sub ReadRegister()
        ' Format strings indexed by numPoint. There are only four, so numPoint must stay within 0
        ' to 3; for example, numPoint 2 shows 12.5 as "12.50".
        Dim numPointList() As String = {"F0", "F1", "F2", "F3"}
        Dim portResult As String = ""
        portResult = SendCommandREG("R", "02200014", CInt(numAddress.Value))

        If portResult <> "" Then
            ' Setting numPoint fires numPoint_ValueChanged, which reformats whatever the boxes
            ' hold now; the device values written below replace that.
            numPoint.Value = clsFunc.HexSubShort(portResult, 0, 1)
            Dim aiTypeVal As Byte = 0
            aiTypeVal = clsFunc.HexSubShort(portResult, 1, 1)
            ' Choosing a type fires cbxAiType_SelectedIndexChanged, which fills the boxes with
            ' default ranges. The boxes must be written after this call so the device's own values
            ' win.
            SetAITypeCombo(aiTypeVal)

            Dim txtMaxInVal As Single, txtMinInVal As Single, txtMaxOutVal As Single, txtMinOutVal As Single
            txtMaxInVal = clsFunc.HexSubSng(portResult, 4, 4)
            txtMinInVal = clsFunc.HexSubSng(portResult, 8, 4)
            txtMaxOutVal = clsFunc.HexSubSng(portResult, 12, 4)
            txtMinOutVal = clsFunc.HexSubSng(portResult, 16, 4)

            txtMaxIn.Text = txtMaxInVal.ToString(numPointList(numPoint.Value))
            txtMinIn.Text = txtMinInVal.ToString(numPointList(numPoint.Value))
            txtMaxOut.Text = txtMaxOutVal.ToString(numPointList(numPoint.Value))
            txtMinOut.Text = txtMinOutVal.ToString(numPointList(numPoint.Value))

            ShowStatus("Read succeed")
        Else
            ShowStatus("Read fail")
        End If
    End Sub
    ''' <summary>
    ''' Builds the same byte layout that ReadRegister parses, sends it, and reports success only if
    ''' the later SVCR save also answers OK.
    ''' </summary>
    Private Sub WriteRegister()

        ' Nothing is sent unless all four boxes parse, so a partly edited form never reaches the
        ' module.
        If Not IsNumeric(txtMaxIn.Text) OrElse Not IsNumeric(txtMinIn.Text) OrElse Not IsNumeric(txtMaxOut.Text) OrElse Not IsNumeric(txtMinOut.Text) Then
            MsgBox("Please make sure you write number in the block of Max Input, Min Input, Max Output, Min Output")
            Exit Sub
        End If
        Dim strData As String = ""
        strData = "02200014"
        strData += clsFunc.bytToHex(numPoint.Value)
        Dim aiType As Short = 0
        aiType = GetAITypeCombo()
        strData += clsFunc.bytToHex(aiType)
        ' Two zero bytes fill offsets 2 and 3, so the four singles land at byte offsets 4, 8, 12
        ' and 16, where ReadRegister expects them.
        strData += "0000"
        strData += clsFunc.SngToHex(CSng(txtMaxIn.Text))
        strData += clsFunc.SngToHex(CSng(txtMinIn.Text))
        strData += clsFunc.SngToHex(CSng(txtMaxOut.Text))
        strData += clsFunc.SngToHex(CSng(txtMinOut.Text))

        strData = SendCommandREG("W", strData, CInt(numAddress.Value))

        If strData.Contains("OK") Then

            If SaveRegister() Then
                ShowStatus("Write succeed")
                MsgBox("Write register OK")
            Else
                ShowStatus("Write fail")
            End If
        Else
            ShowStatus("Write fail")
        End If

    End Sub

    ''' <summary>
    ''' Sends "#", the station address in hex and "SVCR" as a plain command; True only if the reply
    ''' contains OK. An empty reply on failure also gives False.
    ''' </summary>
    Private Function SaveRegister() As Boolean
        Dim strData As String = ""
        strData = "#" + clsFunc.bytToHex(CByte(numAddress.Value))
        strData += "SVCR"

        strData = SendCommand(strData)
        If strData.Contains("OK") Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' strType "R" and "W" add RREG/WREG after the station prefix, and "W" also appends a checksum
    ''' of the payload. Other types send the text as given; if it starts with "W", the checksum
    ''' covers only the text from its fifth character on. Station -1 addresses FF. For example,
    ''' station 1 reading "00200001" sends "#01RREG00200001" followed by a carriage return. Every
    ''' failure is caught and returns "".
    ''' </summary>
    Public Function SendCommandREG(ByVal strType As String, ByVal strOut As String, Optional ByVal intStation As Integer = -1, Optional ByVal intTmOut As Integer = -1) As String
        Dim strAll As String = ""
        Dim strBuf As String = ""
        Dim strETX As String
        strETX = ""
        If serPort.IsOpen Then
            'check device return result
            strETX = Chr(13)

            If intStation <> -1 Then
                If strType = "R" Then
                    strOut = "#" & Hex(intStation).PadLeft(2, "0") & "RREG" & strOut
                ElseIf strType = "W" Then
                    strOut = "#" & Hex(intStation).PadLeft(2, "0") & "WREG" & strOut & clsFunc.CheckSum(strOut)
                Else
                    If strOut.Substring(0, 1) = "W" Then
                        strOut = "#" & Hex(intStation).PadLeft(2, "0") & strOut & clsFunc.CheckSum(strOut.Substring(4))
                    Else
                        strOut = "#" & Hex(intStation).PadLeft(2, "0") & strOut
                    End If
                End If
            Else
                If strType = "R" Then
                    strOut = "#" & Hex(255).PadLeft(2, "0") & "RREG" & strOut
                ElseIf strType = "W" Then
                    strOut = "#" & Hex(255).PadLeft(2, "0") & "WREG" & strOut & clsFunc.CheckSum(strOut)
                Else
                    If strOut.Substring(0, 1) = "W" Then
                        strOut = "#" & Hex(255).PadLeft(2, "0") & strOut & clsFunc.CheckSum(strOut.Substring(4))
                    Else
                        strOut = "#" & Hex(255).PadLeft(2, "0") & strOut
                    End If
                End If
            End If

            Try
                ' Empties anything left in the receive buffer so a stale reply is not taken as the
                ' answer to this command.
                strBuf = serPort.ReadExisting()

                serPort.Write(strOut & strETX)

                If strOut.Length > 100 Then
                    strBuf = strOut.Substring(1, 100)
                Else
                    strBuf = strOut
                End If

                ' -1 means 100 ms of silence, 0 disables the timer, and any other value is the
                ' silence limit in milliseconds.
                If intTmOut = -1 Then
                    tmrTimeOut.Interval = 100
                    timeOutFlag = False
                    tmrTimeOut.Enabled = True
                ElseIf intTmOut = 0 Then
                    timeOutFlag = True
                    tmrTimeOut.Enabled = False
                Else
                    tmrTimeOut.Interval = intTmOut
                    timeOutFlag = False
                    tmrTimeOut.Enabled = True
                End If

                'Loop
                While timeOutFlag = False
                    'read char which send from Device
                    strBuf = serPort.ReadExisting()
                    strAll = strAll & strBuf

                    ' tmrTimeOut measures silence, not total time. Each chunk that arrives stops it,
                    ' and the next empty read restarts it with a full interval.
                    If strBuf = "" Then
                        tmrTimeOut.Enabled = True
                    Else
                        tmrTimeOut.Enabled = False
                    End If

                    'chack device end character is exist
                    If strBuf.EndsWith(strETX) Then
                        Exit While
                    End If
                    ' tmrTimeOut is a Forms timer, so its Tick only runs while messages are pumped
                    ' here; without DoEvents timeOutFlag would never be set. Other handlers,
                    ' including tmrAuto's tick and text edits, can run during this wait.
                    Application.DoEvents()
                End While

                tmrTimeOut.Enabled = False

                ' Raised errors land in the Catch blocks below, so callers only ever see an empty
                ' string.
                If timeOutFlag = True AndAlso intTmOut <> 0 Then
                    'over time then raise error
                    Err.Raise(5000, , "TimeOut Error")
                End If

                ' Drops the final carriage return before parsing.
                strAll = strAll.Substring(0, strAll.Length - 1)

                ' For reads, the reply must contain "REG>". The data after the first ">" is
                ' checked with TestCheckSum and then loses its last two characters (the checksum),
                ' leaving the hex data that HexSub* helpers index by byte.
                If strType = "R" Then
                    If strAll.IndexOf("REG>", 0) = -1 Then
                        'if device return text not correctly, then raise error
                        Err.Raise(5001, , "Data Incorrect")
                    End If

                    strBuf = strAll.Substring(strAll.IndexOf(">", 0) + 1)

                    If clsFunc.TestCheckSum(strBuf) = False Then
                        Err.Raise(5002, , "Check Sum Fail")
                    Else
                        strBuf = strBuf.Substring(0, strBuf.Length - 2)

                    End If

                ElseIf strType = "W" Then
                    ' Writes succeed only when the echo contains "REG>OK"; the text after ">" is
                    ' returned, so callers test for "OK".
                    If strAll.IndexOf("REG>OK", 0) = -1 Then
                        Err.Raise(5001, , "Data Incorrect")
                    End If

                    strBuf = strAll.Substring(strAll.IndexOf(">", 0) + 1)

                Else
                    strBuf = strAll.Substring(strAll.IndexOf(">", 0) + 1)

                End If

            Catch When Err.Number = 57
                Return ""
            Catch ex As Exception
                Return ""
            End Try
        End If

        Return strBuf
    End Function

    ''' <summary>
    ''' Sends a command string exactly as the caller built it (prefix included) and returns the
    ''' trimmed text after the first "&gt;", or "" on failure. The default silence limit is 500 ms.
    ''' </summary>
    Public Function SendCommand(ByVal strOut As String, Optional ByVal intTmOut As Integer = -1) As String
        If intTmOut = -1 Then intTmOut = 500
        Dim strBuf As String = ""
        Dim strETX As String
        'check device return result
        strETX = Chr(13)
        Dim strAll As String = ""

        If serPort.IsOpen Then

            Try
                strBuf = serPort.ReadExisting()

                serPort.Write(strOut & strETX)

                If strOut.Length > 100 Then
                    strBuf = strOut.Substring(1, 100)
                Else
                    strBuf = strOut
                End If

                If intTmOut = 0 Then
                    timeOutFlag = True
                    tmrTimeOut.Enabled = False
                Else
                    tmrTimeOut.Interval = intTmOut
                    timeOutFlag = False
                    tmrTimeOut.Enabled = True
                End If

                'Loop
                While timeOutFlag = False
                    'read char which send from Device
                    strBuf = serPort.ReadExisting()
                    strAll = strAll & strBuf

                    If strBuf = "" Then
                        tmrTimeOut.Enabled = True
                    Else
                        tmrTimeOut.Enabled = False
                    End If

                    'chack device end character is exist
                    If strBuf.Contains(strETX) Then
                        Exit While
                    End If
                    Application.DoEvents()
                End While

                tmrTimeOut.Enabled = False

                If timeOutFlag = True AndAlso intTmOut <> 0 Then
                    'over time then raise error
                    Err.Raise(5000, , "TimeOut Error")
                End If

                If Not strAll.Contains(">") Then
                    'if device return text not correctly, then raise error
                    Err.Raise(5001, , "Data Incorrect")
                End If

                strBuf = strAll.Substring(strAll.IndexOf(">", 0) + 1)

            Catch When Err.Number = 57
                Return ""
            Catch ex As Exception
                Return ""
            Finally
            End Try
        Else
            ' A closed port gives a message box and an empty result rather than an error.
            MsgBox("Device port not open")
        End If

        Return strBuf.Trim
    End Function


    ''' <summary>
    ''' Shows a status message for about three seconds; tmrDelay_Tick hides it and stops itself.
    ''' </summary>
    Private Sub ShowStatus(ByVal str As String)
        txtStatus.Text = str
        txtStatus.Visible = True
        tmrDelay.Interval = 3000
        tmrDelay.Enabled = True
    End Sub

    Private Sub tmrTimeOut_Tick(sender As Object, e As EventArgs) Handles tmrTimeOut.Tick
        ' Ends the wait loop in whichever send method is running; the loop then disables this
        ' timer.
        timeOutFlag = True

    End Sub

    Private Sub tmrDelay_Tick(sender As Object, e As EventArgs) Handles tmrDelay.Tick
        txtStatus.Visible = False
        tmrDelay.Enabled = False
    End Sub

    ''' <summary>
    ''' With chkAuto checked, the button toggles 500 ms polling and locks the settings while it
    ''' runs. Either way one reading is taken at once, including when polling is being stopped.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        If chkAuto.Checked = True Then
            If btnRefresh.Text = "Refresh" Then
                btnRefresh.Text = "Stop"
                grpSetting.Enabled = False
                chkAuto.Enabled = False
                tmrAuto.Interval = 500
                tmrAuto.Enabled = True
            Else
                tmrAuto.Enabled = False
                btnRefresh.Text = "Refresh"
                grpSetting.Enabled = True
                chkAuto.Enabled = True
                txtStatus.Visible = False
                tmrDelay.Enabled = False
            End If

        End If

        Dim numPointList() As String = {"F0", "F1", "F2", "F3"}

        Dim inputVal As Single = 0
        Dim portResult As String = ""

        ShowStatus("Monitoring...")
        ' The first four bytes of the reply are the live input value as a single, shown with the
        ' chosen decimal places.
        portResult = SendCommandREG("R", "01000004", CInt(numAddress.Value))

        If portResult <> "" Then
            inputVal = clsFunc.HexSubSng(portResult, 0, 4)
            txtMonitor.Text = inputVal.ToString(numPointList(numPoint.Value))
        Else
            ' A failed reading stops polling and drops the connection, since the module is taken
            ' to be unreachable.
            tmrAuto.Enabled = False
            MsgBox("Monitoring fail, please check your connection")

            CloseCOMPort()
            ResetMainForm()
        End If

    End Sub


    ''' <summary>
    ''' Returns the controls to the disconnected state. Clearing chkCal fires chkCal_CheckedChanged
    ''' only if it was checked, and by then the port is already closed.
    ''' </summary>
    Private Sub ResetMainForm()
        btnConnect.Text = "Connect"
        btnRefresh.Text = "Refresh"
        numAddress.Enabled = True
        chkAuto.Enabled = True
        cbxBaud.Enabled = True
        panel1.Enabled = False
        chkCal.Checked = False
    End Sub

    Private Sub mainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RefreshCOMPort()

        ' Default baud choice and station address on start-up.
        cbxBaud.SelectedIndex = 3

        numAddress.Value = 1

    End Sub

    ''' <summary>
    ''' Lists serial ports from the registry's SERIALCOMM map. Only value names containing "\Device"
    ''' are used, and their data has "COM" removed, so "COM3" is listed as "3".
    ''' </summary>
    Sub RefreshCOMPort()

        cbxComPort.Items.Clear()

        Dim rkey As Microsoft.Win32.RegistryKey
        Dim k As String
        rkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("HARDWARE\\DEVICEMAP\\SERIALCOMM")
        ' The key is absent on a machine with no serial ports; the list then stays empty.
        If rkey Is Nothing Then Exit Sub

        For Each k In rkey.GetValueNames

            If k.Contains("\Device") Then
                cbxComPort.Items.Add(rkey.GetValue(k).ToString.Replace("COM", ""))
            End If

        Next
    End Sub

    Private Sub cbxAiType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxAiType.SelectedIndexChanged
        Dim numPointList() As String = {"F0", "F1", "F2", "F3"}

        ' Indices 1, 9, 13, 17 and 24 are never kept; the selection moves to the next index.
        ' Assigning SelectedIndex fires this handler again for the new index, and both runs then
        ' write the same defaults.
        If cbxAiType.SelectedIndex = 1 Then
            cbxAiType.SelectedIndex = 2
        ElseIf cbxAiType.SelectedIndex = 9 Then
            cbxAiType.SelectedIndex = 10
        ElseIf cbxAiType.SelectedIndex = 13 Then
            cbxAiType.SelectedIndex = 14
        ElseIf cbxAiType.SelectedIndex = 17 Then
            cbxAiType.SelectedIndex = 18
        ElseIf cbxAiType.SelectedIndex = 24 Then
            cbxAiType.SelectedIndex = 25
        End If

        Dim maxIn As Single = 0
        Dim minIn As Single = 0

        ' Index 0 has no range, so the four boxes are disabled and set to zero.
        If cbxAiType.SelectedIndex = 0 Then
            txtMaxIn.Enabled = False
            txtMinIn.Enabled = False
            txtMaxOut.Enabled = False
            txtMinOut.Enabled = False

        Else
            txtMaxIn.Enabled = True
            txtMinIn.Enabled = True
            txtMaxOut.Enabled = True
            txtMinOut.Enabled = True
            ' Each type gets a default input range, and the output range is set to match. For
            ' example, index 25 gives 4 to 20, and index 4 gives -250 to 1300.
            If cbxAiType.SelectedIndex = 2 OrElse cbxAiType.SelectedIndex = 3 Then
                maxIn = 1700.0
                minIn = 0.0
            ElseIf cbxAiType.SelectedIndex = 4 Then
                maxIn = 1300.0
                minIn = -250.0
            ElseIf cbxAiType.SelectedIndex = 5 Then
                maxIn = 1000.0
                minIn = 0.0
            ElseIf cbxAiType.SelectedIndex = 6 Then
                maxIn = 700.0
                minIn = -200.0
            ElseIf cbxAiType.SelectedIndex = 7 Then
                maxIn = 400.0
                minIn = -250.0
            ElseIf cbxAiType.SelectedIndex = 8 Then
                maxIn = 1800.0
                minIn = 0.0
            ElseIf cbxAiType.SelectedIndex = 10 Then
                maxIn = 150.0
                minIn = 0.0
            ElseIf cbxAiType.SelectedIndex = 11 OrElse cbxAiType.SelectedIndex = 12 Then
                maxIn = 800.0
                minIn = -200.0
            ElseIf cbxAiType.SelectedIndex = 14 Then
                maxIn = 600.0
                minIn = 0.0
            ElseIf cbxAiType.SelectedIndex = 15 Then
                maxIn = 1200.0
                minIn = 0.0
            ElseIf cbxAiType.SelectedIndex = 16 Then
                maxIn = 4000.0
                minIn = 0.0
            ElseIf cbxAiType.SelectedIndex = 18 Then
                maxIn = 80.0
                minIn = 0.0
            ElseIf cbxAiType.SelectedIndex = 19 Then
                maxIn = 150.0
                minIn = 0.0
            ElseIf cbxAiType.SelectedIndex = 20 Then
                maxIn = 1.0
                minIn = 0.0
            ElseIf cbxAiType.SelectedIndex = 21 Then
                maxIn = 5.0
                minIn = 0.0
            ElseIf cbxAiType.SelectedIndex = 22 Then
                maxIn = 10.0
                minIn = 0.0
            ElseIf cbxAiType.SelectedIndex = 23 Then
                maxIn = 30.0
                minIn = 0.0
            ElseIf cbxAiType.SelectedIndex = 25 Then
                maxIn = 20.0
                minIn = 4.0
            ElseIf cbxAiType.SelectedIndex = 26 Then
                maxIn = 20.0
                minIn = 0.0
            End If

        End If

        ' Defaults are formatted with the current decimal places, so numPoint must already be
        ' within 0 to 3.
        txtMaxIn.Text = maxIn.ToString(numPointList(numPoint.Value))
        txtMinIn.Text = minIn.ToString(numPointList(numPoint.Value))
        txtMaxOut.Text = maxIn.ToString(numPointList(numPoint.Value))
        txtMinOut.Text = minIn.ToString(numPointList(numPoint.Value))
    End Sub

    Private Sub btnWrite_Click(sender As Object, e As EventArgs) Handles btnWrite.Click
        If MsgBox("Do you want to write this setting to the module?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        WriteRegister()
    End Sub

    Private Sub btnRead_Click(sender As Object, e As EventArgs) Handles btnRead.Click
        ReadRegister()
    End Sub

    ''' <summary>
    ''' Reformats the four range boxes to the new number of decimals. For example, "1700.00" becomes
    ''' "1700.0" when numPoint drops from 2 to 1. If any box does not parse, all four are left
    ''' unchanged.
    ''' </summary>
    Private Sub numPoint_ValueChanged(sender As Object, e As EventArgs) Handles numPoint.ValueChanged

        If Not IsNumeric(txtMaxIn.Text) OrElse Not IsNumeric(txtMinIn.Text) OrElse Not IsNumeric(txtMaxOut.Text) OrElse Not IsNumeric(txtMinOut.Text) Then
            Exit Sub
        End If
        Dim numPointList() As String = {"F0", "F1", "F2", "F3"}

        Dim txtMaxInVal As Single, txtMinInVal As Single, txtMaxOutVal As Single, txtMinOutVal As Single
        txtMaxInVal = txtMaxIn.Text
        txtMinInVal = txtMinIn.Text
        txtMaxOutVal = txtMaxOut.Text
        txtMinOutVal = txtMinOut.Text

        txtMaxIn.Text = txtMaxInVal.ToString(numPointList(numPoint.Value))
        txtMinIn.Text = txtMinInVal.ToString(numPointList(numPoint.Value))
        txtMaxOut.Text = txtMaxOutVal.ToString(numPointList(numPoint.Value))
        txtMinOut.Text = txtMinOutVal.ToString(numPointList(numPoint.Value))
    End Sub

    ''' <summary>
    ''' Same reading as an immediate refresh, repeated every 500 ms. A failed reading stops the
    ''' timer and disconnects.
    ''' </summary>
    Private Sub tmrAuto_Tick(sender As Object, e As EventArgs) Handles tmrAuto.Tick
        Dim numPointList() As String = {"F0", "F1", "F2", "F3"}

        Dim inputVal As Single = 0
        Dim portResult As String = ""

        ShowStatus("Monitoring...")
        portResult = SendCommandREG("R", "01000004", CInt(numAddress.Value))

        If portResult <> "" Then
            inputVal = clsFunc.HexSubSng(portResult, 0, 4)
            txtMonitor.Text = inputVal.ToString(numPointList(numPoint.Value))
        Else
            tmrAuto.Enabled = False
            MsgBox("Monitoring fail, please check your connection")

            CloseCOMPort()
            ResetMainForm()
        End If

    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If MsgBox("Do you want to save this calibration to the module?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

        ' Polling pauses so no tick takes the save's reply during its wait.
        If btnRefresh.Text = "Stop" AndAlso chkAuto.Checked = True Then
            tmrAuto.Enabled = False
        End If

        If SaveRegister() Then
            ShowStatus("Save succeed")
        Else
            ShowStatus("Save faile")
        End If

        If btnRefresh.Text = "Stop" AndAlso chkAuto.Checked = True Then
            tmrAuto.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Checking the box sends RFLH, reloads zero, span and bias, and enables the calibration group.
    ''' Unchecking asks whether to save (SVCR), restore (RFLH, then reload) or cancel. A failed
    ''' reload, save or restore falls through to disconnect. A failed RFLH when checking only shows
    ''' a status and leaves polling paused.
    ''' </summary>
    Private Sub chkCal_CheckedChanged(sender As Object, e As EventArgs) Handles chkCal.CheckedChanged
        Dim strData As String = ""

        If btnRefresh.Text = "Stop" AndAlso chkAuto.Checked = True Then
            tmrAuto.Enabled = False
        End If

        If chkCal.Checked = True Then
            strData = "#" + clsFunc.bytToHex(CByte(numAddress.Value))
            strData += "RFLH"
            strData = SendCommand(strData)

            If strData.Contains("OK") = False Then
                ShowStatus("Read fail")
                Exit Sub
            End If

            If ReadZeroSpan() Then
                grpCal.Enabled = True
                If btnRefresh.Text = "Stop" AndAlso chkAuto.Checked = True Then
                    tmrAuto.Enabled = True
                End If

                Exit Sub
            End If


        ElseIf chkCal.Checked = False Then
            If serPort.IsOpen Then
                grpCal.Enabled = False
                Dim ans As MsgBoxResult = MsgBox("Do you want to save calibration value?", MsgBoxStyle.YesNoCancel)
                If ans = MsgBoxResult.Cancel Then
                    ' Re-checking the box fires this handler again with Checked True, which sends
                    ' RFLH and reloads the calibration values before this branch continues.
                    chkCal.Checked = True
                    grpCal.Enabled = True
                    If btnRefresh.Text = "Stop" AndAlso chkAuto.Checked = True Then
                        tmrAuto.Enabled = True
                    End If

                    Exit Sub
                ElseIf ans = MsgBoxResult.Yes Then
                    If SaveRegister() Then
                        ShowStatus("Save succeed")
                        If btnRefresh.Text = "Stop" AndAlso chkAuto.Checked = True Then
                            tmrAuto.Enabled = True
                        End If

                        Exit Sub
                    End If

                ElseIf ans = MsgBoxResult.No Then
                    If RestoreValue() = True Then
                        ReadZeroSpan()
                        ShowStatus("Restore succeed")
                        If btnRefresh.Text = "Stop" AndAlso chkAuto.Checked = True Then
                            tmrAuto.Enabled = True
                        End If

                        Exit Sub
                    End If
                End If

            End If

        End If

        CloseCOMPort()
        ResetMainForm()

    End Sub

    ''' <summary>
    ''' The reply holds three singles: span at byte 0, zero at 4 and bias at 8. They are kept in the
    ''' fields as fallbacks for invalid typing.
    ''' </summary>
    Private Function ReadZeroSpan() As Boolean
        Dim spanData As String = ""
        spanData = SendCommandREG("R", "0238000C", CInt(numAddress.Value))

        If spanData <> "" Then
            SpanVal = clsFunc.HexSubSng(spanData, 0, 4)
            ZeroVal = clsFunc.HexSubSng(spanData, 4, 4)
            BiasVal = clsFunc.HexSubSng(spanData, 8, 4)

            ' Each assignment fires the matching TextChanged handler whenever the text changes,
            ' which writes that value straight back to the module.
            txtSpan.Text = SpanVal
            txtZero.Text = ZeroVal
            txtBias.Text = BiasVal

            Return True

        Else
            Return False

        End If
    End Function

    ''' <summary>
    ''' Writes the zero value to the module on every edit that parses, pausing polling around the
    ''' write. A failed write while polling disconnects.
    ''' </summary>
    Private Sub txtZero_TextChanged(sender As Object, e As EventArgs) Handles txtZero.TextChanged

        ' An empty box or a lone "-" is skipped so the user can clear the box or start typing a
        ' negative number without an error.
        If txtZero.Text = "" Then Exit Sub
        If txtZero.Text = "-" Then Exit Sub

        If Not IsNumeric(txtZero.Text) Then
            MsgBox("Please make sure you write number in the block of Zero")
            ' Reverting the text fires this handler again, which writes the last value read from
            ' the module.
            txtZero.Text = ZeroVal
            Exit Sub
        End If

        If btnRefresh.Text = "Stop" AndAlso chkAuto.Checked = True Then
            tmrAuto.Enabled = False
        End If

        Dim strData As String = ""
        strData = "023C0004"
        strData += clsFunc.SngToHex(CSng(txtZero.Text))

        strData = SendCommandREG("W", strData, CInt(numAddress.Value))

        If strData.Contains("OK") Then
            ShowStatus("Write succeed")

            If btnRefresh.Text = "Stop" AndAlso chkAuto.Checked = True Then
                tmrAuto.Enabled = True
            End If

        Else
            ShowStatus("Write fail")

            If btnRefresh.Text = "Stop" AndAlso chkAuto.Checked = True Then
                CloseCOMPort()
                ResetMainForm()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same edit-and-write flow as the zero box, with its own register payload and the SpanVal
    ''' fallback.
    ''' </summary>
    Private Sub txtSpan_TextChanged(sender As Object, e As EventArgs) Handles txtSpan.TextChanged
        If txtSpan.Text = "" Then Exit Sub
        If txtSpan.Text = "-" Then Exit Sub

        If Not IsNumeric(txtSpan.Text) Then
            MsgBox("Please make sure you write number in the block of Span")
            txtSpan.Text = SpanVal
            Exit Sub
        End If

        If btnRefresh.Text = "Stop" AndAlso chkAuto.Checked = True Then
            tmrAuto.Enabled = False
        End If

        Dim strData As String = ""
        strData = "02380004"
        strData += clsFunc.SngToHex(CSng(txtSpan.Text))

        strData = SendCommandREG("W", strData, CInt(numAddress.Value))

        If strData.Contains("OK") Then
            ShowStatus("Write succeed")

            If btnRefresh.Text = "Stop" AndAlso chkAuto.Checked = True Then
                tmrAuto.Enabled = True
            End If
        Else
            ShowStatus("Write fail")

            If btnRefresh.Text = "Stop" AndAlso chkAuto.Checked = True Then
                CloseCOMPort()
                ResetMainForm()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same edit-and-write flow as the zero box, with its own register payload and the BiasVal
    ''' fallback.
    ''' </summary>
    Private Sub txtBias_TextChanged(sender As Object, e As EventArgs) Handles txtBias.TextChanged
        If txtBias.Text = "" Then Exit Sub
        If txtBias.Text = "-" Then Exit Sub

        If Not IsNumeric(txtBias.Text) Then
            MsgBox("Please make sure you write number in the block of Bias")
            txtBias.Text = BiasVal
            Exit Sub
        End If

        If btnRefresh.Text = "Stop" AndAlso chkAuto.Checked = True Then
            tmrAuto.Enabled = False
        End If

        Dim strData As String = ""
        strData = "02400004"
        strData += clsFunc.SngToHex(CSng(txtBias.Text))

        strData = SendCommandREG("W", strData, CInt(numAddress.Value))

        If strData.Contains("OK") Then
            ShowStatus("Write succeed")

            If btnRefresh.Text = "Stop" AndAlso chkAuto.Checked = True Then
                tmrAuto.Enabled = True
            End If

        Else
            ShowStatus("Write fail")

            If btnRefresh.Text = "Stop" AndAlso chkAuto.Checked = True Then
                CloseCOMPort()
                ResetMainForm()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends the same RFLH command used when calibration is turned on; True only when the reply
    ''' contains OK, and each outcome is shown in the status line.
    ''' </summary>
    Private Function RestoreValue() As Boolean
        Dim strData As String = ""
        strData = "#" + clsFunc.bytToHex(CByte(numAddress.Value))
        strData += "RFLH"
        strData = SendCommand(strData)

        If strData.Contains("OK") Then
            ShowStatus("Restore succeed")
            Return True

        Else
            ShowStatus("Restore fail")
            Return False

        End If
    End Function

    ''' <summary>
    ''' Polling resumes only when both the restore and the reload succeed; otherwise it stays
    ''' paused.
    ''' </summary>
    Private Sub btnRestore_Click(sender As Object, e As EventArgs) Handles btnRestore.Click
        If btnRefresh.Text = "Stop" AndAlso chkAuto.Checked = True Then
            tmrAuto.Enabled = False
        End If

        If RestoreValue() Then

            If ReadZeroSpan() Then
                If btnRefresh.Text = "Stop" AndAlso chkAuto.Checked = True Then
                    tmrAuto.Enabled = True
                End If
                Exit Sub

            Else

                Exit Sub

            End If

        Else

            Exit Sub

        End If

    End Sub

    ''' <summary>
    ''' Shows the about form modally and disposes it once it closes.
    ''' </summary>
    Private Sub btnAbout_Click(sender As Object, e As EventArgs) Handles btnAbout.Click
        Dim ab As New aboutForm

        ab.ShowDialog()
        ab.Dispose()
    End Sub

End Class
