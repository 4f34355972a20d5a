''' <summary>
''' Each fact opens Form1, selects a page of TabControl2, simulates clicks and checks timers, window
''' state or which forms are open, with Using disposing the form afterwards.
''' </summary>
Public Class WindowTests
    <Fact>
    Sub ProtectionRadioButtonsStartAndStopItsTimers()
        Using form As Form1 = OpenForm1()
            ' PerformClick does nothing on a control that cannot be selected, so the tab holding
            ' the radio buttons is shown first.
            form.TabControl2.SelectedTab = form.TabPage5
            form.RadioButton1.PerformClick()
            Assert.True(form.Timer4.Enabled AndAlso form.Timer5.Enabled)
            form.RadioButton2.PerformClick()
            ' Clicking RadioButton2 must clear RadioButton1 and stop both timers it started.
            Assert.False(form.RadioButton1.Checked)
            Assert.False(form.Timer4.Enabled OrElse form.Timer5.Enabled)
        End Using
    End Sub

    <Fact>
    Sub MinimizeButtonMinimizesTheWindow()
        Using form As Form1 = OpenForm1()
            form.TabControl2.SelectedTab = form.TabPage6
            form.Button5.PerformClick()
            ' WindowState is polled through WaitFor rather than asserted right after the click.
            WaitFor(Function() form.WindowState = FormWindowState.Minimized)
        End Using
    End Sub

    <Fact>
    Sub ToolButtonsOpenTheirWindows()
        Using form As Form1 = OpenForm1()
            form.TabControl2.SelectedTab = form.TabPage6
            form.Button6.PerformClick()
            RaiseClick(form.PictureBox6)
            Dim open As Form() = Application.OpenForms.Cast(Of Form)().ToArray()
            Assert.Contains(open, Function(f) TypeOf f Is Form7)
            Assert.Contains(open, Function(f) TypeOf f Is Form3)
            ' Any form other than Form1 is closed, so these windows do not stay in
            ' Application.OpenForms for later tests.
            For Each tool As Form In open.Where(Function(f) TypeOf f IsNot Form1)
                tool.Close()
            Next
        End Using
    End Sub
End Class
