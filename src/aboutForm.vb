''' <summary>
''' Dialog that reads the connected device's version and serial number through
''' mainForm.SendCommandREG, at the address in mainForm.numAddress, and can write a new serial. On
''' load it reads two register blocks and formats them into text boxes. Serial writing is offered
''' only when a particular .bin file exists in the current directory. A write counts as successful
''' when the reply contains "OK". Help opens a PDF from the application folder.
''' </summary>
Public Class aboutForm

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnSerial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSerial.Click
        If MsgBox("Do you want to write serial number?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Return
        End If

        Dim strData As String
        strData = ""

        ' Differs from the string used to read the serial on load ("00080004") only in its first
        ' byte.
        strData &= "80080004"
        strData &= clsFunc.StrToHex(txtSerial.Text, 4)
        ' The reply replaces strData, and only the presence of "OK" in it is checked.
        strData = mainForm.SendCommandREG("W", strData, mainForm.numAddress.Value, 500)
        If strData.Contains("OK") Then
            MsgBox("Write serial successfully")
        Else
            MsgBox("Write serial fail")
        End If
    End Sub

    Private Sub aboutForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim firm_path As String
        firm_path = My.Computer.FileSystem.CurrentDirectory & "\" & "calibration_zaldedor_ai2695742.bin"
        ' This checks the current working directory, not the application folder that Help uses.
        If IO.File.Exists(firm_path) = True Then
            btnSerial.Visible = True
            txtSerial.ReadOnly = False
        End If

        Dim strDevice As String
        Dim ver As Short
        ver = 0
        strDevice = ""

        strDevice = mainForm.SendCommandREG("R", "00000004", mainForm.numAddress.Value, -1)

        ' An empty reply skips formatting and leaves the field as designed.
        If strDevice <> "" Then
            txtVersion.Text = clsFunc.HexSubInt(strDevice, 0, 1)
            txtVersion.Text &= "."
            ' If the three values are 1, 2 and 3, the text becomes "1.02.03", because only the
            ' last two are padded to two digits.
            ver = clsFunc.HexSubInt(strDevice, 1, 1)
            txtVersion.Text &= ver.ToString("00")
            txtVersion.Text &= "."
            ver = clsFunc.HexSubInt(strDevice, 2, 1)
            txtVersion.Text &= ver.ToString("00")
        End If

        strDevice = mainForm.SendCommandREG("R", "00080004", mainForm.numAddress.Value, -1)

        If strDevice <> "" Then
            txtSerial.Text = clsFunc.HexSubStr(strDevice, 0, 4)
        End If
    End Sub

    Private Sub btnHelp_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp.Click
        ' Any failure, such as a missing PDF, ends in the error box.
        Try
            Dim oProcess As New Process
            oProcess.StartInfo.FileName = My.Application.Info.DirectoryPath + "\Help\DP50 Utility.pdf"
            oProcess.Start()
        Catch ex As Exception
            MessageBox.Show("Can't open Help File.", " - Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
