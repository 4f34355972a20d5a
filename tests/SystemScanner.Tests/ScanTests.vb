''' <summary>
''' Each xUnit fact opens a fresh Form1 through the FormDriver helpers and hands it a path through a
''' dialog field, then clicks its buttons. It treats Button21 becoming enabled as the end of a scan.
''' It then checks the lists, the counters and the files on disk. Threats are EICAR test strings
''' written to new temporary folders. Detections land both in Form1's ListBox3 and in Form9's
''' ListBox1, the removal queue that Button27 sets going.
''' </summary>
Public Class ScanTests
    <Fact>
    Sub FolderScanFindsThreatsInTheFolderAndItsSubfolders()
        Dim folder As String = NewFolderWithThreats()
        ' A third level of folders proves the scan recurses past the first subfolder. The folder
        ' now holds four files, one of them clean.
        Directory.CreateDirectory(Path.Combine(folder, "sub", "deeper"))
        File.WriteAllText(Path.Combine(folder, "sub", "deeper", "eicar3.com"), Eicar)
        Using form As Form1 = OpenForm1()
            ScanFolder(form, folder)
            Dim found As String() = {Path.Combine(folder, "eicar.com"), Path.Combine(folder, "sub", "eicar2.com"), Path.Combine(folder, "sub", "deeper", "eicar3.com")}
            ' Scan order is not fixed, so both lists are sorted by path length. For these three
            ' paths, each deeper one is also longer, which yields folder/eicar.com, then
            ' sub/eicar2.com, then sub/deeper/eicar3.com.
            Assert.Equal(found, form.ListBox3.Items.Cast(Of String)().OrderBy(Function(f) f.Length))
            Assert.Equal(found, Form9.ListBox1.Items.Cast(Of String)().OrderBy(Function(f) f.Length))
            ' Three of the four files are detected. clean.txt is counted in files and total but
            ' not in detected, and the progress bar takes one step per file, reaching 4.
            Assert.Equal("3", form.detected.Text)
            Assert.Equal("4", form.files.Text)
            Assert.Equal("4", form.total.Text)
            Assert.Equal(4, form.ProgressBar1.Value)
            ' When a scan ends, LinkLabel2 is enabled and the Pause/Resume link LinkLabel1 is
            ' disabled.
            Assert.True(form.LinkLabel2.Enabled)
            Assert.False(form.LinkLabel1.Enabled)
        End Using
    End Sub

    <Fact>
    Sub ScanOfAMissingFolderSaysSoAndEndsAtOnce()
        ' A fresh GUID path that is never created.
        Dim folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
        Using form As Form1 = OpenForm1()
            ScanFolder(form, folder)
            ' The message box must name the missing path itself.
            Assert.True(DialogShown(folder))
            Assert.Empty(form.ListBox3.Items)
            Assert.Equal("0", form.files.Text)
        End Using
    End Sub

    <Fact>
    Sub SystemScanFindsAThreatInApplicationData()
        ' One threat goes in roaming application data and one in local application data. The
        ' folder is created only for the local one.
        Dim threat As String = Path.Combine(FileIO.SpecialDirectories.CurrentUserApplicationData, "eicar.com")
        Dim local As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "eicar.com")
        Directory.CreateDirectory(Path.GetDirectoryName(local))
        File.WriteAllText(threat, Eicar)
        File.WriteAllText(local, Eicar)
        Try
            Using form As Form1 = OpenForm1()
                ' Button19 starts the system scan without a folder dialog, so no dialog answering
                ' is needed.
                form.Button19.PerformClick()
                WaitFor(Function() form.Button21.Enabled)
                Assert.Contains(threat, form.ListBox3.Items.Cast(Of String)())
                Assert.Contains(local, form.ListBox3.Items.Cast(Of String)())
            End Using
        Finally
            ' Runs even when an assertion fails, so no EICAR file is left behind for later system
            ' scans.
            File.Delete(threat)
            File.Delete(local)
        End Try
    End Sub

    <Fact>
    Sub PauseStopsTheScanAndResumeGoesOn()
        Using form As Form1 = OpenForm1()
            form.FolderBrowserDialog1.SelectedPath = NewFolderWithThreats()
            AnswerDialogs(Sub() form.Button1.PerformClick())
            ' Pause is clicked before any DoEvents, so the timer has not yet worked through the
            ' folder.
            RaiseClick(form.LinkLabel1)
            Assert.False(form.Timer1.Enabled)
            Assert.Equal("Resume", form.LinkLabel1.Text)
            RaiseClick(form.LinkLabel1)
            Assert.True(form.Timer1.Enabled)
            Assert.Equal("Pause", form.LinkLabel1.Text)
            WaitFor(Function() form.Button21.Enabled)
            ' After resuming, both threats in the folder (eicar.com and sub/eicar2.com) are still
            ' counted.
            Assert.Equal("2", form.detected.Text)
        End Using
    End Sub

    <Fact>
    Sub StopAndCloseResultsResetTheScan()
        Using form As Form1 = OpenForm1()
            form.FolderBrowserDialog1.SelectedPath = NewFolderWithThreats()
            AnswerDialogs(Sub() form.Button1.PerformClick())
            ' Stopping mid-scan halts the timer, empties ListBox1 and re-enables Button1.
            form.Button4.PerformClick()
            Assert.False(form.Timer1.Enabled)
            Assert.Empty(form.ListBox1.Items)
            Assert.True(form.Button1.Enabled)
            ' A rescan of the same folder after the stop must run to the end.
            ScanFolder(form, form.FolderBrowserDialog1.SelectedPath)
            ' Closing the results sets the counters and progress back to zero and makes the system
            ' scan available again.
            form.Button21.PerformClick()
            Assert.Equal("0", form.detected.Text)
            Assert.Equal(0, form.ProgressBar1.Value)
            Assert.False(form.Button21.Enabled)
            Assert.True(form.Button19.Enabled)
        End Using
    End Sub

    <Fact>
    Sub ScanOneFileDeletesAThreatAndNamesTheOutcome()
        Dim folder As String = NewFolderWithThreats()
        Using form As Form1 = OpenForm1()
            ' Button2 checks the single file named in OpenFileDialog2 and reports the outcome in a
            ' message box.
            form.OpenFileDialog2.FileName = Path.Combine(folder, "eicar.com")
            Assert.Contains("The file is not secure and was deleted!", AnswerDialogs(Sub() form.Button2.PerformClick()))
            Assert.False(File.Exists(form.OpenFileDialog2.FileName))
            ' Visual Basic's Kill leaves a hidden file in place.
            form.OpenFileDialog2.FileName = Path.Combine(folder, ".hidden.com")
            File.WriteAllText(form.OpenFileDialog2.FileName, Eicar)
            Assert.Contains("The file is not secure and could not be deleted!", AnswerDialogs(Sub() form.Button2.PerformClick()))
            form.OpenFileDialog2.FileName = Path.Combine(folder, "clean.txt")
            Assert.Contains("The file is secure.", AnswerDialogs(Sub() form.Button2.PerformClick()))
            ' An empty file name must end in the "Error!" message rather than an exception.
            form.OpenFileDialog2.FileName = ""
            Assert.Contains("Error!", AnswerDialogs(Sub() form.Button2.PerformClick()))
        End Using
    End Sub

    <Fact>
    Sub ActionsOnADetectionReachItsFile()
        Dim folder As String = NewFolderWithThreats()
        Dim threat As String = Path.Combine(folder, "eicar.com")
        Using form As Form1 = OpenForm1()
            ScanFolder(form, folder)
            form.ListBox3.SelectedItem = threat
            form.Button23.PerformClick()
            Assert.Equal(threat, Clipboard.GetText())
            ' Record.Exception lets the web-search click throw without failing the test. Only the
            ' address put in TextBox7 is checked.
            Record.Exception(Sub() form.Button24.PerformClick())
            Assert.Equal("http://www.google.pl/search?q=" & threat, form.TextBox7.Text)
            form.Button25.PerformClick()
            ' Button25's effect is seen only through explorer.log in the working folder, which
            ' must come to name the threat.
            WaitFor(Function() File.Exists("explorer.log") AndAlso File.ReadAllText("explorer.log").Contains(threat))
            ' Button26 deletes the selected threat from disk and drops it from ListBox3.
            Assert.Contains("The threat has been removed!", AnswerDialogs(Sub() form.Button26.PerformClick()))
            Assert.False(File.Exists(threat))
            Assert.DoesNotContain(threat, form.ListBox3.Items.Cast(Of String)())
            ' Clicking Button23 with nothing selected must not throw.
            form.ListBox3.SelectedIndex = -1
            form.Button23.PerformClick()
        End Using
    End Sub

    <Fact>
    Sub RemoveAllThreatsDeletesEveryDetection()
        Dim folder As String = NewFolderWithThreats()
        Dim hidden As String = Path.Combine(folder, ".hidden.com")
        ' A third detection whose deletion is expected to fail.
        File.WriteAllText(hidden, Eicar)
        Using form As Form1 = OpenForm1()
            ScanFolder(form, folder)
            AnswerDialogs(
                Sub()
                    ' Waiting inside AnswerDialogs keeps Form9's message boxes answered while its
                    ' timer deletes the queue, up to the closing message.
                    form.Button27.PerformClick()
                    WaitFor(Function() DialogShown("Threats has been removed!"))
                End Sub)
            ' The failure on the hidden file is reported, yet the queue goes on to its end.
            Assert.True(DialogShown("The threat could not be removed: " & hidden))
            Assert.False(File.Exists(Path.Combine(folder, "eicar.com")))
            Assert.False(File.Exists(Path.Combine(folder, "sub", "eicar2.com")))
            ' The undetected file is left in place.
            Assert.True(File.Exists(Path.Combine(folder, "clean.txt")))
        End Using
    End Sub
End Class
