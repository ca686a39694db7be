''' <summary>
''' Opens the About dialog three times on a connected main window. The first opening shows the
''' module's version and serial, with no serial button. The second opening has a calibration file
''' present, so the serial button shows and writes a new serial. The third opening shows the serial
''' the module now holds. Registers 0 to 2 hold 2, 1 and 0, which show as "2.01.00", so the minor
''' and patch parts are padded to two digits. The file exists only inside the Try and is deleted in
''' Finally, so other tests that open About never see it.
''' </summary>
Public Class AboutFormTests

    <Fact>
    Sub InfoShowsVersionAndSerialAndWritesTheSerialWithTheCalibrationFile()
        OnUi(Sub()
                 Dim f = Connect()
                 Dim shown As New List(Of aboutForm)
                 WhileOpen(Of aboutForm)(f.btnAbout, Sub(about)
                                                         shown.Add(about)
                                                         Assert.Equal("2.01.00", about.txtVersion.Text)
                                                         Assert.Equal("0001", about.txtSerial.Text)
                                                         Assert.False(about.btnSerial.Visible)
                                                         Assert.NotNull(about.picZaldedorLogo.Image)
                                                         ' The OK answer is queued before the click because
                                                         ' Answer clears Messages, so the next assertion sees
                                                         ' only the Help error box.
                                                         Answer("OK")
                                                         about.btnHelp.PerformClick()
                                                         Assert.Equal({"Can't open Help File."}, Messages)
                                                         about.btnClose.PerformClick()
                                                     End Sub)

                 ' An empty file with this name in the working folder is enough to make the serial
                 ' button visible, as the next checks expect.
                 IO.File.WriteAllText("calibration_zaldedor_ai2695742.bin", "")
                 Try
                     WhileOpen(Of aboutForm)(f.btnAbout, Sub(about)
                                                             shown.Add(about)
                                                             Assert.True(about.btnSerial.Visible)
                                                             about.txtSerial.Text = "A123"
                                                             ' Yes answers a confirmation and OK answers the
                                                             ' result, so Messages(1) is the text of the second
                                                             ' box.
                                                             Answer("Yes", "OK")
                                                             about.btnSerial.PerformClick()
                                                             Assert.Equal("Write serial successfully", Messages(1))
                                                         End Sub)
                 Finally
                     IO.File.Delete("calibration_zaldedor_ai2695742.bin")
                 End Try
                 WhileOpen(Of aboutForm)(f.btnAbout, Sub(about)
                                                         shown.Add(about)
                                                         Assert.Equal("A123", about.txtSerial.Text)
                                                     End Sub)
                 Assert.Equal(3, shown.Count)
                 ' Each of the three dialogs must be disposed once closed, not left open or alive.
                 Assert.All(shown, Sub(about) Assert.True(about.IsDisposed))
                 shown.Clear()
                 ' Clearing the list first drops the test's own references to the dialogs before
                 ' the collection runs.
                 GC.Collect()
                 GC.WaitForPendingFinalizers()
             End Sub)
    End Sub
End Class
