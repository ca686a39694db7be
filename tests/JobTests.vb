''' <summary>
''' Drives the main window against the module on COM5 through the harness: connect, read, write,
''' type ranges, monitoring, calibration, disconnect and the status line. The module keeps its
''' registers in memory for the whole run. RFLH reloads the copy made by the last SVCR, so a value
''' that survives RFLH was saved. That is why each test that writes or saves a setting ends by
''' putting back the values HasStartingSetting and later readings expect.
''' </summary>
Public Class JobTests

    ''' <summary>
    ''' Same order as the module's singles at 0x224: Max In, Min In, Max Out, Min Out.
    ''' </summary>
    Private Shared Function Ranges(ByVal f As mainForm) As String()
        Return {f.txtMaxIn.Text, f.txtMinIn.Text, f.txtMaxOut.Text, f.txtMinOut.Text}
    End Function

    ''' <summary>The stand-in module's setting as it starts, which tests that change it put back.</summary>
    Private Shared Sub HasStartingSetting(ByVal f As mainForm)
        ' These come from registers 0x220, 0x221 and 0x224 to 0x233 as the module starts. With
        ' point 1, each range shows one decimal.
        Assert.Equal(1D, f.numPoint.Value)
        Assert.Equal("4 - 20 mA", f.cbxAiType.Text)
        Assert.Equal({"20.0", "4.0", "100.0", "0.0"}, Ranges(f))
    End Sub

    <Fact>
    Sub ConnectReadsTheModuleOrLeavesThePortClosed()
        OnUi(Sub()
                 Dim f = Connect()
                 ' A successful connect raises two boxes: the DIP switch reminder, then the
                 ' success message.
                 Assert.Equal({"Please select address and buadrate according to DIP SWITCH before connecting port", "Connect Module Successful."}, Messages)
                 Assert.Equal("Disconnect", f.btnConnect.Text)
                 Assert.False(f.numAddress.Enabled)
                 HasStartingSetting(f)
                 ' Span, zero and bias are the singles at 0x238, 0x23C and 0x240, which start at
                 ' 1, 0 and 0.
                 Assert.Equal({"1", "0", "0"}, {f.txtSpan.Text, f.txtZero.Text, f.txtBias.Text})

                 ' The module answers nothing to another address, so connecting to address 2 fails
                 ' and leaves the port closed. Messages(1) is the box after the reminder.
                 Connect(2)
                 Assert.Equal("Can't Open Port.", Messages(1))
                 Assert.False(f.serPort.IsOpen)
                 Assert.Equal("Connect", f.btnConnect.Text)
             End Sub)
    End Sub

    <Fact>
    Sub StartsWithNoPortsWhenNoneIsRegistered()
        OnUi(Sub()
                 ' The key name as the program spells it; Mono caches each spelling on its own.
                 Const name = "HARDWARE\\DEVICEMAP\\SERIALCOMM"
                 Dim machine = Microsoft.Win32.Registry.LocalMachine
                 Dim ports = machine.OpenSubKey(name)
                 Dim values = ports.GetValueNames().ToDictionary(Function(n) n, Function(n) ports.GetValue(n))
                 ' Only the value names and data are kept, so the Finally block can rebuild the
                 ' key for the tests that need COM5.
                 machine.DeleteSubKeyTree(name)
                 Dim failure As Exception = Nothing
                 ' An exception raised in the form's event handlers would reach ThreadException
                 ' instead of the test, so it is caught here and asserted.
                 Dim onFailure As Threading.ThreadExceptionEventHandler = Sub(s, e) failure = e.Exception
                 AddHandler Application.ThreadException, onFailure
                 Try
                     ' A new instance is used so the shared default window keeps its ports and
                     ' connection.
                     Using f As New mainForm
                         f.Show()
                         Assert.Null(failure)
                         Assert.Empty(f.cbxComPort.Items)
                     End Using
                 Finally
                     RemoveHandler Application.ThreadException, onFailure
                     ports = machine.CreateSubKey(name)
                     For Each v In values
                         ports.SetValue(v.Key, v.Value)
                     Next
                 End Try
             End Sub)
    End Sub

    <Fact>
    Sub ReadShowsTheSettingTheModuleHolds()
        OnUi(Sub()
                 Dim f = Connect()
                 ' Both fields are changed on screen first, so only a real read can bring back the
                 ' starting values.
                 f.cbxAiType.SelectedIndex = 2
                 f.numPoint.Value = 3
                 f.btnRead.PerformClick()
                 HasStartingSetting(f)
             End Sub)
    End Sub

    <Fact>
    Sub WriteSavesTheSettingInTheModule()
        OnUi(Sub()
                 Dim f = Connect()
                 f.cbxAiType.SelectedIndex = 21
                 f.numPoint.Value = 2
                 f.txtMaxOut.Text = "50"
                 ' Yes confirms the write and OK answers the result, so Messages(1) is the result
                 ' text.
                 Answer("Yes", "OK")
                 f.btnWrite.PerformClick()
                 Assert.Equal("Write register OK", Messages(1))
                 ' After RFLH the registers return to the last saved copy. Reading the new setting
                 ' back then proves the write was also saved.
                 f.SendCommand("#01RFLH")
                 f.cbxAiType.SelectedIndex = 0
                 f.btnRead.PerformClick()
                 Assert.Equal("0 - 5 V", f.cbxAiType.Text)
                 Assert.Equal({"5.00", "0.00", "50.00", "0.00"}, Ranges(f))

                 ' Reads 0x14 = 20 bytes from 0x220, up to 0x233. This covers point, type and the
                 ' four ranges, for comparison after the rejected write.
                 Dim before = f.SendCommandREG("R", "02200014", 1)
                 ' A non-number in Min In must stop the write before anything reaches the module,
                 ' so the registers read the same afterwards.
                 f.txtMinIn.Text = "low"
                 Answer("Yes", "OK")
                 f.btnWrite.PerformClick()
                 Assert.Equal("Please make sure you write number in the block of Max Input, Min Input, Max Output, Min Output", Messages(1))
                 Assert.Equal(before, f.SendCommandREG("R", "02200014", 1))

                 ' Puts back point 1, the starting type and the 100 to 0 output range that
                 ' HasStartingSetting checks.
                 f.cbxAiType.SelectedIndex = 25
                 f.numPoint.Value = 1
                 f.txtMaxOut.Text = "100"
                 f.txtMinOut.Text = "0"
                 Answer("Yes", "OK")
                 f.btnWrite.PerformClick()
                 Assert.Equal("Write register OK", Messages(1))
             End Sub)
    End Sub

    <Fact>
    Sub AITypeAndPointShapeTheRanges()
        OnUi(Sub()
                 Dim f = Connect()
                 ' Choosing a type fills in its own ranges, and the point sets how many decimals
                 ' they show.
                 f.cbxAiType.SelectedIndex = 9
                 Assert.Equal("CU 10", f.cbxAiType.Text)
                 Assert.Equal({"150.0", "0.0", "150.0", "0.0"}, Ranges(f))
                 f.numPoint.Value = 3
                 Assert.Equal({"150.000", "0.000", "150.000", "0.000"}, Ranges(f))
                 ' Type index 0 disables Max In and zeroes Max Out, with the three decimals kept
                 ' from point 3.
                 f.cbxAiType.SelectedIndex = 0
                 Assert.False(f.txtMaxIn.Enabled)
                 Assert.Equal("0.000", f.txtMaxOut.Text)
             End Sub)
    End Sub

    <Fact>
    Sub RefreshReadsTheAIValueOnceOrDropsALostModule()
        OnUi(Sub()
                 Dim f = Connect()
                 f.btnRefresh.PerformClick()
                 ' With signal 12 on a 4 to 20 input scaled to 0 to 100: (12 - 4) * 100 / 16 = 50,
                 ' times span 1, plus zero and bias 0, gives 50.0.
                 Assert.Equal("50.0", f.txtMonitor.Text)

                 ' While connected, a changed address gets no answer, so the refresh fails and the
                 ' port is closed.
                 f.numAddress.Value = 2
                 Answer("OK")
                 f.btnRefresh.PerformClick()
                 Assert.Equal({"Monitoring fail, please check your connection"}, Messages)
                 Assert.False(f.serPort.IsOpen)
                 Assert.Equal("Connect", f.btnConnect.Text)
             End Sub)
    End Sub

    <Fact>
    Sub AutoReadingPollsUntilStop()
        OnUi(Sub()
                 Dim f = Connect()
                 f.chkAuto.Checked = True
                 f.btnRefresh.PerformClick()
                 Assert.Equal("Stop", f.btnRefresh.Text)
                 Assert.False(f.grpSetting.Enabled)
                 ' The field is cleared so that the value after pumping can only come from a new
                 ' poll.
                 f.txtMonitor.Text = ""
                 Pump(1200)
                 Assert.Equal("50.0", f.txtMonitor.Text)

                 f.btnRefresh.PerformClick()
                 Assert.Equal("Refresh", f.btnRefresh.Text)
                 f.txtMonitor.Text = ""
                 Pump(1200)
                 Assert.Equal("", f.txtMonitor.Text)
                 ' Unchecking leaves later tests with a single refresh.
                 f.chkAuto.Checked = False
             End Sub)
    End Sub

    <Fact>
    Sub CalibrateWritesEachEditAndSavesOrRestores()
        OnUi(Sub()
                 Dim f = Connect()
                 f.chkCal.Checked = True
                 Assert.True(f.grpCal.Enabled)
                 f.txtZero.Text = "5"
                 f.txtSpan.Text = "2"
                 f.txtBias.Text = "-1"
                 f.btnRefresh.PerformClick()
                 ' Each edit reached the module: (0 + 50) * span 2 + zero 5 + bias -1 = 104.
                 Assert.Equal("104.0", f.txtMonitor.Text)
                 Answer("OK")
                 ' A non-number is refused with a message and the field is reset to "0".
                 f.txtBias.Text = "x"
                 Assert.Equal({"Please make sure you write number in the block of Bias"}, Messages)
                 Assert.Equal("0", f.txtBias.Text)

                 Answer("Yes")
                 f.btnSave.PerformClick()
                 f.txtZero.Text = "7"
                 ' Restore brings back the last saved value, 5, not the unsaved 7.
                 f.btnRestore.PerformClick()
                 Assert.Equal("5", f.txtZero.Text)

                 ' Cancel keeps calibration on and the group enabled.
                 Answer("Cancel")
                 f.chkCal.Checked = False
                 Assert.Equal({"Do you want to save calibration value?"}, Messages)
                 Assert.True(f.chkCal.Checked)
                 Assert.True(f.grpCal.Enabled)

                 f.txtZero.Text = "9"
                 ' No restores the saved 5 before calibration is turned off.
                 Answer("No")
                 f.chkCal.Checked = False
                 Assert.Equal("5", f.txtZero.Text)
                 Assert.False(f.grpCal.Enabled)

                 f.chkCal.Checked = True
                 f.txtZero.Text = "0"
                 f.txtSpan.Text = "1"
                 f.txtBias.Text = "0"
                 Answer("Yes")
                 f.chkCal.Checked = False
                 ' Zero 0, span 1 and bias 0 were saved, so after RFLH the monitor is back to 50.0
                 ' for later tests.
                 f.SendCommand("#01RFLH")
                 f.btnRefresh.PerformClick()
                 Assert.Equal("50.0", f.txtMonitor.Text)
             End Sub)
    End Sub

    <Fact>
    Sub DisconnectClosesThePortAfterSavingOrRestoringTheCalibration()
        OnUi(Sub()
                 Dim f = Connect()
                 f.chkCal.Checked = True
                 f.txtZero.Text = "3"
                 Answer("Yes")
                 ' Disconnecting with calibration on asks about saving first; Yes saves zero 3,
                 ' then the port closes.
                 f.btnConnect.PerformClick()
                 Assert.Equal({"Do you want to save calibration value before disconnect?"}, Messages)
                 Assert.False(f.serPort.IsOpen)
                 Assert.False(f.panel1.Enabled)
                 Assert.Equal("Connect", f.btnConnect.Text)

                 Connect()
                 f.chkCal.Checked = True
                 ' Reading 3 after reconnecting shows the save reached the module.
                 Assert.Equal("3", f.txtZero.Text)
                 f.txtZero.Text = "4"
                 Answer("No")
                 ' No restores the saved 3 before the port closes.
                 f.btnConnect.PerformClick()
                 Connect()
                 Assert.Equal("3", f.txtZero.Text)

                 f.chkCal.Checked = True
                 ' Saves zero 0 again, so later tests start from the starting calibration.
                 f.txtZero.Text = "0"
                 Answer("Yes")
                 f.btnConnect.PerformClick()
             End Sub)
    End Sub

    <Fact>
    Sub StatusLineHidesWhenTmrDelayTicks()
        OnUi(Sub()
                 Dim f = Connect()
                 f.btnRead.PerformClick()
                 Assert.Equal("Read succeed", f.txtStatus.Text)
                 Assert.True(f.txtStatus.Visible)
                 ' Pumps the forms' timers for 3.3 seconds, long enough here for the status line
                 ' to be hidden.
                 Pump(3300)
                 Assert.False(f.txtStatus.Visible)
             End Sub)
    End Sub
End Class
