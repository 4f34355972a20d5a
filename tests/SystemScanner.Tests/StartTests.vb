Imports SystemScanner.My

Public Class StartTests
    <Fact>
    Sub StartRestoresSettingsAndDownloadsDefinitions()
        ' The file and the settings are prepared before Form1 opens, because Form1_Load sets the
        ' check boxes from the heur and definitions strings and fetches def001.dat.
        File.Delete("def001.dat")
        MySettings.Default.heur = "true"
        MySettings.Default.definitions = "false"
        Using form As Form1 = OpenForm1()
            Assert.True(form.CheckBox1.Checked)
            Assert.False(form.CheckBox2.Checked)
            ' The fetched definitions must list the MD5 of the EICAR string.
            Assert.Contains(EicarMD5, File.ReadAllText("def001.dat"))
        End Using
    End Sub

    <Fact>
    Sub SecondStartReplacesTheOldDefinitions()
        ' Stale content stands in for an old definitions file that the start must overwrite.
        File.WriteAllText("def001.dat", "stale")
        Using form As Form1 = OpenForm1()
            Assert.Contains(EicarMD5, File.ReadAllText("def001.dat"))
        End Using
    End Sub

    <Fact>
    Sub StartWithoutServerKeepsTheOldDefinitions()
        File.WriteAllText("def001.dat", EicarMD5)
        ' The form is made inside the lambdas, so it is disposed by hand rather than by a Using
        ' block.
        Dim form As Form1 = Nothing
        Offline(Sub() Assert.Contains("Check your internet connection!", AnswerDialogs(Sub() form = OpenForm1())))
        form.Dispose()
        ' A failed download must leave the old file byte for byte.
        Assert.Equal(EicarMD5, File.ReadAllText("def001.dat"))
    End Sub

    <Fact>
    Sub SettingsPanelSwapsAndSavesEachBox()
        Using form As Form1 = OpenForm1()
            form.Button20.PerformClick()
            Assert.True(form.CheckBox1.Visible)
            Assert.False(form.Button1.Visible)
            ' Each box is flipped, and the expected strings are derived from the new states.
            form.CheckBox1.Checked = Not form.CheckBox1.Checked
            form.CheckBox2.Checked = Not form.CheckBox2.Checked
            Dim heur As String = If(form.CheckBox1.Checked, "true", "false")
            Dim definitions As String = If(form.CheckBox2.Checked, "true", "false")
            ' Reload reads the stored values, proving that each change was saved as soon as it was
            ' made.
            MySettings.Default.Reload()
            Assert.Equal(heur, MySettings.Default.heur)
            Assert.Equal(definitions, MySettings.Default.definitions)
            ' Button28 closes the settings panel and brings back the scan buttons.
            form.Button28.PerformClick()
            Assert.False(form.CheckBox1.Visible)
            Assert.True(form.Button1.Visible)
        End Using
    End Sub
End Class
