Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.DP50_Utility.mainForm
        End Sub
    End Class
End Namespace
