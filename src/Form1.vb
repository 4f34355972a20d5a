Imports System.IO
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents fechar As System.Windows.Forms.Label
    Friend WithEvents Labeld As System.Windows.Forms.Label
    Friend WithEvents Labele As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox4 As System.Windows.Forms.ListBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents ListBox3 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox222 As System.Windows.Forms.ListBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Button25 As System.Windows.Forms.Button
    Friend WithEvents Button26 As System.Windows.Forms.Button
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents Button27 As System.Windows.Forms.Button
    Friend WithEvents Button28 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Button21 starts disabled, and nothing in this form's shown handlers enables it again.
        Button21.Enabled = False


        ' Both link labels start disabled; Button1_Click enables LinkLabel1 once a file list has
        ' been gathered.
        LinkLabel1.Enabled = False
        LinkLabel2.Enabled = False

        Label32.Visible = False
        ' The settings are compared as the exact strings "true" and "false", so any other stored
        ' value leaves each check box at its designer default.
        If My.Settings.heur = "true" Then CheckBox1.Checked = True
        If My.Settings.definitions = "true" Then CheckBox2.Checked = True

        If My.Settings.heur = "false" Then CheckBox1.Checked = False
        If My.Settings.definitions = "false" Then CheckBox2.Checked = False

        ' The download goes to def001.new first, and def001.dat is replaced only after
        ' DownloadFile returns without an exception. The arguments are an empty user name and
        ' password, no progress UI, a 100000 ms (100 second) timeout, and overwrite enabled; both
        ' relative paths resolve against the current working directory.
        Try
            My.Computer.Network.DownloadFile("http://www.definitions.example/def001.dat", "def001.new", "", "", False, 100000, True)
            ' File.Move throws when the destination already exists, so the old def001.dat has to
            ' be deleted before the rename.
            If System.IO.File.Exists("def001.dat") Then
                My.Computer.FileSystem.DeleteFile("def001.dat", Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)

            End If
            System.IO.File.Move("def001.new", "def001.dat")
        Catch ex As Exception
            ' Any exception from the download, the delete or the move reaches this one message.
            MsgBox("Check your internet connection!", MsgBoxStyle.Information)
        End Try

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Counters and result lists are reset at the start of every run, including runs that end
        ' with a cancelled folder dialog.
        Label32.Visible = True
        files.Text = "0"
        total.Text = "0"
        detected.Text = "0"
        ListBox3.Items.Clear()

        ' The string "0" is converted implicitly to the Integer 0, which only compiles with Option
        ' Strict Off.
        ProgressBar1.Value = "0"
        ListBox1.Items.Clear()
        Form9.ListBox1.Items.Clear()
        ' Button1 and Button19 are disabled to block a second run while this one is set up. Only
        ' the cancel branch below re-enables them; after a completed listing they stay disabled
        ' past this method.
        Button1.Enabled = False
        Button19.Enabled = False

        If FolderBrowserDialog1.ShowDialog() = DialogResult.Cancel Then
            Label32.Visible = False
            Button1.Enabled = True
            Button19.Enabled = True
            Exit Sub
        End If
        Try
            ' Files directly in the chosen folder are added first, then each subfolder's whole
            ' tree. For root C:\a holding x.txt and subfolder b holding y.txt and b\c\z.txt,
            ' ListBox1 gets x.txt first, then y.txt and z.txt.
            Dim fileList As String() = IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath)
            For Each foundFile As String In fileList
                ListBox1.Items.Add(foundFile)
            Next foundFile

            Dim Subfolders As String() = IO.Directory.GetDirectories(FolderBrowserDialog1.SelectedPath)

            For Each folder As String In Subfolders
                ' Each subfolder has its own Try block. An exception anywhere in one subfolder's
                ' tree, such as an access-denied folder, makes GetFiles with AllDirectories throw,
                ' so none of that subfolder's files are added. The loop then moves on to the next
                ' subfolder.
                Try
                    Dim filesInSubfolder As String() = IO.Directory.GetFiles(folder, "*", IO.SearchOption.AllDirectories)
                    For Each fil As String In filesInSubfolder
                        ListBox1.Items.Add(fil)
                    Next fil
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical)
                End Try
            Next folder
        Catch ex As Exception
            ' This outer handler catches failures listing the chosen folder itself. Execution then
            ' falls through, so the steps below still run with whatever ListBox1 holds.
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

        ' Timer1 starts even when the list is empty or a listing error was reported. LinkLabel1
        ' becomes usable at the same point.
        Timer1.Start()
        PictureBox14.Visible = True
        LinkLabel1.Enabled = True

    End Sub
End Class
