' Handles Button19 by resetting the scan's counters and lists, filling ListBox1 with file paths
' from a fixed sequence of Windows, program and application-data folders on several drive letters,
' and then starting Timer1. Each root is read two levels deep: first its own files, then the files
' of each immediate subfolder, with no deeper recursion. FolderBrowserDialog1.SelectedPath only
' holds the current root, and the dialog is never shown. Every root has its own Try block whose
' Catch discards the error, so a missing drive or an unreadable folder ends only that root's
' listing and the next root still runs. The listing runs on the UI thread, so the form stays
' unresponsive until every root has been tried and the timer starts.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing here counts the paths it gathers. ListBox1.Items.Count is the only record of how
    ''' many were collected, and the files, total and detected labels are left at "0" for other code
    ''' to update.
    ''' </summary>
    Private Sub Button19_Click(sender As System.Object, e As System.EventArgs) Handles Button19.Click
        Label32.Visible = True
        ' Clears the results of any earlier run so that entries from two scans are never mixed in
        ' ListBox3 or ListBox1.
        ListBox3.Items.Clear()
        files.Text = "0"
        total.Text = "0"
        detected.Text = "0"
        ListBox1.Items.Clear()
        ' Form9 is reached through its default instance, so this clears the list on that shared
        ' instance whether or not the form is open.
        Form9.ListBox1.Items.Clear()
        ' The string literal is implicitly converted to the Integer 0 before assignment, which
        ' compiles only with Option Strict off.
        ProgressBar1.Value = "0"
        ' Both buttons stay disabled while the list is built, which blocks a second start during
        ' the run. This method never re-enables them, so other code must do that when the scan
        ' finishes.
        Button1.Enabled = False
        Button19.Enabled = False
        ' From here on, SelectedPath acts only as a variable for the current root. After the
        ' method returns, it still holds the last root assigned, the History folder.
        FolderBrowserDialog1.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.Cookies)
        Try
            ' The root is an absolute path, so GetFiles yields full paths and each ListBox1 entry
            ' is a complete path rather than a bare file name.
            For Each foundFile As String In System.IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath)
                ListBox1.Items.Add(foundFile)
            Next
            ' If GetFiles throws on one subfolder, for example access denied on the third, the
            ' Catch ends the whole block. Files from the root and the first two subfolders stay in
            ' ListBox1, and the remaining subfolders of this root are skipped.
            For Each folder As String In System.IO.Directory.GetDirectories(FolderBrowserDialog1.SelectedPath)
                For Each file As String In System.IO.Directory.GetFiles(folder)
                    ListBox1.Items.Add(file)
                Next
            Next
        Catch ex As Exception

        End Try
        ' The drive letter is fixed and not taken from the system drive. If Windows is installed
        ' elsewhere, this GetFiles throws and the block is skipped.
        FolderBrowserDialog1.SelectedPath = "C:\Windows\System32"
        Try
            For Each foundFile As String In System.IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath)
                ListBox1.Items.Add(foundFile)
            Next
            ' C:\Windows is scanned further down, and System32 is one of its immediate subfolders.
            ' Because ListBox1 does not reject duplicates, System32's files appear once from this
            ' pass and again from that one.
            For Each folder As String In System.IO.Directory.GetDirectories(FolderBrowserDialog1.SelectedPath)
                For Each file As String In System.IO.Directory.GetFiles(folder)
                    ListBox1.Items.Add(file)
                Next
            Next
        Catch ex As Exception

        End Try
        ' Program Files is tried on C:, D: and E:, with and without the (x86) suffix. Where a
        ' folder is absent, only its own block fails into the Catch.
        FolderBrowserDialog1.SelectedPath = "C:\Program Files"
        Try
            For Each foundFile As String In System.IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath)
                ListBox1.Items.Add(foundFile)
            Next
            For Each folder As String In System.IO.Directory.GetDirectories(FolderBrowserDialog1.SelectedPath)
                For Each file As String In System.IO.Directory.GetFiles(folder)
                    ListBox1.Items.Add(file)
                Next
            Next
        Catch ex As Exception
        End Try
        ' A drive letter that does not exist or has no ready media makes GetFiles throw at once,
        ' so nothing is added for this root.
        FolderBrowserDialog1.SelectedPath = "D:\Program Files"
        Try
            For Each foundFile As String In System.IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath)
                ListBox1.Items.Add(foundFile)
            Next

            For Each folder As String In System.IO.Directory.GetDirectories(FolderBrowserDialog1.SelectedPath)
                For Each file As String In System.IO.Directory.GetFiles(folder)
                    ListBox1.Items.Add(file)
                Next
            Next
        Catch ex As Exception

        End Try
        FolderBrowserDialog1.SelectedPath = "E:\Program Files"
        Try
            For Each foundFile As String In System.IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath)
                ListBox1.Items.Add(foundFile)
            Next
            For Each folder As String In System.IO.Directory.GetDirectories(FolderBrowserDialog1.SelectedPath)
                For Each file As String In System.IO.Directory.GetFiles(folder)
                    ListBox1.Items.Add(file)
                Next
            Next
        Catch ex As Exception
        End Try
        ' On a machine without a 32-bit Program Files folder, this throws and contributes no
        ' entries.
        FolderBrowserDialog1.SelectedPath = "C:\Program Files (x86)"
        Try
            For Each foundFile As String In System.IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath)
                ListBox1.Items.Add(foundFile)
            Next
            For Each folder As String In System.IO.Directory.GetDirectories(FolderBrowserDialog1.SelectedPath)
                For Each file As String In System.IO.Directory.GetFiles(folder)
                    ListBox1.Items.Add(file)
                Next
            Next
        Catch ex As Exception

        End Try
        FolderBrowserDialog1.SelectedPath = "D:\Program Files (x86)"
        Try
            For Each foundFile As String In System.IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath)
                ListBox1.Items.Add(foundFile)
            Next
            For Each folder As String In System.IO.Directory.GetDirectories(FolderBrowserDialog1.SelectedPath)
                For Each file As String In System.IO.Directory.GetFiles(folder)
                    ListBox1.Items.Add(file)
                Next
            Next
        Catch ex As Exception

        End Try
        FolderBrowserDialog1.SelectedPath = "E:\Program Files (x86)"
        Try
            For Each foundFile As String In System.IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath)
                ListBox1.Items.Add(foundFile)
            Next
            For Each folder As String In System.IO.Directory.GetDirectories(FolderBrowserDialog1.SelectedPath)
                For Each file As String In System.IO.Directory.GetFiles(folder)
                    ListBox1.Items.Add(file)
                Next
            Next
        Catch ex As Exception

        End Try
        ' System32 is also tried on other drive letters. Each attempt is independent, so a failure
        ' on D: does not prevent the E:, B: or A: attempts.
        FolderBrowserDialog1.SelectedPath = "D:\Windows\System32"
        Try
            For Each foundFile As String In System.IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath)
                ListBox1.Items.Add(foundFile)
            Next
            For Each folder As String In System.IO.Directory.GetDirectories(FolderBrowserDialog1.SelectedPath)
                For Each file As String In System.IO.Directory.GetFiles(folder)
                    ListBox1.Items.Add(file)
                Next
            Next
        Catch ex As Exception

        End Try
        FolderBrowserDialog1.SelectedPath = "E:\Windows\System32"
        Try
            For Each foundFile As String In System.IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath)
                ListBox1.Items.Add(foundFile)
            Next
            For Each folder As String In System.IO.Directory.GetDirectories(FolderBrowserDialog1.SelectedPath)
                For Each file As String In System.IO.Directory.GetFiles(folder)
                    ListBox1.Items.Add(file)
                Next
            Next
        Catch ex As Exception

        End Try
        ' Drives B: and A: are tried like the others. If no such drive is present, enumeration
        ' throws and the Catch moves on.
        FolderBrowserDialog1.SelectedPath = "B:\Windows\System32"
        Try
            For Each foundFile As String In System.IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath)
                ListBox1.Items.Add(foundFile)
            Next

            For Each folder As String In System.IO.Directory.GetDirectories(FolderBrowserDialog1.SelectedPath)
                For Each file As String In System.IO.Directory.GetFiles(folder)
                    ListBox1.Items.Add(file)
                Next
            Next
        Catch ex As Exception

        End Try
        FolderBrowserDialog1.SelectedPath = "A:\Windows\System32"
        Try
            For Each foundFile As String In System.IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath)
                ListBox1.Items.Add(foundFile)
            Next

            For Each folder As String In System.IO.Directory.GetDirectories(FolderBrowserDialog1.SelectedPath)
                For Each file As String In System.IO.Directory.GetFiles(folder)
                    ListBox1.Items.Add(file)
                Next
            Next
        Catch ex As Exception

        End Try
        ' The root of C: overlaps several later passes. Its immediate subfolders include Windows
        ' and ProgramData when present, so files directly inside those folders are added here and
        ' again by their own passes.
        FolderBrowserDialog1.SelectedPath = "C:\"
        Try
            For Each foundFile As String In System.IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath)
                ListBox1.Items.Add(foundFile)
            Next
            ' GetDirectories also returns hidden and system folders. If any one of them denies
            ' access, the listing of C:\ stops there, and subfolders later in the enumeration are
            ' not reached.
            For Each folder As String In System.IO.Directory.GetDirectories(FolderBrowserDialog1.SelectedPath)
                For Each file As String In System.IO.Directory.GetFiles(folder)
                    ListBox1.Items.Add(file)

                Next

            Next

        Catch ex As Exception

        End Try
        ' This parent path and the Dane aplikacji path below are handled independently. Whichever
        ' exists on the machine is listed, and the other fails into its Catch.
        FolderBrowserDialog1.SelectedPath = "C:\Documents and Settings\All Users\Application Data"
        Try
            For Each foundFile As String In System.IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath)
                ListBox1.Items.Add(foundFile)

            Next
            For Each folder As String In System.IO.Directory.GetDirectories(FolderBrowserDialog1.SelectedPath)
                For Each file As String In System.IO.Directory.GetFiles(folder)
                    ListBox1.Items.Add(file)

                Next
            Next
        Catch ex As Exception

        End Try
        ' Files directly in C:\Windows are added here. System32 and every other immediate
        ' subfolder are read one level deep, which duplicates the System32 pass above.
        FolderBrowserDialog1.SelectedPath = "C:\Windows"
        Try
            For Each foundFile As String In System.IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath)
                ListBox1.Items.Add(foundFile)

            Next
            For Each folder As String In System.IO.Directory.GetDirectories(FolderBrowserDialog1.SelectedPath)
                For Each file As String In System.IO.Directory.GetFiles(folder)
                    ListBox1.Items.Add(file)

                Next
            Next
        Catch ex As Exception

        End Try
        ' This is the same Windows pass for drive D:. It has no effect unless D:\Windows exists.
        FolderBrowserDialog1.SelectedPath = "D:\Windows"
        Try
            For Each foundFile As String In System.IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath)
                ListBox1.Items.Add(foundFile)

            Next
            For Each folder As String In System.IO.Directory.GetDirectories(FolderBrowserDialog1.SelectedPath)
                For Each file As String In System.IO.Directory.GetFiles(folder)
                    ListBox1.Items.Add(file)

                Next
            Next
        Catch ex As Exception

        End Try
        ' This is the same Windows pass for drive E:.
        FolderBrowserDialog1.SelectedPath = "E:\Windows"
        Try
            For Each foundFile As String In System.IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath)
                ListBox1.Items.Add(foundFile)

            Next
            For Each folder As String In System.IO.Directory.GetDirectories(FolderBrowserDialog1.SelectedPath)
                For Each file As String In System.IO.Directory.GetFiles(folder)
                    ListBox1.Items.Add(file)

                Next
            Next
        Catch ex As Exception

        End Try
        ' This is the same Windows pass for drive B:.
        FolderBrowserDialog1.SelectedPath = "B:\Windows"
        Try
            For Each foundFile As String In System.IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath)
                ListBox1.Items.Add(foundFile)

            Next
            For Each folder As String In System.IO.Directory.GetDirectories(FolderBrowserDialog1.SelectedPath)
                For Each file As String In System.IO.Directory.GetFiles(folder)
                    ListBox1.Items.Add(file)

                Next
            Next
        Catch ex As Exception

        End Try
        ' This is the same Windows pass for drive A:.
        FolderBrowserDialog1.SelectedPath = "A:\Windows"
        Try
            For Each foundFile As String In System.IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath)
                ListBox1.Items.Add(foundFile)

            Next
            For Each folder As String In System.IO.Directory.GetDirectories(FolderBrowserDialog1.SelectedPath)
                For Each file As String In System.IO.Directory.GetFiles(folder)
                    ListBox1.Items.Add(file)

                Next
            Next
        Catch ex As Exception

        End Try
        ' The same parent folder as the Application Data pass above, with a different final folder
        ' name. It is listed only where that exact name exists.
        FolderBrowserDialog1.SelectedPath = "C:\Documents and Settings\All Users\Dane aplikacji"
        Try
            For Each foundFile As String In System.IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath)
                ListBox1.Items.Add(foundFile)

            Next

            For Each folder As String In System.IO.Directory.GetDirectories(FolderBrowserDialog1.SelectedPath)
                For Each file As String In System.IO.Directory.GetFiles(folder)
                    ListBox1.Items.Add(file)

                Next
            Next
        Catch ex As Exception

        End Try
        ' This path comes from My.Computer.FileSystem.SpecialDirectories rather than Environment,
        ' so it can differ from the CommonApplicationData root scanned later. If the two resolve
        ' to the same folder, its files are listed twice.
        FolderBrowserDialog1.SelectedPath = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData
        Try

            For Each foundFile As String In System.IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath)
                ListBox1.Items.Add(foundFile)

            Next
            For Each folder As String In System.IO.Directory.GetDirectories(FolderBrowserDialog1.SelectedPath)
                For Each file As String In System.IO.Directory.GetFiles(folder)
                    ListBox1.Items.Add(file)

                Next
            Next
        Catch ex As Exception

        End Try
        ' This is the per-user counterpart from the same My.Computer source. It is listed twice
        ' only if it resolves to the same folder as the Environment ApplicationData root below.
        FolderBrowserDialog1.SelectedPath = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData
        Try
            For Each foundFile As String In System.IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath)
                ListBox1.Items.Add(foundFile)

            Next
            For Each folder As String In System.IO.Directory.GetDirectories(FolderBrowserDialog1.SelectedPath)
                For Each file As String In System.IO.Directory.GetFiles(folder)
                    ListBox1.Items.Add(file)

                Next
            Next

        Catch ex As Exception

        End Try
        ' ProgramData is tried on C:, D:, E:, V: and S:. On a drive where it is absent, that block
        ' adds nothing.
        FolderBrowserDialog1.SelectedPath = "C:\ProgramData"
        Try

            For Each foundFile As String In System.IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath)
                ListBox1.Items.Add(foundFile)

            Next

            For Each folder As String In System.IO.Directory.GetDirectories(FolderBrowserDialog1.SelectedPath)
                For Each file As String In System.IO.Directory.GetFiles(folder)
                    ListBox1.Items.Add(file)

                Next
            Next
        Catch ex As Exception

        End Try
        ' This is the same ProgramData pass for drive D:.
        FolderBrowserDialog1.SelectedPath = "D:\ProgramData"
        Try
            For Each foundFile As String In System.IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath)
                ListBox1.Items.Add(foundFile)

            Next

            For Each folder As String In System.IO.Directory.GetDirectories(FolderBrowserDialog1.SelectedPath)
                For Each file As String In System.IO.Directory.GetFiles(folder)
                    ListBox1.Items.Add(file)

                Next
            Next
        Catch ex As Exception

        End Try
        ' This is the same ProgramData pass for drive E:.
        FolderBrowserDialog1.SelectedPath = "E:\ProgramData"
        Try
            For Each foundFile As String In System.IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath)
                ListBox1.Items.Add(foundFile)

            Next
            For Each folder As String In System.IO.Directory.GetDirectories(FolderBrowserDialog1.SelectedPath)
                For Each file As String In System.IO.Directory.GetFiles(folder)
                    ListBox1.Items.Add(file)

                Next
            Next
        Catch ex As Exception

        End Try
        ' This is the same ProgramData pass for drive V:.
        FolderBrowserDialog1.SelectedPath = "V:\ProgramData"
        Try
            For Each foundFile As String In System.IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath)
                ListBox1.Items.Add(foundFile)

            Next
            For Each folder As String In System.IO.Directory.GetDirectories(FolderBrowserDialog1.SelectedPath)
                For Each file As String In System.IO.Directory.GetFiles(folder)
                    ListBox1.Items.Add(file)

                Next
            Next
        Catch ex As Exception

        End Try
        ' This is the same ProgramData pass for drive S:.
        FolderBrowserDialog1.SelectedPath = "S:\ProgramData"
        Try
            For Each foundFile As String In System.IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath)
                ListBox1.Items.Add(foundFile)

            Next
            For Each folder As String In System.IO.Directory.GetDirectories(FolderBrowserDialog1.SelectedPath)
                For Each file As String In System.IO.Directory.GetFiles(folder)
                    ListBox1.Items.Add(file)

                Next
            Next
        Catch ex As Exception

        End Try
        ' This is the roaming application data folder of the current user, resolved at run time
        ' rather than hard-coded.
        FolderBrowserDialog1.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        Try
            For Each foundFile As String In System.IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath)
                ListBox1.Items.Add(foundFile)

            Next

            For Each folder As String In System.IO.Directory.GetDirectories(FolderBrowserDialog1.SelectedPath)
                For Each file As String In System.IO.Directory.GetFiles(folder)
                    ListBox1.Items.Add(file)

                Next
            Next
        Catch ex As Exception

        End Try
        ' On systems where CommonApplicationData resolves to C:\ProgramData, every file from the
        ' earlier C:\ProgramData pass is added a second time.
        FolderBrowserDialog1.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        Try
            For Each foundFile As String In System.IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath)
                ListBox1.Items.Add(foundFile)

            Next
            For Each folder As String In System.IO.Directory.GetDirectories(FolderBrowserDialog1.SelectedPath)
                For Each file As String In System.IO.Directory.GetFiles(folder)
                    ListBox1.Items.Add(file)

                Next
            Next
        Catch ex As Exception

        End Try
        ' This is the local, non-roaming application data folder of the current user. Its
        ' immediate subfolders are read one level deep like every other root.
        FolderBrowserDialog1.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        Try
            For Each foundFile As String In System.IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath)
                ListBox1.Items.Add(foundFile)

            Next
            For Each folder As String In System.IO.Directory.GetDirectories(FolderBrowserDialog1.SelectedPath)
                For Each file As String In System.IO.Directory.GetFiles(folder)
                    ListBox1.Items.Add(file)

                Next
            Next
        Catch ex As Exception

        End Try
        ' History is the last root scanned. If GetFolderPath returns an empty string for it,
        ' GetFiles throws and the Catch skips the block.
        FolderBrowserDialog1.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.History)
        Try
            For Each foundFile As String In System.IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath)
                ListBox1.Items.Add(foundFile)

            Next
            For Each folder As String In System.IO.Directory.GetDirectories(FolderBrowserDialog1.SelectedPath)
                For Each file As String In System.IO.Directory.GetFiles(folder)
                    ListBox1.Items.Add(file)

                Next

            Next
        Catch ex As Exception

        End Try
        ' Timer1 starts only after every root has been tried, so whatever its Tick handler does
        ' with ListBox1 sees the complete list rather than a partial one.
        Timer1.Start()
        ' PictureBox14 is shown and LinkLabel1 is enabled only after the list is built. Neither is
        ' touched while the enumeration runs.
        PictureBox14.Visible = True
        LinkLabel1.Enabled = True
    End Sub
End Class
