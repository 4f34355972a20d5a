Imports System.Security.Cryptography
Imports System.IO
Imports System.Net

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the main window's scans, definition updates, version checks and threat lists. A file
    ''' counts as infected when the uppercase hex MD5 of its contents appears anywhere in the text
    ''' of def001.dat, which is read from the working directory. Button2_Click_3 checks one chosen
    ''' file this way. Timer1_Tick checks one ListBox1 entry per tick and keeps its progress in the
    ''' labels files, total and detected. Hits go to ListBox3 and to Form9's list, and the Button23
    ''' to Button26 handlers act on the selected ListBox3 entry. Definition updates download
    ''' def001.new and then replace def001.dat, either asynchronously through WebClient1's events or
    ''' blocking in Button22_Click_2.
    ''' </summary>
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents detected As System.Windows.Forms.Label
    Friend WithEvents total As System.Windows.Forms.Label
    Friend WithEvents files As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label8 As System.Windows.Forms.Label
    ''' <summary>
    ''' Used for both the asynchronous definitions download and the blocking DownloadString in the
    ''' version checks. A WebClient runs one operation at a time, so a version check started while
    ''' the download is still running throws and ends in that handler's Catch.
    ''' </summary>
    Friend WithEvents WebClient1 As System.Net.WebClient
    Friend WithEvents Timer4 As System.Windows.Forms.Timer
    Friend WithEvents Timer5 As System.Windows.Forms.Timer
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents OpenFileDialog2 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents ProgressBar3 As System.Windows.Forms.ProgressBar

    Private Sub Button14_Click_7(sender As Object, e As EventArgs)
    End Sub
 
    Private Sub Button20_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub TabPage3_Click(sender As Object, e As EventArgs) Handles TabPage3.Click

    End Sub


    Private Sub Button22_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Button21_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub Label27_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub TabPage5_Click(sender As Object, e As EventArgs) Handles TabPage5.Click

    End Sub

    Private Sub Timer6_Tick_1(sender As Object, e As EventArgs)
       
    End Sub

    Private Sub Button14_Click_8(sender As Object, e As EventArgs)


    End Sub

    ''' <summary>
    ''' Runs when the download started by Button16_Click ends. Only when the download succeeded is
    ''' def001.dat overwritten, using Copy with overwrite set to True. def001.new stays on disk
    ''' afterwards.
    ''' </summary>
    Private Sub WebClient1_DownloadFileCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles WebClient1.DownloadFileCompleted
        If e.Error Is Nothing Then
            System.IO.File.Copy("def001.new", "def001.dat", True)
            MsgBox("Ths virus signatures was updated.", MsgBoxStyle.Information)
        Else
            MsgBox("Check your internet connection!", MsgBoxStyle.Critical)
        End If
        ' Visual Basic converts the string "0" to the Integer 0. The bar is reset whether the
        ' download succeeded or failed, ready for the next download.
        ProgressBar3.Value = "0"
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        ' Returns at once, and progress and completion arrive through the two WebClient1 handlers.
        ' The relative name "def001.new" resolves against the current working directory, the same
        ' place def001.dat is read from.
        WebClient1.DownloadFileAsync(New Uri("http://www.definitions.example/def001.dat"), "def001.new")
    End Sub

    Private Sub WebClient1_DownloadProgressChanged(ByVal sender As System.Object, ByVal e As System.Net.DownloadProgressChangedEventArgs) Handles WebClient1.DownloadProgressChanged
        ' ProgressPercentage runs from 0 to 100. Assigning a value above the bar's Maximum throws,
        ' so ProgressBar3 needs a Maximum of at least 100.
        ProgressBar3.Value = e.ProgressPercentage
    End Sub

    Private Sub WebClient2_DownloadFileCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    End Sub

    Private Sub WebClient2_DownloadProgressChanged(ByVal sender As System.Object, ByVal e As System.Net.DownloadProgressChangedEventArgs)
        
    End Sub

    Private Sub Timer2_Tick_2(sender As Object, e As EventArgs)
       
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButton1.CheckedChanged
        ' Timer4 and Timer5 are always started and stopped together, here and in
        ' RadioButton2_CheckedChanged. CheckedChanged fires on both check and uncheck, and neither
        ' handler tests Checked.
        Timer4.Start()
        Timer5.Start()
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButton2.CheckedChanged
        Timer4.Stop()
        Timer5.Stop()

    End Sub

    Private Sub Button15_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        Dim versionnumber As String = ""

        Try
            versionnumber = WebClient1.DownloadString("http://updates.example/version.txt")
            If Application.ProductVersion = versionnumber Then
                Label8.Text = "updated"
            Else
                Label8.Text = "outdated"
            End If
        Catch ex As Exception
            Label8.Text = ""
            MsgBox("Check your internet connection!", MsgBoxStyle.Information)
        End Try

        If Label8.Text = "outdated" Then
            Try
                ' fechar.Text is set before the updater starts and the application exits.
                fechar.Text = "True"
                ' updater.exe is looked up next to the running executable. If it is missing,
                ' Process.Start throws, Application.Exit is skipped, and the application stays
                ' open and shows the connection message.
                Process.Start(Application.StartupPath + "\updater.exe")
                Application.Exit()
            Catch ex As Exception


                MsgBox("Check your internet connection!", MsgBoxStyle.Critical)
            End Try
        ElseIf Label8.Text = "updated" Then

            MsgBox("MalProtect is updated!", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub Button14_Click_9(sender As Object, e As EventArgs)

    End Sub

    Private Sub WebClient3_DownloadFileCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles WebClient3.DownloadFileCompleted

    End Sub

    Private Sub Button2_Click_1(sender As Object, e As EventArgs)

    End Sub

    Private Sub RadioButton1_CheckedChanged_1(sender As Object, e As EventArgs)
    End Sub

    Private Sub Button2_Click_2(sender As Object, e As EventArgs)
       
        
    End Sub

    ''' <summary>
    ''' Checks one user-chosen file against the definitions and deletes it on a match. Any failure
    ''' on the way, such as a missing def001.dat or an unreadable file, ends in the outer Catch and
    ''' its "Error!" message.
    ''' </summary>
    Private Sub Button2_Click_3(sender As Object, e As EventArgs) Handles Button2.Click
        Try

            ' The dialog's result is not checked. On Cancel, FileName keeps its previous value, so
            ' the previously chosen file is checked again, or opening it fails into the Catch.
            OpenFileDialog2.ShowDialog()
            Dim Soubor As String = OpenFileDialog2.FileName
            Dim filestream As FileStream
            Dim data As Byte()

            ' The whole definitions file is read as one string, and a match is a plain substring
            ' search within it.
            Dim definitions As String = My.Computer.FileSystem.ReadAllText("def001.dat")
            Dim md5 As New MD5CryptoServiceProvider
            filestream = New FileStream(Soubor, FileMode.Open, FileAccess.Read, FileShare.Read, 8192) ' čte soubor FileStreamem)
            ' ComputeHash reads the stream to its end. md5.Hash returns the most recently computed
            ' hash, so it has to be read after this call.
            md5.ComputeHash(filestream)
            filestream.Close()
            data = md5.Hash 'Získá hash
            Dim sBuilder As New System.Text.StringBuilder 'Vytvoře builder
            ' "X2" gives two uppercase hex digits per byte. For example, byte 10 becomes "0A", and
            ' the 16-byte MD5 becomes 32 characters.
            For Each hashByte As Byte In data
                sBuilder.Append(String.Format("{0:X2}", hashByte))
                ' Loop each Byte In Hash
            Next 'Konec for each cyklu
            ' String.Contains is case-sensitive, so definition entries must be uppercase hex to
            ' match. An occurrence inside a longer run of hex also counts as a match.
            If definitions.Contains(sBuilder.ToString) Then
                Try
                    ' Kill deletes the file outright, not to the Recycle Bin.
                    Kill(Soubor)
                    MsgBox("The file is not secure and was deleted!", MsgBoxStyle.Information)
                Catch ex As Exception
                    MsgBox("The file is not secure and could not be deleted!", MsgBoxStyle.Critical)
                End Try


            Else
                MsgBox("The file is secure.", MsgBoxStyle.Information)
            End If

        Catch ex As Exception
            MsgBox("Error!", MsgBoxStyle.Critical)

        End Try


    End Sub

    ''' <summary>
    ''' Scans one ListBox1 entry per tick, so the window stays responsive between files. files.Text
    ''' is the index of the next entry, and Visual Basic converts it to a number for the comparison.
    ''' For example, with 3 entries, ticks read indexes 0, 1 and 2, and files becomes "3". On the
    ''' next tick 3 &lt; 3 is false, so the timer stops and the follow-up controls are enabled.
    ''' total and Maximum are refreshed on every tick, so entries added during a scan are still
    ''' reached.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        total.Text = ListBox1.Items.Count
        ProgressBar1.Maximum = ListBox1.Items.Count
        If files.Text < ListBox1.Items.Count Then
            Dim file As String = ListBox1.Items(files.Text)
            TextBox1.Text = file
            Try
                Dim hash As String
                Using filestream As New FileStream(file, FileMode.Open, FileAccess.Read, FileShare.Read, 8192)
                    ' BitConverter gives uppercase pairs joined by dashes, such as "0A-1B-…".
                    ' Removing the dashes yields the same 32-character form as the X2 loop in
                    ' Button2_Click_3, so both paths match the same definition entries.
                    hash = BitConverter.ToString(New MD5CryptoServiceProvider().ComputeHash(filestream)).Replace("-", "")
                End Using
                ' def001.dat is read again on each tick. A definitions update that finishes
                ' mid-scan therefore applies to the remaining files.
                If My.Computer.FileSystem.ReadAllText("def001.dat").Contains(hash) Then
                    ListBox3.Items.Add(file)
                    Form9.ListBox1.Items.Add(file)
                    detected.Text += 1
                End If
            Catch ex As Exception
            End Try
            ' Runs after the Try, so a file that cannot be opened is still counted and the index
            ' moves on instead of retrying the same entry on every tick.
            files.Text += 1
            ' files never exceeds ListBox1's count here, and the count is the bar's Maximum, so
            ' the assignment stays in range and reaches Maximum on the last file.
            ProgressBar1.Value = files.Text
        Else
            Timer1.Stop()
            PictureBox14.Visible = False
            LinkLabel1.Enabled = False
            Button21.Enabled = True
            LinkLabel2.Enabled = True
        End If
    End Sub

    Private Sub ProgressBar1_Click(sender As Object, e As EventArgs) Handles ProgressBar1.Click

    End Sub

    Private Sub Button8_Click_1(sender As Object, e As EventArgs)
    End Sub

    Private Sub LinkLabel1_Click_2(sender As Object, e As EventArgs)
       
    End Sub

    Private Sub Button8_Click_2(sender As Object, e As EventArgs)
    End Sub

    Private Sub Button18_Click_3(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' These handlers open other windows through Visual Basic default form instances. Repeated
    ''' clicks show the same instance until it is closed.
    ''' </summary>
    Private Sub PictureBox6_Click(sender As Object, e As EventArgs) Handles PictureBox6.Click
        Form3.Show()
    End Sub

    Private Sub PictureBox7_Click(sender As Object, e As EventArgs) Handles PictureBox7.Click
        Form8.Show()
    End Sub

    Private Sub PictureBox8_Click(sender As Object, e As EventArgs) Handles PictureBox8.Click
        Form6.Show()
    End Sub

    Private Sub PictureBox10_Click(sender As Object, e As EventArgs) Handles PictureBox10.Click
        Form10.Show()
    End Sub

    Private Sub PictureBox11_Click(sender As Object, e As EventArgs)
       
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Form7.Show()
    End Sub

    Private Sub PictureBox9_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub LinkLabel1_Click_3(sender As Object, e As EventArgs)
        Me.Hide()
        
    End Sub

    Private Sub Form1_ParentChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub Button7_Click_1(sender As Object, e As EventArgs)
    End Sub

    Private Sub Label11_Click(sender As Object, e As EventArgs) Handles Label11.Click

    End Sub

    Private Sub RadioButton5_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub RadioButton6_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub RadioButton4_CheckedChanged_1(sender As Object, e As EventArgs)
    End Sub

    Private Sub FileKillerToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' The link's text is the pause state. The reset handlers set it back to "Pause", and any other
    ''' text makes this handler do nothing.
    ''' </summary>
    Private Sub LinkLabel1_Click_4(sender As Object, e As EventArgs) Handles LinkLabel1.Click
        If LinkLabel1.Text = "Pause" Then
            Timer1.Stop()
            PictureBox14.Visible = False
            LinkLabel1.Text = "Resume"
        ElseIf LinkLabel1.Text = "Resume" Then
            Timer1.Start()
            PictureBox14.Visible = True
            LinkLabel1.Text = "Pause"
        End If

    End Sub

    ''' <summary>
    ''' Cancels a scan. It stops Timer1 and zeroes the counters, so a later start begins again at
    ''' index 0, and it re-enables the two start buttons that Button19_Click disables. ListBox3's
    ''' detections are kept.
    ''' </summary>
    Private Sub Button4_Click_4(sender As Object, e As EventArgs) Handles Button4.Click
        Timer1.Stop()
        LinkLabel1.Text = "Pause"
        LinkLabel1.Enabled = False
        ListBox1.Items.Clear()
        ProgressBar1.Value = "0"
        files.Text = "0"
        total.Text = "0"
        detected.Text = "0"
        TextBox1.Text = ""
        PictureBox14.Visible = False
        Button1.Enabled = True
        Button19.Enabled = True
       
    End Sub

    Private Sub PictureBox9_Click_1(sender As Object, e As EventArgs)
        
    End Sub

    Private Sub Button7_Click_2(sender As Object, e As EventArgs)
        ' GetFiles with AllDirectories builds the whole recursive array before any entry is added.
        ' Timer1 starts only after the full listing has been added to ListBox1.
        For Each FileName As String In Directory.GetFiles("C:\", "*", SearchOption.AllDirectories) ' cyklus - vezme každý soubor v adresáři
            Dim Soubor As New FileInfo(FileName) ' vytvoří nový soubor s cestou k FileName
            ListBox1.Items.Add(Soubor.FullName) ' FullName - obsahuje i název složky, ve které se soubor nachází
        Next

        Timer1.Start()

    End Sub

    Private Sub Button7_Click_3(sender As Object, e As EventArgs)
        files.Text = "0"
        total.Text = "0"
        detected.Text = "0"
        ProgressBar1.Value = "0"

        ListBox1.Items.Clear()


        ' Unlike Button7_Click_2, this clears the counters and the list first and does not start
        ' Timer1.
        For Each FileName As String In Directory.GetFiles("C:\windows", "*", SearchOption.AllDirectories) ' cyklus - vezme každý soubor v adresáři
            Dim Soubor As New FileInfo(FileName) ' vytvoří nový soubor s cestou k FileName
            ListBox1.Items.Add(Soubor.FullName) ' FullName - obsahuje i název složky, ve které se soubor nachází
        Next


    End Sub

    Private Sub RadioButton4_CheckedChanged_2(sender As Object, e As EventArgs) Handles RadioButton4.CheckedChanged

    End Sub

    Private Sub RadioButton5_CheckedChanged_1(sender As Object, e As EventArgs) Handles RadioButton5.CheckedChanged

    End Sub

    Private Sub RadioButton6_CheckedChanged_1(sender As Object, e As EventArgs) Handles RadioButton6.CheckedChanged

    End Sub

    Private Sub Button7_Click_4(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub


    Private Sub Button13_Click_3(sender As Object, e As EventArgs) Handles Button13.Click
    End Sub


    Private Sub Button14_Click_10(sender As Object, e As EventArgs) Handles Button14.Click
    End Sub

    Private Sub Button18_Click_4(sender As Object, e As EventArgs)

    End Sub


    ''' <summary>
    ''' The End statement stops the process immediately, without raising the forms' closing events.
    ''' </summary>
    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        End
    End Sub

    Private Sub USBProtectionEnabledToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        

    End Sub

    ''' <summary>
    ''' Each tick deletes the file of the selected ListBox1 entry and removes that entry. Once the
    ''' list is empty, the timer stops itself and re-enables the three buttons.
    ''' </summary>
    Private Sub Timer2_Tick_3(sender As Object, e As EventArgs) Handles Timer2.Tick

        Try
            If Not ListBox1.Items.Count = 0 Then
                ListBox1.SelectedIndex += 1
                Kill(ListBox1.SelectedItem)
                ListBox1.Items.Remove(ListBox1.SelectedItem)
            Else
                Timer2.Stop()
                MsgBox("Threats has been removed!", MsgBoxStyle.Information)
                Button2.Enabled = True
                Button1.Enabled = True
                Button4.Enabled = True


            End If
        Catch ex As Exception
            ' The failing entry is removed as well, so the next tick moves on instead of failing
            ' on the same file again.
            MsgBox("The threat could not be removed: " & ListBox1.SelectedItem, MsgBoxStyle.Critical)
            ListBox1.Items.Remove(ListBox1.SelectedItem)
        End Try

    End Sub

    ''' <summary>
    ''' Moves the selected file into the quarantine folder under the startup path and appends
    ''' ".infected" to its name. For example, C:\x\a.exe becomes
    ''' &lt;startup&gt;\quarantine\a.exe.infected. File.Move throws if that folder is missing or the
    ''' target name already exists.
    ''' </summary>
    Private Sub Button18_Click_5(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim fileName As String = getfilenameonly(ListBox1.Text)

        Dim myPath As String = Application.StartupPath + "\quarantine\" & fileName & ".infected"

        Try


            System.IO.File.Move(ListBox1.Text, myPath)

            MsgBox("Threat Was Removed Successfully!", MsgBoxStyle.Information)

        Catch ex As Exception
            MsgBox("Error!", MsgBoxStyle.Critical)
        End Try

        ' Runs after the Try, so the entry leaves the list even when the move failed.
        ListBox1.Items.Remove(ListBox1.SelectedItem)
        My.Settings.Save()

    End Sub

    Private Function getfilenameonly(ByVal path As String) As String
        ' Returns the part after the last directory separator. For example, "C:\x\a.exe" gives
        ' "a.exe".
        Return System.IO.Path.GetFileName(path)
    End Function

    Private Sub Button22_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' If Kill throws, Remove is skipped, so the entry stays in the list.
            Kill(ListBox1.SelectedItem)
            ListBox1.Items.Remove(ListBox1.SelectedItem)


            MsgBox("Threat Was Removed Successfully!", MsgBoxStyle.Information)


        Catch ex As Exception

        End Try



    End Sub

    ''' <summary>
    ''' Resumes Timer1 from the index already held in files.Text. It does not reset the counters.
    ''' </summary>
    Private Sub Button21_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Button2.Enabled = False
        Button1.Enabled = False
        Button4.Enabled = False
        Timer1.Start()


    End Sub

    Private Sub Button20_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        

    End Sub


    ''' <summary>
    ''' Performs the same check and update launch as Button15_Click_2, for Button18.
    ''' </summary>
    Private Sub Button18_Click_6(sender As Object, e As EventArgs) Handles Button18.Click
        Dim versionnumber As String = ""

        Try
            versionnumber = WebClient1.DownloadString("http://updates.example/version.txt")
            If Application.ProductVersion = versionnumber Then
                Label8.Text = "updated"
            Else
                Label8.Text = "outdated"
            End If
        Catch ex As Exception
            Label8.Text = ""
            MsgBox("Check your internet connection!", MsgBoxStyle.Information)
        End Try

        If Label8.Text = "outdated" Then
            Try
                fechar.Text = "True"
                Process.Start(Application.StartupPath + "\updater.exe")
                Application.Exit()
            Catch ex As Exception


                MsgBox("Check your internet connection!", MsgBoxStyle.Critical)
            End Try
        ElseIf Label8.Text = "updated" Then

            MsgBox("MalProtect is updated!", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub RealtimeProtectionEnabledToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        

    End Sub

    Private Sub PictureBox11_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        
    End Sub

    Private Sub Button20_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs)
        
    End Sub

    ''' <summary>
    ''' Performs the same reset as Button4_Click_4. It also disables itself and LinkLabel2, which
    ''' Timer1_Tick enables when a scan finishes, and hides Label32.
    ''' </summary>
    Private Sub Button21_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        Button21.Enabled = False

        LinkLabel2.Enabled = False
        Label32.Visible = False


        Timer1.Stop()
        LinkLabel1.Text = "Pause"
        LinkLabel1.Enabled = False
        ListBox1.Items.Clear()
        ProgressBar1.Value = "0"
        files.Text = "0"
        total.Text = "0"
        detected.Text = "0"
        TextBox1.Text = ""
        PictureBox14.Visible = False
        Button1.Enabled = True
        Button19.Enabled = True
    End Sub

    Private Sub Button22_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        Try
            ' This download blocks the UI thread for up to 100000 milliseconds. Its arguments give
            ' empty credentials, no progress dialog, and overwrite of an existing def001.new.
            My.Computer.Network.DownloadFile("http://definitions.example/def001.dat", "def001.new", "", "", False, 100000, True)
            If System.IO.File.Exists("def001.dat") Then
                ' The old file is deleted first because File.Move throws when the destination
                ' already exists.
                My.Computer.FileSystem.DeleteFile("def001.dat", Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)
            End If
            System.IO.File.Move("def001.new", "def001.dat")
            MsgBox("Updated succesfuly!")
        Catch ex As Exception
            MsgBox("Check your internet connection!", MsgBoxStyle.Critical)
        End Try

    End Sub

    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        ' Clearing first means that with no selection the clipboard ends up empty instead of
        ' keeping earlier text.
        Clipboard.Clear()
        If ListBox3.SelectedItem IsNot Nothing Then Clipboard.SetText(ListBox3.SelectedItem)

    End Sub

    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        ' The selected path is appended to the query without encoding. With nothing selected,
        ' Nothing concatenates as an empty string.
        TextBox7.Text = "http://www.google.pl/search?q=" & ListBox3.SelectedItem
        Process.Start(TextBox7.Text)
    End Sub

    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click
        ' The /select switch opens Explorer with the file highlighted. The quotes keep a path that
        ' contains spaces together as one argument.
        Process.Start("explorer.exe", "/e,/select,""" & ListBox3.SelectedItem & """")
    End Sub

    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click

        Try
            ' Only ListBox3 is updated. The same path stays in Form9's list.
            Kill(ListBox3.SelectedItem)
            ListBox3.Items.Remove(ListBox3.SelectedItem)


            MsgBox("The threat has been removed!", MsgBoxStyle.Information)


        Catch ex As Exception
            MsgBox("The threat could not be removed!", MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub ListBox5_SelectedIndexChanged(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Switches the form to its settings view. It shows the two checkboxes and Button28 and hides
    ''' the scan controls. Button28_Click reverses this.
    ''' </summary>
    Private Sub Button20_Click_3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        CheckBox1.Visible = True
        CheckBox2.Visible = True
        Button27.Visible = False
        ProgressBar1.Visible = False

        Label33.Visible = False
        Label32.Visible = False
        LinkLabel1.Visible = False
        LinkLabel2.Visible = False
        ListBox3.Visible = False
        Button26.Visible = False
        Button23.Visible = False
        Button24.Visible = False
        Button25.Visible = False

        Button22.Visible = False
        Button19.Visible = False
        Button1.Visible = False
        Button21.Visible = False
        Button19.Visible = False
        Button20.Visible = False
        Button28.Visible = True

    End Sub

    Private Sub LinkLabel1_LinkClicked_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

    End Sub

    Private Sub LinkLabel2_LinkClicked_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Button21.Enabled = False

        LinkLabel1.Enabled = False
        LinkLabel2.Enabled = False
        Label32.Visible = False


        Timer1.Stop()
        LinkLabel1.Text = "Pause"
        LinkLabel1.Enabled = False
        ListBox1.Items.Clear()
        ProgressBar1.Value = "0"
        files.Text = "0"
        total.Text = "0"
        detected.Text = "0"
        TextBox1.Text = ""
        PictureBox14.Visible = False
        Button1.Enabled = True
        Button19.Enabled = True
    End Sub

    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click
        Form9.Timer1.Start()
    End Sub

    Private Sub Button28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button28.Click
        Label32.Visible = False
        CheckBox1.Visible = False
        CheckBox2.Visible = False
        Button28.Visible = False
        Button27.Visible = True
        ProgressBar1.Visible = True
        ' Button1 is disabled from the start of a scan in Button19_Click until a reset re-enables
        ' it. Label32 therefore reappears only while that scan state holds.
        If Button1.Enabled = False Then
            Label32.Visible = True
        Else
            Label32.Visible = False

        End If
        Label33.Visible = True
        LinkLabel1.Visible = True
        LinkLabel2.Visible = True
        ListBox3.Visible = True
        Button26.Visible = True
        Button23.Visible = True
        Button24.Visible = True
        Button25.Visible = True
        Button22.Visible = True
        Button19.Visible = True
        Button1.Visible = True
        Button21.Visible = True
        Button19.Visible = True
        Button20.Visible = True
    End Sub

    ''' <summary>
    ''' The two Ifs cover both states, so exactly one runs. The value is stored as the string "true"
    ''' or "false" and saved immediately, so it persists across runs.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            My.Settings.heur = "true"
            My.Settings.Save()
        End If
        If CheckBox1.Checked = False Then
            My.Settings.heur = "false"
            My.Settings.Save()


        End If
    End Sub


    ''' <summary>
    ''' Uses the same pattern as CheckBox1_CheckedChanged, storing the string in the definitions
    ''' setting.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked = True Then
            My.Settings.definitions = "true"
            My.Settings.Save()
        End If
        If CheckBox2.Checked = False Then
            My.Settings.definitions = "false"
            My.Settings.Save()

        End If
    End Sub


End Class
