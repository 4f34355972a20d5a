''' <summary>
''' Checks Form1's definition and version updates, both against the definitions server and with it
''' out of reach. Button22 updates in the foreground and Button16 in the background, reporting when
''' it is done, while Button18 and Button15 check the version. The offline cases send requests
''' through a closed loopback port and expect def001.dat to keep its content. Background and version
''' checks run with TabPage4 selected.
''' </summary>
Public Class UpdateTests
    <Fact>
    Sub UpdateDefinitionsReplacesTheFile()
        Using form As Form1 = OpenForm1()
            File.WriteAllText("def001.dat", "stale")
            ' The expected message keeps the spelling that the form shows.
            Assert.Contains("Updated succesfuly!", AnswerDialogs(Sub() form.Button22.PerformClick()))
            Assert.Contains(EicarMD5, File.ReadAllText("def001.dat"))
        End Using
    End Sub

    <Fact>
    Sub BackgroundUpdateReplacesTheFileAndSaysSo()
        Using form As Form1 = OpenForm1()
            File.WriteAllText("def001.dat", "stale")
            form.TabControl2.SelectedTab = form.TabPage4
            AnswerDialogs(
                Sub()
                    form.Button16.PerformClick()
                    ' Waiting inside AnswerDialogs lets the background update's closing message
                    ' box be answered and captured.
                    WaitFor(Function() DialogShown("Ths virus signatures was updated."))
                End Sub)
            Assert.Contains(EicarMD5, File.ReadAllText("def001.dat"))
        End Using
    End Sub

    <Fact>
    Sub UpdateWithoutServerKeepsTheDefinitions()
        Using form As Form1 = OpenForm1()
            File.WriteAllText("def001.dat", EicarMD5)
            Offline(
                Sub()
                    Assert.Contains("Check your internet connection!", AnswerDialogs(Sub() form.Button22.PerformClick()))
                    Assert.Equal(EicarMD5, File.ReadAllText("def001.dat"))
                    form.TabControl2.SelectedTab = form.TabPage4
                    AnswerDialogs(
                        Sub()
                            form.Button16.PerformClick()
                            ' Waiting for either message means a wrong outcome also ends the wait
                            ' instead of timing out. The assertion below then requires the failure
                            ' message.
                            WaitFor(Function() DialogShown("Check your internet connection!") OrElse DialogShown("Ths virus signatures was updated."))
                        End Sub)
                End Sub)
            Assert.True(DialogShown("Check your internet connection!"))
            Assert.Equal(EicarMD5, File.ReadAllText("def001.dat"))
        End Using
    End Sub

    <Fact>
    Sub VersionCheckSaysTheProgramIsUpdated()
        Using form As Form1 = OpenForm1()
            form.TabControl2.SelectedTab = form.TabPage4
            Assert.Contains(" is updated!", AnswerDialogs(Sub() form.Button18.PerformClick()))
            Assert.Contains(" is updated!", AnswerDialogs(Sub() form.Button15.PerformClick()))
        End Using
    End Sub

    <Fact>
    Sub VersionCheckWithoutServerAsksForTheConnection()
        Using form As Form1 = OpenForm1()
            form.TabControl2.SelectedTab = form.TabPage4
            AnswerDialogs(Sub() form.Button18.PerformClick())
            ' The first check runs normally. Then only WebClient1 is cut off by giving it the
            ' closed port as its own proxy.
            form.WebClient1.Proxy = New Net.WebProxy("http://127.0.0.1:1")
            Dim said As String = AnswerDialogs(Sub() form.Button18.PerformClick())
            Assert.Contains("Check your internet connection!", said)
            ' The failure must not be followed by a success message.
            Assert.DoesNotContain(" is updated!", said)
        End Using
    End Sub
End Class
