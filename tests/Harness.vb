<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs test bodies on one thread that owns the program's forms, and answers the message boxes
''' they open, as a user would.
''' </summary>
Friend Module Harness

    Private ReadOnly work As New Concurrent.BlockingCollection(Of Action)
    Private ReadOnly uiThread As Threading.Thread = StartUiThread()
    Private WithEvents answerTimer As Timer
    Private ReadOnly answers As New Queue(Of String)
    ''' <summary>The text of each message box answered, in order.</summary>
    Public ReadOnly Messages As New List(Of String)

    Private Function StartUiThread() As Threading.Thread
        ' xunit's runner moves to the tests' folder; the port link COM5 is in the folder it was
        ' started from.
        IO.Directory.SetCurrentDirectory(Environment.GetEnvironmentVariable("PWD"))
        Dim t As New Threading.Thread(Sub()
                                          For Each a In work.GetConsumingEnumerable()
                                              a()
                                          Next
                                      End Sub)
        t.IsBackground = True
        t.Start()
        Return t
    End Function

    Sub OnUi(ByVal body As Action)
        Dim failure As Runtime.ExceptionServices.ExceptionDispatchInfo = Nothing
        Using done As New Threading.ManualResetEventSlim()
            work.Add(Sub()
                         Try
                             body()
                         Catch ex As Exception
                             failure = Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex)
                         End Try
                         done.Set()
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>The program's main window, its default instance, shown once.</summary>
    Function Window() As mainForm
        Dim f = Global.DP50_Utility.My.MyProject.Forms.mainForm
        If Not f.Visible Then f.Show()
        Return f
    End Function

    ''' <summary>Answers the next message boxes with these buttons ("OK", "Yes", "No", "Cancel").</summary>
    Sub Answer(ByVal ParamArray buttons() As String)
        Messages.Clear()
        answers.Clear()
        For Each b In buttons
            answers.Enqueue(b)
        Next
        If answerTimer Is Nothing Then answerTimer = New Timer With {.Interval = 50, .Enabled = True}
    End Sub

    Private Sub answerTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles answerTimer.Tick
        For Each f As Form In Application.OpenForms
            If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                ' A box nobody expected gets its first button, so the test fails instead of hanging.
                Dim wanted = If(answers.Count > 0, answers.Dequeue(), Nothing)
                For Each c As Control In f.Controls
                    If TypeOf c Is Button AndAlso (wanted Is Nothing OrElse c.Text = wanted) Then
                        CType(c, Button).PerformClick()
                        Exit For
                    End If
                Next
                Exit For
            End If
        Next
    End Sub

    ''' <summary>Lets the forms' timers run for this long.</summary>
    Sub Pump(ByVal ms As Integer)
        Dim until = Date.Now.AddMilliseconds(ms)
        While Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>
    ''' Sends through the program while this reply is written to the module's end of the line
    ''' during its wait, so the program reads it as the module's answer.
    ''' </summary>
    Function WithReply(ByVal reply As String, ByVal send As Func(Of String)) As String
        Dim once As New Timer With {.Interval = 30}
        AddHandler once.Tick, Sub()
                                  once.Stop()
                                  Using line As New IO.FileStream("module", IO.FileMode.Open, IO.FileAccess.Write)
                                      Dim bytes = Global.System.Text.Encoding.ASCII.GetBytes(reply & vbCr)
                                      line.Write(bytes, 0, bytes.Length)
                                  End Using
                              End Sub
        once.Start()
        Return send()
    End Function

    ''' <summary>
    ''' Clicks this button, and while the modal form it opens is shown, runs these checks on it; the
    ''' form is closed after them if they left it open.
    ''' </summary>
    Sub WhileOpen(Of T As Form)(ByVal opener As Button, ByVal checks As Action(Of T))
        Dim failure As Runtime.ExceptionServices.ExceptionDispatchInfo = Nothing
        Dim once As New Timer With {.Interval = 50}
        AddHandler once.Tick, Sub()
                                  ' Mono makes the form visible before its Load ends; the checks wait until Shown is raised.
                                  Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) CBool(GetType(Form).GetField("shown_raised", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(x)))
                                  If f Is Nothing Then Return
                                  once.Stop()
                                  Try
                                      checks(f)
                                  Catch ex As Exception
                                      failure = Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex)
                                  End Try
                                  If f.Visible Then f.Close()
                              End Sub
        once.Start()
        opener.PerformClick()
        once.Dispose()
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>Connects the main window to the module at this address through Connect.</summary>
    Function Connect(Optional ByVal address As Integer = 1) As mainForm
        Dim f = Window()
        If f.btnConnect.Text = "Disconnect" Then
            Answer("No")
            f.btnConnect.PerformClick()
        End If
        f.cbxComPort.SelectedItem = "5"
        f.numAddress.Value = address
        Answer("OK", "OK")
        f.btnConnect.PerformClick()
        Return f
    End Function
End Module
