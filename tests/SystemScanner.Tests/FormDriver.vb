<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Drives Form1 the way a user does: opens it, answers its dialogs and waits for its timers.
Module FormDriver
    Public Const EicarMD5 As String = "44D88612FEA8A8F36DE82E1278ABB02F"

    ' Opens Form1 as the program does: a new Form1, shown, so that Form1_Load runs.
    Function OpenForm1() As Form1
        Dim form As New Form1()
        form.Show()
        Return form
    End Function

    ' Runs action while a timer closes every other open form (message boxes, dialogs) and
    ' returns the texts that those forms and their controls showed.
    Function AnswerDialogs(ByVal action As Action) As String
        Dim seen As New Text.StringBuilder()
        Dim closer As New Timer() With {.Interval = 50}
        AddHandler closer.Tick,
            Sub()
                For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If TypeOf open Is Form1 Then Continue For
                    seen.AppendLine(open.Text)
                    For Each control As Control In open.Controls
                        seen.AppendLine(control.Text)
                    Next
                    open.Close()
                Next
            End Sub
        closer.Start()
        Try
            action()
        Finally
            closer.Stop()
        End Try
        Return seen.ToString()
    End Function

    ' Lets the form's timers run until done holds, for at most 30 seconds.
    Sub WaitFor(ByVal done As Func(Of Boolean))
        Dim deadline As Date = Now.AddSeconds(30)
        Do Until done() OrElse Now > deadline
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
        Assert.True(done(), "timed out")
    End Sub
End Module
