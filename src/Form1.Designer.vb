<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents WebClient3 As System.Net.WebClient

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Timer1 = New Timer(Me.components)
        Me.Timer2 = New Timer(Me.components)
        Me.Timer4 = New Timer(Me.components)
        Me.Timer5 = New Timer(Me.components)
        Me.FolderBrowserDialog1 = New FolderBrowserDialog()
        Me.OpenFileDialog2 = New OpenFileDialog()
        Me.WebClient1 = New System.Net.WebClient()
        Me.WebClient3 = New System.Net.WebClient()
        Me.TabControl2 = New TabControl()
        Me.TabPage3 = New TabPage()
        Me.TabPage4 = New TabPage()
        Me.TabPage5 = New TabPage()
        Me.TabPage6 = New TabPage()
        Me.GroupBox1 = New GroupBox()
        Me.Button1 = New Button()
        Me.Button2 = New Button()
        Me.Button4 = New Button()
        Me.Button5 = New Button()
        Me.Button6 = New Button()
        Me.Button13 = New Button()
        Me.Button14 = New Button()
        Me.Button15 = New Button()
        Me.Button16 = New Button()
        Me.Button17 = New Button()
        Me.Button18 = New Button()
        Me.Button19 = New Button()
        Me.Button20 = New Button()
        Me.Button21 = New Button()
        Me.Button22 = New Button()
        Me.Button23 = New Button()
        Me.Button24 = New Button()
        Me.Button25 = New Button()
        Me.Button26 = New Button()
        Me.Button27 = New Button()
        Me.Button28 = New Button()
        Me.LinkLabel1 = New LinkLabel()
        Me.LinkLabel2 = New LinkLabel()
        Me.CheckBox1 = New CheckBox()
        Me.CheckBox2 = New CheckBox()
        Me.RadioButton1 = New RadioButton()
        Me.RadioButton2 = New RadioButton()
        Me.RadioButton3 = New RadioButton()
        Me.RadioButton4 = New RadioButton()
        Me.RadioButton5 = New RadioButton()
        Me.RadioButton6 = New RadioButton()
        Me.ProgressBar1 = New ProgressBar()
        Me.ProgressBar3 = New ProgressBar()
        Me.ListBox1 = New ListBox()
        Me.ListBox2 = New ListBox()
        Me.ListBox3 = New ListBox()
        Me.ListBox4 = New ListBox()
        Me.ListBox222 = New ListBox()
        Me.TextBox1 = New TextBox()
        Me.TextBox2 = New TextBox()
        Me.TextBox3 = New TextBox()
        Me.TextBox4 = New TextBox()
        Me.TextBox5 = New TextBox()
        Me.TextBox6 = New TextBox()
        Me.TextBox7 = New TextBox()
        Me.TextBox8 = New TextBox()
        Me.PictureBox5 = New PictureBox()
        Me.PictureBox6 = New PictureBox()
        Me.PictureBox7 = New PictureBox()
        Me.PictureBox8 = New PictureBox()
        Me.PictureBox10 = New PictureBox()
        Me.PictureBox14 = New PictureBox()
        Me.files = New Label()
        Me.total = New Label()
        Me.detected = New Label()
        Me.fechar = New Label()
        Me.Labeld = New Label()
        Me.Labele = New Label()
        Me.Label8 = New Label()
        Me.Label11 = New Label()
        Me.Label14 = New Label()
        Me.Label15 = New Label()
        Me.Label20 = New Label()
        Me.Label21 = New Label()
        Me.Label28 = New Label()
        Me.Label29 = New Label()
        Me.Label30 = New Label()
        Me.Label31 = New Label()
        Me.Label32 = New Label()
        Me.Label33 = New Label()
        Me.Timer1.Interval = 10
        '
        'TabPage3: the scan and its results; Button20 swaps in the settings
        '
        Me.TabPage3.Text = "Scan"
        Me.Button1.Bounds = New Rectangle(8, 8, 130, 25)
        Me.Button1.Text = "Scan a folder"
        Me.Button19.Bounds = New Rectangle(146, 8, 130, 25)
        Me.Button19.Text = "Scan the system"
        Me.Button2.Bounds = New Rectangle(284, 8, 130, 25)
        Me.Button2.Text = "Scan one file"
        Me.Button4.Bounds = New Rectangle(422, 8, 130, 25)
        Me.Button4.Text = "Stop the scan"
        Me.LinkLabel1.Bounds = New Rectangle(560, 13, 60, 20)
        Me.LinkLabel1.Text = "Pause"
        Me.LinkLabel2.Bounds = New Rectangle(620, 13, 100, 20)
        Me.LinkLabel2.Text = "Close results"
        Me.Label14.Bounds = New Rectangle(8, 42, 60, 20)
        Me.Label14.Text = "Files:"
        Me.files.Bounds = New Rectangle(70, 42, 60, 20)
        Me.files.Text = "0"
        Me.Label15.Bounds = New Rectangle(140, 42, 60, 20)
        Me.Label15.Text = "Total:"
        Me.total.Bounds = New Rectangle(202, 42, 60, 20)
        Me.total.Text = "0"
        Me.Label20.Bounds = New Rectangle(272, 42, 70, 20)
        Me.Label20.Text = "Detected:"
        Me.detected.Bounds = New Rectangle(344, 42, 60, 20)
        Me.detected.Text = "0"
        Me.Label32.Bounds = New Rectangle(414, 42, 90, 20)
        Me.Label32.Text = "Scanning..."
        Me.PictureBox14.Bounds = New Rectangle(510, 40, 20, 20)
        Me.PictureBox14.BackColor = Color.SteelBlue
        Me.PictureBox14.Visible = False
        Me.ProgressBar1.Bounds = New Rectangle(8, 68, 740, 20)
        Me.TextBox1.Bounds = New Rectangle(8, 94, 740, 20)
        Me.Label33.Bounds = New Rectangle(8, 120, 200, 20)
        Me.Label33.Text = "Threats found:"
        Me.ListBox3.Bounds = New Rectangle(8, 142, 400, 160)
        Me.ListBox1.Bounds = New Rectangle(416, 142, 332, 160)
        Me.CheckBox1.Bounds = New Rectangle(8, 142, 300, 22)
        Me.CheckBox1.Text = "Heuristic scan"
        Me.CheckBox1.Visible = False
        Me.CheckBox2.Bounds = New Rectangle(8, 168, 300, 22)
        Me.CheckBox2.Text = "Update definitions automatically"
        Me.CheckBox2.Visible = False
        Me.Button28.Bounds = New Rectangle(8, 196, 130, 25)
        Me.Button28.Text = "Close settings"
        Me.Button28.Visible = False
        Me.Button23.Bounds = New Rectangle(8, 308, 130, 25)
        Me.Button23.Text = "Copy path"
        Me.Button24.Bounds = New Rectangle(146, 308, 130, 25)
        Me.Button24.Text = "Search the web"
        Me.Button25.Bounds = New Rectangle(284, 308, 130, 25)
        Me.Button25.Text = "Show in folder"
        Me.Button26.Bounds = New Rectangle(422, 308, 130, 25)
        Me.Button26.Text = "Delete the file"
        Me.Button27.Bounds = New Rectangle(8, 340, 130, 25)
        Me.Button27.Text = "Remove all threats"
        Me.Button21.Bounds = New Rectangle(146, 340, 130, 25)
        Me.Button21.Text = "Close results"
        Me.Button22.Bounds = New Rectangle(284, 340, 130, 25)
        Me.Button22.Text = "Update definitions"
        Me.Button20.Bounds = New Rectangle(422, 340, 130, 25)
        Me.Button20.Text = "Settings"
        Me.TextBox7.Bounds = New Rectangle(8, 372, 740, 20)
        Me.TabPage3.Controls.AddRange(New Control() {Me.Button1, Me.Button19, Me.Button2, Me.Button4, Me.LinkLabel1, Me.LinkLabel2, Me.Label14, Me.files, Me.Label15, Me.total, Me.Label20, Me.detected, Me.Label32, Me.PictureBox14, Me.ProgressBar1, Me.TextBox1, Me.Label33, Me.ListBox3, Me.ListBox1, Me.CheckBox1, Me.CheckBox2, Me.Button28, Me.Button23, Me.Button24, Me.Button25, Me.Button26, Me.Button27, Me.Button21, Me.Button22, Me.Button20, Me.TextBox7})
        '
        'TabPage4: updates
        '
        Me.TabPage4.Text = "Update"
        Me.Button16.Bounds = New Rectangle(8, 8, 250, 25)
        Me.Button16.Text = "Update definitions in the background"
        Me.ProgressBar3.Bounds = New Rectangle(8, 40, 400, 20)
        Me.Button18.Bounds = New Rectangle(8, 70, 250, 25)
        Me.Button18.Text = "Check for a new version"
        Me.Button15.Bounds = New Rectangle(8, 102, 250, 25)
        Me.Button15.Text = "Check for updates"
        Me.Label8.Bounds = New Rectangle(270, 75, 100, 20)
        Me.fechar.Bounds = New Rectangle(270, 107, 100, 20)
        Me.TabPage4.Controls.AddRange(New Control() {Me.Button16, Me.ProgressBar3, Me.Button18, Me.Button15, Me.Label8, Me.fechar})
        '
        'TabPage5: real-time protection
        '
        Me.TabPage5.Text = "Protection"
        Me.GroupBox1.Bounds = New Rectangle(8, 8, 250, 80)
        Me.GroupBox1.Text = "Real-time protection"
        Me.RadioButton1.Bounds = New Rectangle(10, 20, 200, 22)
        Me.RadioButton1.Text = "On"
        Me.RadioButton2.Bounds = New Rectangle(10, 46, 200, 22)
        Me.RadioButton2.Text = "Off"
        Me.GroupBox1.Controls.AddRange(New Control() {Me.RadioButton1, Me.RadioButton2})
        Me.RadioButton3.Location = New Point(8, 100)
        Me.RadioButton4.Location = New Point(8, 126)
        Me.RadioButton5.Location = New Point(8, 152)
        Me.RadioButton6.Location = New Point(8, 178)
        Me.Label11.Location = New Point(8, 204)
        Me.TabPage5.Controls.AddRange(New Control() {Me.GroupBox1, Me.RadioButton3, Me.RadioButton4, Me.RadioButton5, Me.RadioButton6, Me.Label11})
        '
        'TabPage6: tool windows and window buttons; the picture boxes are blank placeholders
        '
        Me.TabPage6.Text = "Tools"
        Me.PictureBox6.Bounds = New Rectangle(8, 8, 64, 64)
        Me.PictureBox7.Bounds = New Rectangle(80, 8, 64, 64)
        Me.PictureBox8.Bounds = New Rectangle(152, 8, 64, 64)
        Me.PictureBox10.Bounds = New Rectangle(224, 8, 64, 64)
        Me.PictureBox5.Bounds = New Rectangle(296, 8, 64, 64)
        Me.PictureBox5.BorderStyle = BorderStyle.FixedSingle
        Me.PictureBox6.BorderStyle = BorderStyle.FixedSingle
        Me.PictureBox7.BorderStyle = BorderStyle.FixedSingle
        Me.PictureBox8.BorderStyle = BorderStyle.FixedSingle
        Me.PictureBox10.BorderStyle = BorderStyle.FixedSingle
        Me.PictureBox14.BorderStyle = BorderStyle.FixedSingle
        Me.PictureBox6.BackColor = Color.LightSteelBlue
        Me.PictureBox7.BackColor = Color.LightGreen
        Me.PictureBox8.BackColor = Color.Khaki
        Me.PictureBox10.BackColor = Color.LightPink
        Me.Button6.Bounds = New Rectangle(8, 80, 130, 25)
        Me.Button6.Text = "About"
        Me.Button5.Bounds = New Rectangle(146, 80, 130, 25)
        Me.Button5.Text = "Minimize"
        Me.Button17.Bounds = New Rectangle(284, 80, 130, 25)
        Me.Button17.Text = "Exit"
        Me.Button13.Location = New Point(422, 80)
        Me.Button14.Location = New Point(510, 80)
        Me.TextBox2.Location = New Point(8, 112)
        Me.TextBox3.Location = New Point(116, 112)
        Me.TextBox4.Location = New Point(224, 112)
        Me.TextBox5.Location = New Point(332, 112)
        Me.TextBox6.Location = New Point(440, 112)
        Me.TextBox8.Location = New Point(548, 112)
        Me.ListBox2.Location = New Point(8, 140)
        Me.ListBox4.Location = New Point(136, 140)
        Me.ListBox222.Location = New Point(264, 140)
        Me.Labeld.Location = New Point(392, 140)
        Me.Labele.Location = New Point(392, 166)
        Me.Label21.Location = New Point(392, 192)
        Me.Label28.Location = New Point(500, 140)
        Me.Label29.Location = New Point(500, 166)
        Me.Label30.Location = New Point(500, 192)
        Me.Label31.Location = New Point(500, 218)
        Me.TabPage6.Controls.AddRange(New Control() {Me.PictureBox6, Me.PictureBox7, Me.PictureBox8, Me.PictureBox10, Me.PictureBox5, Me.Button6, Me.Button5, Me.Button17, Me.Button13, Me.Button14, Me.TextBox2, Me.TextBox3, Me.TextBox4, Me.TextBox5, Me.TextBox6, Me.TextBox8, Me.ListBox2, Me.ListBox4, Me.ListBox222, Me.Labeld, Me.Labele, Me.Label21, Me.Label28, Me.Label29, Me.Label30, Me.Label31})
        '
        'Form1
        '
        Me.TabControl2.Dock = DockStyle.Fill
        Me.TabControl2.TabPages.AddRange(New TabPage() {Me.TabPage3, Me.TabPage4, Me.TabPage5, Me.TabPage6})
        Me.ClientSize = New Size(780, 440)
        Me.Controls.Add(Me.TabControl2)
        Me.Text = "SystemScanner"
    End Sub
End Class
