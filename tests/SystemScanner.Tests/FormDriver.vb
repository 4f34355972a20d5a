<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Drives Form1 the way a user does: opens it, answers its dialogs and waits for its timers.
Module FormDriver
    Public Const EicarMD5 As String = "44D88612FEA8A8F36DE82E1278ABB02F"
    Public Const Eicar As String = "X5O!P%@AP[4\PZX54(P^)7CC)7}$EICAR-STANDARD-ANTIVIRUS-TEST-FILE!$H+H*"

    ReadOnly Property Form9 As Form9
        Get
            Return Global.SystemScanner.My.MyProject.Forms.Form9
        End Get
    End Property

    ' Opens Form1 as the program does: a new Form1, shown, so that Form1_Load runs.
    Function OpenForm1() As Form1
        Dim form As New Form1()
        form.Show()
        Return form
    End Function

    Private ReadOnly seen As New Text.StringBuilder()

    ' Runs action while a timer answers OK to every other open form (message boxes, dialogs) and
    ' returns the texts that those forms and their controls showed.
    Function AnswerDialogs(ByVal action As Action) As String
        seen.Clear()
        Dim closer As New Timer() With {.Interval = 50}
        AddHandler closer.Tick,
            Sub()
                For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If TypeOf open Is Form1 Then Continue For
                    seen.AppendLine(open.Text)
                    ' Mono's message box draws its message from a field instead of a control.
                    For Each field As Reflection.FieldInfo In open.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                        If field.FieldType Is GetType(String) Then seen.AppendLine(CStr(field.GetValue(open)))
                    Next
                    For Each control As Control In open.Controls
                        seen.AppendLine(control.Text)
                    Next
                    open.DialogResult = DialogResult.OK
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

    ' Whether a dialog closed by AnswerDialogs has shown text.
    Function DialogShown(ByVal text As String) As Boolean
        Return seen.ToString().Contains(text)
    End Function

    ' Raises Click on a control that has no PerformClick.
    Sub RaiseClick(ByVal control As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    ' A new folder holding eicar.com, clean.txt and sub/eicar2.com.
    Function NewFolderWithThreats() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
        Directory.CreateDirectory(Path.Combine(folder, "sub"))
        File.WriteAllText(Path.Combine(folder, "eicar.com"), Eicar)
        File.WriteAllText(Path.Combine(folder, "clean.txt"), "clean")
        File.WriteAllText(Path.Combine(folder, "sub", "eicar2.com"), Eicar)
        Return folder
    End Function

    ' Scans folder with Button1, as chosen in the folder dialog, to the end.
    Sub ScanFolder(ByVal form As Form1, ByVal folder As String)
        form.FolderBrowserDialog1.SelectedPath = folder
        AnswerDialogs(Sub() form.Button1.PerformClick())
        WaitFor(Function() form.Button21.Enabled)
    End Sub

    ' Runs action with the servers out of reach: every request goes through a closed loopback port.
    Sub Offline(ByVal action As Action)
        Dim proxy As Net.IWebProxy = Net.WebRequest.DefaultWebProxy
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:1")
        Try
            action()
        Finally
            Net.WebRequest.DefaultWebProxy = proxy
        End Try
    End Sub

    ' Lets the form's timers run until done holds, for at most two minutes (a system scan
    ' checks the files of /usr/share and of its subfolders here).
    Sub WaitFor(ByVal done As Func(Of Boolean))
        Dim deadline As Date = Now.AddSeconds(120)
        Do Until done() OrElse Now > deadline
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
        Assert.True(done(), "timed out")
    End Sub
End Module
