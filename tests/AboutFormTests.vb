Public Class AboutFormTests

    <Fact>
    Sub InfoShowsVersionAndSerialAndWritesTheSerialWithTheCalibrationFile()
        OnUi(Sub()
                 Connect()
                 Dim about As New aboutForm
                 about.Show()
                 Assert.Equal("2.01.00", about.txtVersion.Text)
                 Assert.Equal("0001", about.txtSerial.Text)
                 Assert.False(about.btnSerial.Visible)
                 Assert.NotNull(about.picZaldedorLogo.Image)
                 Answer("OK")
                 about.btnHelp.PerformClick()
                 Assert.Equal({"Can't open Help File."}, Messages)
                 about.btnClose.PerformClick()

                 IO.File.WriteAllText("calibration_zaldedor_ai2695742.bin", "")
                 Try
                     about = New aboutForm
                     about.Show()
                     Assert.True(about.btnSerial.Visible)
                     about.txtSerial.Text = "A123"
                     Answer("Yes", "OK")
                     about.btnSerial.PerformClick()
                     Assert.Equal("Write serial successfully", Messages(1))
                     about.Close()
                 Finally
                     IO.File.Delete("calibration_zaldedor_ai2695742.bin")
                 End Try
                 about = New aboutForm
                 about.Show()
                 Assert.Equal("A123", about.txtSerial.Text)
                 about.Close()
             End Sub)
    End Sub
End Class
